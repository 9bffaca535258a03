''' <summary>
''' On load, shows the message report for the account set in UserID, so UserID must be set before
''' the form opens. BindDataGrid fetches the data set from the SMS web service and binds its first
''' table, and any error shows in a message box.
''' </summary>
Public Class SMSUsageReport
    Private uid As String

    Public Property UserID() As Object
        Get
            Return uid
        End Get
        Set(ByVal Value As Object)
            uid = CStr(Value)
        End Set
    End Property

    Private Sub SMSUsageReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            BindDataGrid()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindDataGrid()
        ' Clearing the grid first means that a report with no rows leaves it empty rather than
        ' showing earlier data.
        dgSMSReport.DataSource = Nothing
        Dim ds As DataSet
        Dim obj As New Boomerang.SMS_webservice.Service
        ' Status 2 (Both) lists every message of this account. No password is passed, as in
        ' ReminderReport when SMS opens it.
        ds = obj.ReminderReport(CStr(UserID), "", 2)
        lblCount.Text = "Messages: " & ds.Tables(0).Rows.Count
        If ds.Tables(0).Rows.Count > 0 Then
            dgSMSReport.DataSource = ds.Tables(0)
        End If
    End Sub

End Class
