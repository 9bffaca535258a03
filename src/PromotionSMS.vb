' Sends promotional SMS messages, either to one typed number or to contacts picked from a grid. On
' load, the category combo box is filled from the database. Each change of category reloads the
' grid of the current user's contacts and ticks every row. The two radio buttons switch between
' single and list sending and set every tick box to match. The send button reads the remaining
' quota from the web service, then sends through it and counts down a local copy of that quota for
' each ticked row.
Imports System.Data.SqlClient
Public Class PromotionSMS
    ''' <summary>
    ''' The tick-box column is rebuilt on each grid load and always sits at index 0, which the radio
    ''' handlers and btnSend read as each row's selection.
    ''' </summary>
    Dim col As DataGridViewCheckBoxColumn
    Dim chkBox As CheckBox
    ''' <summary>
    ''' Filters both database queries through insertby and is passed to the web service together
    ''' with lpassword.
    ''' </summary>
    Private luserID As String
    Private lpassword As String
    ''' <summary>
    ''' calling this variable to fill clientcategory in combo box
    ''' </summary>
    Property userID()
        Get
            Return luserID
        End Get
        Set(ByVal value)
            luserID = value
        End Set
    End Property
    ''' <summary>
    ''' password used to query the SMS quota and send messages
    ''' </summary>
    Property password()
        Get
            Return lpassword
        End Get
        Set(ByVal value)
            lpassword = value
        End Set
    End Property
    ''' <summary>
    ''' Loads the current user's category names and puts a "Select All" row first, so index 0 of the
    ''' combo box means "no category filter".
    ''' </summary>
    Private Sub fillCategory(ByVal ddlcategory As ComboBox)
        Dim conSql As New SqlConnection(My.Settings.constr)
        conSql.Open()


        Dim Sql As String = "SELECT clientcategoryname FROM clientcategory WHERE insertby = @insertby"
        Dim dTable As New DataTable
        Dim daCa As New SqlDataAdapter(Sql, conSql)
        ' Using If(..., String.Empty) gives the parameter a value even when no user is set; such a
        ' user then matches rows whose insertby is empty.
        daCa.SelectCommand.Parameters.AddWithValue("@insertby", If(luserID, String.Empty))
        daCa.Fill(dTable)
        conSql.Close()
        Dim dr As DataRow
        dr = dTable.NewRow
        dr(0) = "Select All"
        dTable.Rows.InsertAt(dr, 0)
        ddlcategory.DataSource = dTable
        ddlcategory.DisplayMember = "clientcategoryname"
        ddlcategory.ValueMember = "clientcategoryname"

    End Sub
    ''' <summary>
    ''' fill datagridview with the client contacts of a clientcategory
    ''' </summary>
    Private Sub fillgridView(ByVal gv As DataGridView, ByVal filter As String)

        ' Clearing first stops a second tick-box column from being added on each category change.
        gv.Columns.Clear()
        Dim conSql As New SqlConnection(My.Settings.constr)
        conSql.Open()

        ' @filter = '%' is a plain equality test, not LIKE. With "%" every contact of the user is
        ' returned; with "Gold" only rows whose clientcategoryid is 'Gold' are returned.
        Dim Sql As String = "SELECT clientname as ClientName,clientnumber as ClientNumber,clientcategoryid as ClientCategory FROM clientcontact WHERE insertby = @insertby and (clientcategoryid = @filter or @filter = '%')"
        Dim dTable As New DataTable
        Dim daCa As New SqlDataAdapter(Sql, conSql)
        daCa.SelectCommand.Parameters.AddWithValue("@insertby", If(luserID, String.Empty))
        daCa.SelectCommand.Parameters.AddWithValue("@filter", If(filter, String.Empty))
        daCa.Fill(dTable)
        conSql.Close()

        ' Added before DataSource is set, so the bound ClientName, ClientNumber and ClientCategory
        ' columns become indexes 1 to 3.
        col = New DataGridViewCheckBoxColumn()
        col.Name = "Checkbox"

        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


        'Add Column
        gv.Columns.Add(col)

        gv.DataSource = dTable
        ' Leaves only the tick-box column editable.
        gv.Columns(1).ReadOnly = True
        gv.Columns(2).ReadOnly = True
        gv.Columns(3).ReadOnly = True
        ' With no blank new row, Rows.Count equals the number of contacts, which the btnSend loop
        ' relies on.
        gv.AllowUserToAddRows = False


    End Sub


    ''' <summary>
    ''' Single mode clears every tick, so only the typed number gets the message.
    ''' </summary>
    Private Sub rbSendIndivisual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSendIndivisual.CheckedChanged
        sendIndivisual.Enabled = True
        SendToList.Enabled = False
        PromotionMsg.Enabled = True
        For Each row As DataGridViewRow In DataGridView1.Rows
            row.Cells(0).Value = False
        Next

    End Sub

    ''' <summary>
    ''' List mode ticks every row, so by default the message goes to all listed contacts.
    ''' </summary>
    Private Sub rbSendToList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSendToList.CheckedChanged
        sendIndivisual.Enabled = False
        SendToList.Enabled = True
        PromotionMsg.Enabled = True
        For Each row As DataGridViewRow In DataGridView1.Rows
            row.Cells(0).Value = True
        Next
    End Sub

    Private Sub PromotionSMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fillCategory(ddlClientCategory)
    End Sub

    ''' <summary>
    ''' Index 0 is the inserted "Select All" row. Any other index filters by the selected value, and
    ''' every reloaded row starts ticked.
    ''' </summary>
    Private Sub ddlClientCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlClientCategory.SelectedIndexChanged

        If ddlClientCategory.SelectedIndex > 0 Then
            fillgridView(DataGridView1, ddlClientCategory.SelectedValue)

        Else
            ' "%" stands for every category of this user.
            fillgridView(DataGridView1, "%")
        End If
        For Each row As DataGridViewRow In DataGridView1.Rows
            row.Cells(0).Value = True
        Next
    End Sub

    ''' <summary>
    ''' The quota is fetched before the input is checked, so even a rejected click calls the web
    ''' service.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim webs As New SMS_webservice.Service
        webs.Url = My.Settings.Boomerang_SMS_webservice_Service
        Dim strRetValue As String = ""
        Dim count As Integer = 0
        Dim dTable As New DataTable
        'getting total quota from server
        dTable = webs.getQuota(userID, password).Tables(0)
        'checking the quota here
        Dim quota As Integer = dTable.Rows(0)(1)
        If rbSendIndivisual.Checked = True And txtSmsTo.Text = "" Then
            MsgBox("Please Enter SMS send To", MsgBoxStyle.Critical, Common.ApplicationName)
        ElseIf txtMsg.Text = "" Then
            MsgBox("Please Enter Message Text", MsgBoxStyle.Critical, Common.ApplicationName)
        Else
            If rbSendIndivisual.Checked = True And txtSmsTo.Text <> "" And txtMsg.Text <> "" Then
                ' Sending is blocked when no quota is left.
                If quota <= 0 Then
                    MsgBox("You have used all your messages!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Boomerang")
                    Exit Sub
                End If
                strRetValue = webs.SaveMessage(userID, password, txtSmsTo.Text, txtMsg.Text, "BOOM", True, DateTime.Now)
                MsgBox(strRetValue)
                txtSmsTo.Text = ""
            ElseIf rbSendToList.Checked = True And txtMsg.Text <> "" Then
                ' With a quota of 2 and three ticked rows, the first two are sent. On the third,
                ' the message names its number and the method exits without a summary.
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1(0, i).Value = True Then
                        count = count + 1
                        If quota <= 0 Then
                            MsgBox("SMS not sent to " + DataGridView1(2, i).Value + " and below selected numbers in list" & vbCrLf & "You have used all your messages!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Boomerang")
                            Exit Sub
                        End If
                        strRetValue = webs.SaveMessage(userID, password, DataGridView1(2, i).Value, txtMsg.Text, "BOOM", True, DateTime.Now)
                        ' Only this local copy is reduced; the server is not asked again during
                        ' the loop.
                        quota = quota - 1

                    End If
                Next
                ' count is zero only when no row was ticked. Otherwise the reply to the last send
                ' is shown.
                If count = 0 Then
                    MsgBox("Please Select SMS send from list", MsgBoxStyle.Critical, Common.ApplicationName)
                    Exit Sub
                Else
                    MsgBox(strRetValue, MsgBoxStyle.Information, Common.ApplicationName)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the contact window as a modal dialog when the item named "BtnClientContact" is
    ''' clicked.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "BtnClientContact"
                Dim Clientcontact As New Contact
                Clientcontact.ShowInTaskbar = False
                Clientcontact.ShowDialog()
        End Select
    End Sub
End Class
