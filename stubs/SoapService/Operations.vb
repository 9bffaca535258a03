' Stand-in for the SOAP web service: the operations our program calls, working on Store.Data.
' Operations of the proxy that no part of the program calls answer a SOAP fault.
Imports System.Xml

Module Operations
    Function Invoke(op As XmlElement) As Object
        Dim arg = Function(n As String) If(op.Item(n, Ns)?.InnerText, "")
        Select Case op.LocalName
            Case "ValidateUserGTID" : Return ValidateUserGTID(arg("GTID"))
            Case "ValidateUser" : Return ValidateUser(arg("UserName"), arg("Password"))
            Case "getQuota" : Return GetQuota(arg("UserName"), arg("Password"))
            Case "SaveMessage" : Return SaveMessage(arg("UserName"), arg("Password"), arg("MobileNo"), arg("TextMsg"), arg("ApplicationID"),
                                                   XmlConvert.ToBoolean(arg("ReminderSent")), XmlConvert.ToDateTime(arg("SMSDueTime"), XmlDateTimeSerializationMode.Local))
            Case "ReminderReport" : Return ReminderReport(arg("UserName"), CInt(arg("ReminderStatus")))
            Case "getServer_DateTime" : Return Date.Now
            Case "Check_Application_Version" : Return Version(RowsOf("AppVersion", Function(r) Same(r("AppID"), arg("AppID"))))
            Case "Check_File_Version" : Return Version(RowsOf("FileVersion", Function(r) Same(r("AppID"), arg("AppID")) AndAlso Same(r("FileName"), arg("FileName"))))
            Case "Return_Application_Active_Ad_Names" : Return AdNames(ActiveAds(arg("AppID"), XmlConvert.ToDateTime(arg("Ad_Date"), XmlDateTimeSerializationMode.Local), arg("City_Code"), arg("Country_Code")))
            Case "Return_Application_Default_Ad" : Return AdNames(RowsOf("Ad", Function(r) Same(r("AppID"), arg("AppID")) AndAlso CBool(r("IsDefault"))))
            Case "Return_Application_Ad_By_ID" : Return AdByID(arg("AppID"), arg("AdID"))
            Case "Return_Print_Ad" : Return PrintAd(arg("AppID"), XmlConvert.ToDateTime(arg("Curr_Date"), XmlDateTimeSerializationMode.Local), arg("PCC"))
            Case Else : Throw New NotSupportedException("Operation " & op.LocalName & " is not offered by this server.")
        End Select
    End Function

    ' The licence server refuses every GTID: its row never has both statuses true.
    Function ValidateUserGTID(gtid As String) As DataSet
        Dim t = NewTable("Licence", "GTID", "PCC_Status:Boolean", "NDC_Status:Boolean")
        t.Rows.Add(gtid, False, False)
        Return t.DataSet
    End Function

    ' "1" unknown user or mobile number, "2" wrong password, else the GTID the account is bound to or "0".
    Function ValidateUser(user As String, password As String) As String
        Dim acc = Account(user)
        If acc Is Nothing Then Return "1"
        If CStr(acc("Password")) <> password Then Return "2"
        Return If(acc("GTID").ToString = "", "0", CStr(acc("GTID")))
    End Function

    Function GetQuota(user As String, password As String) As DataSet
        Dim t = NewTable("Quota", "QuotaAssigned:Int32", "QuotaLeft:Int32")
        Dim acc = Login(user, password)
        If acc IsNot Nothing Then t.Rows.Add(acc("QuotaAssigned"), acc("QuotaLeft"))
        Return t.DataSet
    End Function

    Function SaveMessage(user As String, password As String, mobile As String, text As String, appID As String, reminderSent As Boolean, due As Date) As String
        Dim acc = Login(user, password)
        If acc Is Nothing Then Return "UserID/Password Invalid. Message not saved."
        If CInt(acc("QuotaLeft")) <= 0 Then Return "Your SMS quota is used up. Message not saved."
        Dim messages = Store.Data.Tables("Message")
        Dim id = If(messages.Rows.Count = 0, 1, CInt(messages.Compute("MAX(ID)", "")) + 1)
        messages.Rows.Add(id, acc("UserName"), mobile, text, appID, reminderSent, due, Date.Now)
        acc("QuotaLeft") = CInt(acc("QuotaLeft")) - 1
        Store.Save()
        Return String.Format("Message saved for {0}, to be sent {1}. {2} SMS left.", mobile, If(reminderSent, "now", "on " & due.ToString("dd-MMM-yyyy HH:mm")), acc("QuotaLeft"))
    End Function

    ' The account's messages by user name: status 1 sent, 0 unsent (due later), 2 both.
    Function ReminderReport(user As String, status As Integer) As DataSet
        Dim t = NewTable("Reminders", "MobileNo", "Message", "DueTime:DateTime", "Sent:Boolean", "SavedOn:DateTime")
        Dim acc = Account(user)
        If acc IsNot Nothing Then
            For Each m As DataRow In Store.Data.Tables("Message").Rows
                Dim sent = CBool(m("ReminderSent")) OrElse CDate(m("SMSDueTime")) <= Date.Now
                If Same(m("UserName"), acc("UserName")) AndAlso (status = 2 OrElse sent = (status = 1)) Then
                    t.Rows.Add(m("MobileNo"), m("TextMsg"), m("SMSDueTime"), sent, m("SavedOn"))
                End If
            Next
        End If
        Return t.DataSet
    End Function

    ' AppVersion and URL of the first row, the URL on this server's own address; Nothing when none.
    Function Version(rows As DataRow()) As DataSet
        If rows.Length = 0 Then Return Nothing
        Dim t = NewTable("Version", "AppVersion", "URL")
        t.Rows.Add(rows(0)("AppVersion"), Local(rows(0)("URL")))
        Return t.DataSet
    End Function

    Function ActiveAds(appID As String, day As Date, city As String, country As String) As DataRow()
        Return RowsOf("Ad", Function(r) Same(r("AppID"), appID) AndAlso CDate(r("StartDate")) <= day AndAlso day <= CDate(r("EndDate")) AndAlso
                                         (r("City_Code").ToString = "" OrElse Same(r("City_Code"), city)) AndAlso
                                         (r("Country_Code").ToString = "" OrElse Same(r("Country_Code"), country)))
    End Function

    ' Banner file names "<ID>.JPEG" (first column, read by Form1.AdsToolbarAndOptions.vb); Nothing when no ad.
    Function AdNames(rows As DataRow()) As DataSet
        If rows.Length = 0 Then Return Nothing
        Dim t = NewTable("Ads", "Name", "ID:Int32")
        For Each r In rows
            t.Rows.Add(r("ID").ToString & ".JPEG", r("ID"))
        Next
        Return t.DataSet
    End Function

    Function AdByID(appID As String, adID As String) As DataSet
        Dim rows = RowsOf("Ad", Function(r) Same(r("AppID"), appID) AndAlso r("ID").ToString = adID)
        If rows.Length = 0 Then Return Nothing
        Dim t = NewTable("Ad", "ID:Int32", "Name", "Banner:Byte[]", "URL", "Ad_Duration:Int32")
        t.Rows.Add(rows(0)("ID"), rows(0)("ID").ToString & ".JPEG", rows(0)("Banner"), Local(rows(0)("URL")), rows(0)("Ad_Duration"))
        Return t.DataSet
    End Function

    Function PrintAd(appID As String, day As Date, pcc As String) As DataSet
        Dim rows = RowsOf("PrintAd", Function(r) Same(r("AppID"), appID) AndAlso CDate(r("StartDate")) <= day AndAlso day <= CDate(r("EndDate")) AndAlso
                                                  (r("PCC").ToString = "" OrElse Same(r("PCC"), pcc)))
        If rows.Length = 0 Then Return Nothing
        Dim t = NewTable("PrintAd", "AdText")
        For Each r In rows
            t.Rows.Add(r("AdText"))
        Next
        Return t.DataSet
    End Function

    ' An account by user name (any case) or by mobile number.
    Function Account(user As String) As DataRow
        Dim rows = RowsOf("Account", Function(r) Same(r("UserName"), user) OrElse r("MobileNo").ToString = user)
        Return If(rows.Length = 0, Nothing, rows(0))
    End Function

    Function Login(user As String, password As String) As DataRow
        Dim acc = Account(user)
        Return If(acc IsNot Nothing AndAlso CStr(acc("Password")) = password, acc, Nothing)
    End Function

    Function RowsOf(table As String, match As Func(Of DataRow, Boolean)) As DataRow()
        Return Store.Data.Tables(table).Rows.Cast(Of DataRow)().Where(match).ToArray()
    End Function

    Function Same(a As Object, b As Object) As Boolean
        Return String.Equals(a.ToString, b.ToString, StringComparison.OrdinalIgnoreCase)
    End Function

    Function Local(url As Object) As String
        Return url.ToString.Replace("{base}", BaseUrl)
    End Function

    Function NewTable(name As String, ParamArray columns As String()) As DataTable
        Dim ds As New DataSet("NewDataSet")
        Return Store.AddTable(ds, name, columns)
    End Function
End Module
