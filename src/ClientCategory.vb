Imports System.Data.SqlClient

Public Class ClientCategory
    ''' <summary>
    ''' Holds the user id that both filters and stamps category rows. fillCategory and btnSave_Click
    ''' call ToString on it, so it must be set before either of them runs.
    ''' </summary>
    Private luserID As String
    ''' <summary>
    ''' The property is typed Object but backed by a String field, so any assigned value is
    ''' converted to String when it is stored.
    ''' </summary>
    Public Property userID() As Object
        Get
            Return luserID
        End Get
        Set(ByVal value As Object)
            luserID = value
        End Set
    End Property
    ''' <summary>
    ''' Binds the given combo box to the current user's category names only, using the name as both
    ''' display text and value. A user with no categories gets an empty table and therefore an empty
    ''' list.
    ''' </summary>
    Private Sub fillCategory(ByVal ddlcategory As ComboBox)
        'Employee Data filling 
        Dim dt1 As New DataTable
        Using conn As New SqlConnection(My.Settings.constr)
            conn.Open()
            Dim sql1 As String = "SELECT clientcategoryname FROM clientcategory WHERE insertby = @insertby"
            Dim da As New SqlClient.SqlDataAdapter(sql1, conn)
            da.SelectCommand.Parameters.AddWithValue("@insertby", luserID.ToString)
            da.Fill(dt1)
        End Using

        ' Binding happens after the Using block, so the connection is already closed and the
        ' DataTable is used detached.
        ddlcategory.DataSource = dt1
        ddlcategory.DisplayMember = "clientcategoryname"
        ddlcategory.ValueMember = "clientcategoryname"
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtCategory.Text = ""
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Whitespace-only input counts as empty. The trimmed text is used for both the duplicate
        ' check and the insert, so "Sales " and "Sales" are treated as the same name.
        If txtCategory.Text.Trim = "" Then
            MessageBox.Show("Enter Category", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Dim con As New SqlConnection(My.Settings.constr)
            Try
                con.Open()
                ' The duplicate check is scoped per user, so the same category name can exist once
                ' for each insertby value.
                Dim sql As String = "SELECT * FROM clientcategory WHERE clientcategoryname = @clientcategoryname AND insertby = @insertby"
                Dim ds As New DataSet
                Dim da As New SqlClient.SqlDataAdapter(sql, con)
                da.SelectCommand.Parameters.AddWithValue("@clientcategoryname", txtCategory.Text.Trim)
                da.SelectCommand.Parameters.AddWithValue("@insertby", luserID.ToString)
                da.Fill(ds)
                con.Close()
                If ds.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("Record Already Exist", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Exit Sub inside the Try still runs the Finally block, so the connection is
                    ' disposed on this path too.
                    Exit Sub
                Else
                    Dim MyCommand As SqlCommand
                    ' The insert lists no columns, so it depends on the table's column order being
                    ' name, inserting user, date, status. Every new row gets the status 'Active'.
                    sql = "INSERT into clientcategory VALUES(@clientcategoryname,@insertby,@insertdate,'Active')"
                    con.Open()
                    MyCommand = New SqlCommand(sql, con)
                    MyCommand.Parameters.AddWithValue("@clientcategoryname", txtCategory.Text.Trim)
                    MyCommand.Parameters.AddWithValue("@insertby", luserID.ToString)
                    ' The timestamp is sent as year-month-day text on a 24-hour clock, and SQL
                    ' Server converts it to the column type.
                    MyCommand.Parameters.AddWithValue("@insertdate", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                    MyCommand.ExecuteNonQuery()
                    con.Close()
                    MessageBox.Show("Record Save Successfully", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtCategory.Text = ""
                    ' Both combo boxes on Contact are rebound so the new category shows up there
                    ' straight away.
                    Call fillCategory(Contact.ddlClientCategory)
                    Call fillCategory(Contact.ddlCategoryForUploading)
                End If
            Catch ex As Exception
                ' Any failure while opening, querying or inserting shows only the exception
                ' message. Finally then disposes the connection in every case.
                MessageBox.Show(ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                con.Dispose()
            End Try
        End If
    End Sub
End Class
