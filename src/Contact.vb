Imports System.Data.SqlClient
Imports System.IO

Public Class Contact
    ''' <summary>
    ''' User ID that scopes the category list and each inserted contact; it is set only in
    ''' Contact_Load, from the user settings.
    ''' </summary>
    Private luserID As String

    ''' <summary>
    ''' Fills a combo with the names of the categories that the current user inserted. The name is
    ''' both the display text and the value, so SelectedValue hands addContact the category name.
    ''' </summary>
    Private Sub fillCategory(ByVal ddlcategory As ComboBox)
        Dim conn As New SqlConnection(My.Settings.constr)
        conn.Open()
        Dim sql1 As String = "SELECT clientcategoryname FROM clientcategory WHERE insertby = @insertby"
        Dim dt1 As New DataTable
        Dim da As New SqlClient.SqlDataAdapter(sql1, conn)
        da.SelectCommand.Parameters.AddWithValue("@insertby", luserID)
        da.Fill(dt1)
        ' The connection is closed before binding because the DataTable already holds the rows
        ' Fill read.
        conn.Close()

        ddlcategory.DataSource = dt1
        ddlcategory.DisplayMember = "clientcategoryname"
        ddlcategory.ValueMember = "clientcategoryname"
    End Sub

    ''' <summary>
    ''' clientcategoryid holds the category name; PromotionSMS filters on it.
    ''' </summary>
    Private Sub addContact(ByVal clientname As String, ByVal clientnumber As String, ByVal category As Object)
        Dim con As New SqlConnection(My.Settings.constr)
        con.Open()
        ' Every new contact is written with status 'Active'. The owner comes from luserID, not
        ' from any argument.
        Dim sql As String = "INSERT into clientcontact(clientname,clientnumber,clientcategoryid,insertby,insertdate,status) VALUES(@clientname,@clientnumber,@clientcategoryid,@insertby,@insertdate,'Active')"
        Dim MyCommand As New SqlCommand(sql, con)
        MyCommand.Parameters.AddWithValue("@clientname", clientname)
        MyCommand.Parameters.AddWithValue("@clientnumber", clientnumber)
        MyCommand.Parameters.AddWithValue("@clientcategoryid", category)
        MyCommand.Parameters.AddWithValue("@insertby", luserID)
        ' The insert time is sent as formatted text (year-month-day, 24-hour clock), not as a
        ' DateTime value.
        MyCommand.Parameters.AddWithValue("@insertdate", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        MyCommand.ExecuteNonQuery()
        con.Close()
    End Sub

    Private Sub Contact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The SMS user of the user settings file owns the contacts and categories.
            If loadUserSettings() Then
                luserID = oXmlUserSettings.GetElementsByTagName("SMSUserID").Item(0).InnerText
            End If
            ' Both combos run the same query. If the first fill throws, the second is not filled
            ' and only the error message is shown.
            fillCategory(ddlClientCategory)
            fillCategory(ddlCategoryForUploading)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCategory.Click
        ' ClientCategory refreshes the lists of the default instance (Contact.ddlClientCategory),
        ' so this open form is made the default instance first.
        My.Forms.m_Contact = Me
        Dim objCategory As New ClientCategory
        ' The dialog gets the same user ID, so categories it creates show up in this form's lists.
        objCategory.userID = luserID
        objCategory.ShowInTaskbar = False
        objCategory.ShowDialog()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtClientName.Text = ""
        txtClientNumber.Text = ""
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only the first missing field is reported; the name is checked before the number.
        If txtClientName.Text.Trim = "" Then
            MessageBox.Show("Enter Client Name", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf txtClientNumber.Text.Trim = "" Then
            MessageBox.Show("Enter Client Number", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Try
                addContact(txtClientName.Text.Trim, txtClientNumber.Text.Trim, ddlClientCategory.SelectedValue)
                MessageBox.Show("Record Save Successfully", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The fields are cleared only after the insert succeeds. On an error the typed
                ' values stay so the user can retry.
                txtClientName.Text = ""
                txtClientNumber.Text = ""
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Uploads a text file of name,number lines into the category chosen for uploading.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        ' Cancelling the dialog leaves without reading any file.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim count As Integer = 0
        Try
            For Each line As String In File.ReadAllLines(OpenFileDialog1.FileName)
                ' Only the first two comma-separated fields are used, so "Ann,555,x" saves name
                ' "Ann" and number "555". An empty line gives a single field and is reported.
                Dim fields() As String = line.Split(","c)
                If fields.Length < 2 OrElse fields(0).Trim = "" OrElse fields(1).Trim = "" Then
                    MessageBox.Show("Name or number missing, not uploaded: " & line, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' An exception from the insert stops the loop and skips the count message.
                    ' Rows already inserted stay saved.
                    addContact(fields(0).Trim, fields(1).Trim, ddlCategoryForUploading.SelectedValue)
                    count = count + 1
                End If
            Next
            MessageBox.Show(count & " Record(s) uploaded", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
