Imports NUnit.Framework
Imports System.Data.SqlClient

' SMS login, send, reminder and quota; reminder and usage reports; client
' categories and contacts; promotion SMS to a category. Forms open as the program opens them.
<TestFixture()> _
Public Class SmsTests
    Private d As Dialogs
    Private f As Form1
    Private err As Exception
    Private acts As Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Unique marker per fixture instance, put into message text so asserts find this run's rows
    ''' among older ones on the service.
    ''' </summary>
    Private tag As String = "T" & Date.Now.Ticks

    <SetUp()> _
    Public Sub Open()
        d = New Dialogs()
        err = Nothing : acts = New Dictionary(Of String, Action(Of Form))
        ' Yes only to the send question; every other message box gets OK.
        d.Answer = Function(t) If(t = "Do you want to send SMS?", DialogResult.Yes, DialogResult.OK)
        ' Holds the forms already handled, so each dialog is driven only once even if OnDialog
        ' reports it again.
        Dim seen As New HashSet(Of Form)
        ' Each dialog is driven from its own message loop (so message boxes get answered), then closed.
        d.OnDialog = Sub(x)
                         ' BeginInvoke queues the act onto the form's own thread, so it runs after
                         ' the dialog's modal loop has started.
                         If seen.Add(x) Then x.BeginInvoke(Sub()
                                                                Try
                                                                    ' A dialog with no registered act raises
                                                                    ' KeyNotFoundException here, which is recorded in
                                                                    ' err, so an unexpected dialog fails the test.
                                                                    acts(x.GetType().Name)(x)
                                                                Catch ex As Exception
                                                                    ' Only the first error is kept; OpenSms rethrows it
                                                                    ' on the test thread.
                                                                    err = If(err, ex)
                                                                End Try
                                                                ' Closes the dialog if its act did not, so the
                                                                ' caller's ShowDialog returns.
                                                                If x.DialogResult = DialogResult.None Then x.DialogResult = DialogResult.Cancel
                                                            End Sub)
                     End Sub
        f = Behind.OpenForm1()
    End Sub

    <TearDown()> _
    Public Sub Close()
        f.Dispose()
        d.Dispose()
    End Sub

    Private Sub OnOpen(Of T As Form)(ByVal act As Action(Of T), Optional ByVal name As String = Nothing)
        ' Keyed by type name by default; name covers forms whose type is not distinctive, as with
        ' "DialogForm" below.
        acts(If(name, GetType(T).Name)) = Sub(x) act(DirectCast(x, T))
    End Sub

    Private Shared Sub Click(ByVal form As Object, ByVal handler As String)
        ' Private handlers get a null sender and empty args, so they must not rely on either.
        Dialogs.CallPrivate(form, handler, Nothing, EventArgs.Empty)
    End Sub

    ' Previews the first passenger's ticket and answers Yes to the SMS question; act runs in the SMS form.
    Private Sub OpenSms(ByVal user As String, ByVal password As String, ByVal act As Action(Of SMS))
        OnOpen(Of SMS)(Sub(x)
                           x.txtUserID.Text = user : x.txtPassword.Text = password
                           Click(x, "btnLogin_Click")
                           act(x)
                       End Sub)
        ' Index 1 of each list, a PSF of 1, then Preview, which leads to the send question that is
        ' answered Yes.
        f.ddlPsgrName.SelectedIndex = 1 : f.ddlTicketNo.SelectedIndex = 1 : f.txtPSF.Text = "1"
        f.btnPreview.PerformClick()
        ' Errors raised inside dialogs are caught on their own thread; rethrowing here fails the
        ' test itself.
        If err IsNot Nothing Then Throw err
    End Sub

    Private Shared Function Texts(ByVal grid As DataGridView, ByVal column As String) As String
        ' An unbound grid gives an empty string rather than throwing.
        If grid.DataSource Is Nothing Then Return ""
        ' Column values in row order, joined with "|".
        Return String.Join("|", CType(grid.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r(column).ToString()))
    End Function

    ' Runs act with the program's web service address pointed at url.
    Private Shared Sub Service(ByVal url As String, ByVal act As Action)
        Dim settings As Boomerang.My.MySettings = Boomerang.My.MySettings.Default
        Dim kept As String = settings.Boomerang_SMS_webservice_Service
        ' Set through the indexer because the typed property is read-only; the Finally block
        ' restores the old address.
        settings("Boomerang_SMS_webservice_Service") = url
        Try
            act()
        Finally
            settings("Boomerang_SMS_webservice_Service") = kept
        End Try
    End Sub

    Private Shared Sub Sql(ByVal statement As String, ByVal password As String)
        Using c As New SqlConnection(Boomerang.My.MySettings.Default.constr)
            c.Open()
            Dim cmd As New SqlCommand(statement, c)
            ' The password is bound as @p, so characters such as "&" and spaces are stored as
            ' typed.
            cmd.Parameters.AddWithValue("@p", password)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Test()> _
    Public Sub Sms_SendsNowAndByReminder_ReportsListThem_QuotaFalls()
        Dim before, after, sent, unsent, both, unreachable, usage, text As String
        OnOpen(Of ReminderReport)(Sub(r)
                                     Click(r, "mnuActive_Click") : sent = Texts(r.dgReminderReport, "Message")
                                     Click(r, "mnuInActive_Click") : unsent = Texts(r.dgReminderReport, "Message")
                                     Click(r, "mnuBoth_Click") : both = Texts(r.dgReminderReport, "Message")
                                     ' A service address that cannot be reached must leave the
                                     ' report grid empty, not raise an error.
                                     Service("http://127.0.0.1:1/service.asmx", Sub() Click(r, "mnuBoth_Click"))
                                     unreachable = Texts(r.dgReminderReport, "Message")
                                 End Sub)
        OnOpen(Of SMSUsageReport)(Sub(u) usage = u.lblCount.Text & "=" & u.dgSMSReport.Rows.Count & Texts(u.dgSMSReport, "Message"))
        OpenSms("agent", "agent123", Sub(s)
                                         before = s.lblQuotaUsed.Text : text = s.txtSMSText.Text
                                         s.txtSMSTo.Text = "03001234567" : s.txtHadderMsg.Text = tag & "now"
                                         Click(s, "btnSendSMS_Click")
                                         s.chkAddReminder.Checked = True : s.dtReminderDate.Value = Date.Today.AddDays(2)
                                         s.txtHadderMsg.Text = tag & "later"
                                         Click(s, "btnSendSMS_Click")
                                         after = s.lblQuotaUsed.Text
                                         Click(s, "btnRemindReport_Click")
                                         Click(s, "btnSMSReport_Click")
                                     End Sub)
        StringAssert.Contains("15Apr @0230/ PK-0213 / KHI-DXB", text)
        Assert.That(d.Messages, Has.Some.StartsWith("Message saved for +923001234567, to be sent now."))
        Assert.That(d.Messages, Has.Some.StartsWith("Message saved for +923001234567, to be sent on " & Date.Today.AddDays(2).ToString("dd-MMM-yyyy")))
        ' The quota label falls by exactly two, one for each send.
        Assert.AreEqual(CInt(before) - 2, CInt(after))
        ' "now" is listed only as sent and "later" only as unsent; Both lists the two.
        StringAssert.Contains(tag & "now", sent) : StringAssert.DoesNotContain(tag & "later", sent)
        StringAssert.Contains(tag & "later", unsent) : StringAssert.DoesNotContain(tag & "now", unsent)
        StringAssert.Contains(tag & "now", both) : StringAssert.Contains(tag & "later", both)
        Assert.AreEqual("", unreachable)
        ' The backreference \1 requires the label count to equal the grid's row count; "now" must
        ' come before "later".
        StringAssert.IsMatch("(?s)^Messages: (\d+)=\1.*" & tag & "now.*" & tag & "later", usage)
    End Sub

    <Test()> _
    Public Sub SmsLogin_RefusesWrongPasswordUnknownUserAndAccountOfAnotherGtid()
        Dim enabled As New List(Of Boolean)
        ' Wrong password, unknown user, and an account tied to another GTID, one login each.
        For Each login In {"agent/wrong", "nobody/agent123", "boundagent/bound123"}
            OpenSms(login.Split("/"c)(0), login.Split("/"c)(1), Sub(s) enabled.Add(s.grpSMS.Enabled OrElse s.btnSendSMS.Enabled))
        Next
        Assert.That(d.Messages, Has.Member("Password Invalid.").And.Member("UserID/MobileNo Invalid."))
        Assert.That(d.Messages, Has.Some.StartsWith("Your SMS credentials are not associated with the GTID."))
        ' None of the three logins leaves either send control enabled.
        Assert.AreEqual({False, False, False}, enabled.ToArray())
    End Sub

    <Test()> _
    Public Sub Sms_AsksTheGatewayBalanceWithItsPasswordEncoded_ShowsAServiceFault()
        Dim fault As String = "<soap:Envelope xmlns:soap='http://schemas.xmlsoap.org/soap/envelope/'><soap:Body><soap:Fault>" &
            "<faultcode>soap:Server</faultcode><faultstring>Message store unavailable</faultstring></soap:Fault></soap:Body></soap:Envelope>"
        Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        ' A stored password with "&" and a space, so the test can tell whether the gateway request
        ' encodes it.
        Sql("INSERT INTO maskingsms (userid, username, password, status) VALUES ('spentagent', 'spent', @p, 'Active')", "p&ss word")
        Using gateway As New WebStub(200, "Your current Balance is 42"), faulting As New WebStub(500, fault)
            ' The default proxy routes the gateway request to the stub, while the local service
            ' address bypasses it.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy(gateway.Url, True)
            Try
                OpenSms("spentagent", "spent123", Sub(s)
                                                      s.txtSMSTo.Text = "03001234567"
                                                      ' The service answers with a SOAP fault (HTTP 500)
                                                      ' during the send.
                                                      Service(faulting.Url & "service.asmx", Sub() Click(s, "btnSendSMS_Click"))
                                                  End Sub)
            Finally
                Net.WebRequest.DefaultWebProxy = proxy
                Sql("DELETE FROM maskingsms WHERE password = @p", "p&ss word")
            End Try
            ' The gateway stub got exactly one request, and its password parameter decodes back to
            ' the original text.
            Assert.AreEqual("p&ss word", gateway.Queries.Single()("password"))
        End Using
        Assert.That(d.Messages, Has.Some.Contains("Message store unavailable"))
    End Sub

    <Test()> _
    Public Sub Contacts_AddedAndUploadedIntoNewCategory_PromotionListsAndTextsThem()
        Dim cat As String = tag & "Cat", file As String = IO.Path.GetTempPath() & cat & ".txt"
        ' Three valid lines and one without a name, which the upload reports and skips.
        IO.File.WriteAllLines(file, {"Asma,03001110001", "Bilal,03001110002", ",03001110009", "Chand,03001110003"})
        Common.loadUserSettings()
        Dim setting As Xml.XmlNode = Common.oXmlUserSettings.GetElementsByTagName("SMSUserID").Item(0)
        Dim saved As String = setting.InnerText
        ' The SMS user ID is changed only in memory and restored in the Finally block.
        setting.InnerText = "agent"
        Dim listed As String = ""
        OnOpen(Of ClientCategory)(Sub(k)
                                     ' The same category twice gives "Record Already Exist"; the
                                     ' "Vip" category is new.
                                     For Each name In {cat, cat, cat & "Vip"}
                                         k.txtCategory.Text = name : Click(k, "btnSave_Click")
                                     Next
                                 End Sub)
        OnOpen(Of Form)(Sub(o) o.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick(), "DialogForm")
        OnOpen(Of Contact)(Sub(c)
                              Click(c, "btnCategory_Click")
                              c.ddlClientCategory.SelectedValue = cat : c.ddlCategoryForUploading.SelectedValue = cat
                              ' The third client has no name, which gives "Enter Client Name".
                              For Each client In {"Zafar,03005550001", "Yasir,03005550002", ",03005550003"}
                                  c.txtClientName.Text = client.Split(","c)(0) : c.txtClientNumber.Text = client.Split(","c)(1)
                                  Click(c, "btnSave_Click")
                              Next
                              ' Vaqar goes into the Vip category, so he must not appear in the
                              ' list for cat.
                              c.ddlClientCategory.SelectedValue = cat & "Vip"
                              c.txtClientName.Text = "Vaqar" : c.txtClientNumber.Text = "03005550004"
                              Click(c, "btnSave_Click")
                              c.OpenFileDialog1.FileName = file
                              ' Uploads the file into cat: three records, with the nameless line
                              ' reported by number.
                              Click(c, "btnUpload_Click")
                          End Sub)
        OnOpen(Of PromotionSMS)(Sub(p)
                                   p.ddlClientCategory.SelectedValue = cat
                                   listed = Texts(p.DataGridView1, "ClientName") & "/" & Texts(p.DataGridView1, "ClientCategory")
                                   p.rbSendToList.Checked = True : p.txtMsg.Text = tag & "promo"
                                   Click(p, "btnSend_Click")
                               End Sub)
        Try
            Dialogs.CallPrivate(f, "ToolStrip1_ItemClicked", f.ToolStrip1, New ToolStripItemClickedEventArgs(f.BtnClientContact))
            OpenSms("agent", "agent123", Sub(s) Click(s, "btnPromotion_Click"))
        Finally
            setting.InnerText = saved : IO.File.Delete(file)
            ' Clears the default PromotionSMS instance so the next test gets a fresh form.
            Boomerang.My.MyProject.Forms.PromotionSMS = Nothing
        End Try
        Assert.That(d.Messages, Has.Member("Record Already Exist").And.Member("Enter Client Name").And.Member("3 Record(s) uploaded"))
        Assert.That(d.Messages, Has.Member("Name or number missing, not uploaded: ,03001110009"))
        ' Added clients come first, then the uploaded ones; all five rows are in cat.
        Assert.AreEqual("Zafar|Yasir|Asma|Bilal|Chand/" & String.Join("|", Enumerable.Repeat(cat, 5)), listed)
        Dim ws As Object = Activator.CreateInstance(GetType(SMS).Assembly.GetType("Boomerang.SMS_webservice.Service"))
        ' The web service proxy is created and called late-bound, reading the reminder report
        ' straight from the service.
        Dim report As DataTable = ws.ReminderReport("agent", "", 2).Tables(0)
        Dim numbers = report.Rows.Cast(Of DataRow)().Where(Function(r) r("Message").ToString() = tag & "promo").Select(Function(r) r("MobileNo").ToString())
        ' The promotion was queued for the five listed numbers, in list order.
        Assert.AreEqual({"03005550001", "03005550002", "03001110001", "03001110002", "03001110003"}, numbers.ToArray())
        Assert.That(d.Messages.Last(), Does.StartWith("Message saved for 03001110003"))
    End Sub

    <Test()> _
    Public Sub Promotion_RefusesMissingNumberTextOrSelection_SendsToOneNumber()
        OnOpen(Of PromotionSMS)(Sub(p)
                                    ' Individual mode with no number, then a number with no text,
                                    ' then both present.
                                    p.rbSendIndivisual.Checked = True : p.txtMsg.Text = tag & "one"
                                    Click(p, "btnSend_Click")
                                    p.txtSmsTo.Text = "03007778889" : p.txtMsg.Text = ""
                                    Click(p, "btnSend_Click")
                                    p.txtMsg.Text = tag & "one"
                                    Click(p, "btnSend_Click")
                                    p.rbSendToList.Checked = True
                                    For Each row As DataGridViewRow In p.DataGridView1.Rows
                                        ' List mode with every row unchecked, so nothing is
                                        ' selected.
                                        row.Cells(0).Value = False
                                    Next
                                    Click(p, "btnSend_Click")
                                End Sub)
        Try
            OpenSms("agent", "agent123", Sub(s) Click(s, "btnPromotion_Click"))
        Finally
            Boomerang.My.MyProject.Forms.PromotionSMS = Nothing
        End Try
        ' The three refusals come in the order of the sends above.
        Assert.AreEqual({"Please Enter SMS send To", "Please Enter Message Text", "Please Select SMS send from list"}, d.Messages.Where(Function(m) m.StartsWith("Please")).ToArray())
        Assert.That(d.Messages, Has.Some.StartsWith("Message saved for 03007778889, to be sent now."))
    End Sub
End Class
