''' <summary>
''' Shows a reminder report in a grid, filtered by a status value chosen from three menu items. Each
''' menu handler records its label text and status value, clears the other two items' check marks,
''' and calls BindDataGrid. BindDataGrid sends the stored user ID, password and status to the web
''' service's ReminderReport call and shows the first returned table. The UserID and Password
''' properties must be set before any menu click, since every call reads them.
''' </summary>
Public Class ReminderReport
    ''' <summary>
    ''' Stays 0 until a menu item sets it and is passed unchanged to the service.
    ''' </summary>
    Private ReminderStatus As Integer
    Private uid As String
    Private pwd As String

    Public Property UserID() As Object
        Get
            Return uid
        End Get
        Set(ByVal Value As Object)
            uid = CStr(Value)
        End Set
    End Property

    Public Property Password() As Object
        Get
            Return pwd
        End Get
        Set(ByVal Value As Object)
            pwd = CStr(Value)
        End Set
    End Property

    Private Sub mnuActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActive.Click
        lblStatus.Text = mnuActive.Text
        mnuInactive.Checked = False
        mnuBoth.Checked = False
        ReminderStatus = 1
        BindDataGrid()
    End Sub

    Private Sub mnuInActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInactive.Click
        lblStatus.Text = mnuInactive.Text
        mnuActive.Checked = False
        mnuBoth.Checked = False
        ReminderStatus = 0
        BindDataGrid()

    End Sub

    Private Sub mnuBoth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBoth.Click
        lblStatus.Text = mnuBoth.Text
        mnuActive.Checked = False
        mnuInactive.Checked = False
        ReminderStatus = 2
        BindDataGrid()


    End Sub

    Private Sub BindDataGrid()
        ' Clearing first means a failed call or an empty result leaves the grid blank instead of
        ' showing the previous filter's rows.
        dgReminderReport.DataSource = Nothing
        Dim ds As DataSet
        Dim obj As New Boomerang.SMS_webservice.Service
        Try
            ds = obj.ReminderReport(CStr(UserID), CStr(Password), ReminderStatus)
            ' Only the first table is shown; with no dataset, no table or no rows the grid stays empty.
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                dgReminderReport.DataSource = ds.Tables(0)
            End If
        Catch ex As Exception
            ' Any error is shown to the user and the grid stays cleared.
            MsgBox(ex.Message)
        Finally
            ' Runs whether the call succeeds or fails, so the service proxy is always disposed.
            obj.Dispose()
        End Try
    End Sub

End Class
