Imports NUnit.Framework
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

' E-mail of the previewed ticket by SMTP (inline HTML or MHT attachment), Outlook, Lotus Notes,
' and group e-mail. SMTP mail goes to a small SMTP listener of this fixture (the settings' Port is
' pointed at it in memory); Outlook and Lotus Notes write into outbox/ beside the exe.
<TestFixture()> _
Public Class EmailTests
    Private f As Form1
    Private d As Dialogs
    ''' <summary>
    ''' Bound to port 0, so the system picks a free loopback port; SetUp writes that port into the
    ''' in-memory settings.
    ''' </summary>
    Private listener As TcpListener
    Private ReadOnly mails As New List(Of String) ' each mail received, as sent
    ''' <summary>
    ''' The folder of the exe. Outbox files and the MHT file written there are checked against it.
    ''' </summary>
    Private ReadOnly exeFolder As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly box As String = Path.Combine(exeFolder, "outbox")
    ''' <summary>
    ''' The working directory at SetUp, restored in TearDown.
    ''' </summary>
    Private cwd As String

    <SetUp()> _
    Public Sub Preview()
        cwd = Environment.CurrentDirectory
        Environment.CurrentDirectory = exeFolder ' started from its folder: the logo path is relative
        ' Deleting outbox first means Outbox sees only files written by the current test.
        If Directory.Exists(box) Then Directory.Delete(box, True)
        ' NUnit keeps one fixture instance across its tests, so mails from an earlier test must be
        ' cleared.
        mails.Clear()
        d = New Dialogs()
        d.Answer = Function(text) If(text = "Do you want to send SMS?", DialogResult.No, DialogResult.OK)
        f = Behind.OpenForm1()
        f.ddlPsgrName.SelectedIndex = 1
        f.ddlTicketNo.SelectedIndex = 1
        ' With the fee unchecked, the preview passes validation with only a passenger and a ticket
        ' chosen.
        f.chkPSF.Checked = False
        f.btnPreview.PerformClick()
        listener = New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' A background thread, so a blocked AcceptTcpClient does not keep the test process alive.
        Dim server As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        server.Start()
        ' Changes only the in-memory settings document; TearDown reloads the file to undo this and
        ' any other setting a test changes.
        Setting("Port").InnerText = CStr(CType(listener.LocalEndpoint, IPEndPoint).Port)
    End Sub

    <TearDown()> _
    Public Sub Finish()
        ' Stopping the listener makes the pending AcceptTcpClient throw, which ends Serve through
        ' its Catch.
        listener.Stop()
        f.Dispose()
        d.Dispose()
        Common.flgUserSettings = False ' reload the file over the changes made here
        Common.loadUserSettings()
        Environment.CurrentDirectory = cwd
    End Sub

    Private Function Setting(ByVal name As String) As Xml.XmlNode
        Return Common.oXmlUserSettings.GetElementsByTagName(name)(0)
    End Function

    ''' <summary>
    ''' A minimal SMTP server for one client at a time. It greets with 220, answers 250 to each
    ''' command and 354 to DATA, and replies 221 at QUIT. It stores the DATA lines up to the lone
    ''' "." joined by LF, which is why Html and Attached match on vbLf.
    ''' </summary>
    Private Sub Serve()
        Try
            Do
                Using c As TcpClient = listener.AcceptTcpClient(), r As New StreamReader(c.GetStream()), w As New StreamWriter(c.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                    w.WriteLine("220 test")
                    Dim line As String = r.ReadLine()
                    Do Until line Is Nothing OrElse line.StartsWith("QUIT")
                        If line.StartsWith("DATA") Then
                            w.WriteLine("354 go")
                            Dim data As New Text.StringBuilder
                            line = r.ReadLine()
                            Do Until line = "."
                                data.Append(line & vbLf)
                                line = r.ReadLine()
                            Loop
                            SyncLock mails
                                mails.Add(data.ToString())
                            End SyncLock
                        End If
                        ' After DATA this 250 acknowledges the stored mail; otherwise it accepts
                        ' the command.
                        w.WriteLine("250 ok")
                        line = r.ReadLine()
                    Loop
                    w.WriteLine("221 bye")
                End Using
            Loop
        Catch ex As Exception ' listener stopped
        End Try
    End Sub

    ' Opens the e-mail form as Form1's toolbar does; once it shows, act fills and sends it, then it closes.
    Private Sub Mail(ByVal act As Action(Of Email))
        Dim em As Email = Nothing
        d.OnDialog = Sub(form)
                         ' Acts on the first Email form only; any later modal form gets no action
                         ' from this handler.
                         If em IsNot Nothing Then Return
                         em = CType(form, Email)
                         ' From the message loop, not the timer, so the timer answers the send's message boxes.
                         form.BeginInvoke(New MethodInvoker(Sub()
                                                                act(em)
                                                                ' Cancelling closes the e-mail form, so the dialog
                                                                ' returns and the toolbar handler can finish.
                                                                em.DialogResult = DialogResult.Cancel
                                                            End Sub))
                     End Sub
        ' Runs synchronously: it returns only after the e-mail dialog has closed, so act has run
        ' and the mails have been sent by then.
        Dialogs.CallPrivate(f, "ToolStrip1_ItemClicked", f.ToolStrip1, New ToolStripItemClickedEventArgs(f.btnEmail))
    End Sub

    Private Function Html(ByVal mail As Integer) As String ' quoted-printable decoded
        ' Removes soft line breaks and decodes =3D only, which is enough for the strings the tests
        ' look for.
        Return mails(mail).Replace("=" & vbLf, "").Replace("=3D", "=")
    End Function

    Private Function Attached(ByVal mail As Integer) As String ' the MHT file of a mail, decoded
        ' Captures the base64 body that follows the attachment's filename line and a blank line;
        ' the LF line breaks are removed before decoding.
        Dim part As Match = Regex.Match(mails(mail), "filename=KHANAHMEDMR-2141234567890\.mht\n\n([A-Za-z0-9+/=\n]+)")
        Dim mht As String = Text.Encoding.ASCII.GetString(Convert.FromBase64String(part.Groups(1).Value.Replace(vbLf, "")))
        ' The decoded MHT may use CRLF or LF line ends, so soft breaks are removed in both forms.
        Return mht.Replace("=" & vbCrLf, "").Replace("=" & vbLf, "").Replace("=3D", "=") ' quoted-printable decoded

    End Function

    Private Function Outbox(ByVal pattern As String) As String()
        ' Returns an empty array when nothing created outbox.
        Return If(Directory.Exists(box), Directory.GetFiles(box, pattern), New String() {})
    End Function

    <Test()> _
    Public Sub Smtp_SendsTheTicketInlineWithHeaderAndLogoThenRestoresThePreview()
        Mail(Sub(em)
                 em.txtEmailHdr.Text = "Dear Ahmed"
                 em.btnSendMail.PerformClick()
             End Sub)
        Assert.That(d.Messages, Has.Member("Email Sent"))
        Assert.AreEqual(1, mails.Count)
        StringAssert.Contains("To: AHMED.KHAN@EXAMPLE.COM, SARA.KHAN@EXAMPLE.NET", mails(0))
        StringAssert.Contains("Subject: KHAN AHMED MR - 2141234567890", mails(0))
        StringAssert.Contains("<div id='header' align='left'>Dear Ahmed</div>", Html(0))
        StringAssert.Contains("src='cid:CompanyLogo'", Html(0))
        StringAssert.Contains("content-ID: <CompanyLogo>", mails(0))
        ' Read after the dialog has closed, to check that the preview is back to the logo path and
        ' no longer shows the header.
        Dim page As String = f.WebBrowser1.DocumentText
        StringAssert.Contains("src='images/GalileoLogo.jpg'", page)
        StringAssert.DoesNotContain("Dear Ahmed", page)
    End Sub

    <Test()> _
    Public Sub Smtp_AttachesTheTicketAsMhtAndDeletesTheFile()
        Mail(Sub(em)
                 em.chkAttachment.Checked = True
                 em.txtEmailHdr.Text = "Dear Ahmed"
                 em.btnSendMail.PerformClick()
             End Sub)
        Assert.That(d.Messages, Has.Member("Email Sent"))
        Dim mht As String = Attached(0)
        StringAssert.Contains("multipart/related", mht)
        StringAssert.Contains("KHAN AHMED MR", mht)
        StringAssert.Contains("Dear Ahmed", mht)
        StringAssert.Contains("Content-Type: image/jpeg", mht)
        ' The MHT file is written beside the exe for the send, and it must be deleted afterwards.
        Assert.IsFalse(File.Exists(exeFolder & "KHANAHMEDMR-2141234567890.mht"))
    End Sub

    <Test()> _
    Public Sub Smtp_RefusesNoOrBadAddressAndShowsAFailedSend()
        Dim noTo As String = "", check As New ComponentModel.CancelEventArgs()
        Mail(Sub(em)
                 em.txtTo.Text = ""
                 em.btnSendMail.PerformClick()
                 noTo = em.ErrorProvider1.GetError(em.txtTo)
                 em.txtCC.Text = "agent@mail.example.pk, sara.khan@"
                 ' The handler is called with txtCC as its sender; the incomplete second address
                 ' has to set Cancel on the shared args.
                 Dialogs.CallPrivate(em, "txtTo_Validating", em.txtCC, check)
                 em.txtTo.Text = "agent@mail.example.pk"
                 em.txtCC.Text = ""
                 ' With the listener stopped, the send fails, so a failure message appears instead
                 ' of "Email Sent".
                 listener.Stop()
                 em.btnSendMail.PerformClick()
             End Sub)
        Assert.AreEqual("Addresses must be entered in this box.", noTo)
        Assert.IsTrue(check.Cancel)
        Assert.That(d.Messages, Has.No.Member("Email Sent"))
        ' Exactly two message boxes: the SMS question from SetUp's preview and the send failure.
        Assert.AreEqual(2, d.Messages.Count) ' the SMS question and the failure
        StringAssert.Contains("src='images/GalileoLogo.jpg'", f.WebBrowser1.DocumentText)
    End Sub

    <Test()> _
    Public Sub Outlook_WritesTheMailWithTheLogoFileToOutbox()
        ' Default "1" selects the path that writes an .eml file to outbox, so no SMTP mail
        ' arrives.
        Setting("EmailSettings").Attributes("Default").Value = "1"
        Mail(Sub(em)
                 em.txtEmailHdr.Text = "Dear Ahmed"
                 em.btnSendMail.PerformClick()
             End Sub)
        Dim eml As String = File.ReadAllText(Outbox("*.eml").Single())
        StringAssert.Contains("Subject: KHAN AHMED MR - 2141234567890", eml)
        StringAssert.Contains("To: AHMED.KHAN@EXAMPLE.COM, SARA.KHAN@EXAMPLE.NET", eml)
        StringAssert.Contains("<div id='header' align='left'>Dear Ahmed</div>", eml)
        StringAssert.Contains("src='images/GalileoLogo.jpg'", eml)
        Assert.AreEqual(0, mails.Count)
    End Sub

    <Test()> _
    Public Sub LotusNotes_StoresTheMemoWithTheMhtAndFailsWithoutServer()
        Setting("EmailSettings").Attributes("Default").Value = "2"
        Dim forced As Boolean, failed As Integer = -1
        Mail(Sub(em)
                 ' The attachment is forced when the box is both checked and disabled.
                 forced = em.chkAttachment.Checked And Not em.chkAttachment.Enabled
                 em.btnSendMail.PerformClick()
                 ' The first send has no server or database, so it must write nothing to outbox.
                 failed = Outbox("*").Length
                 Setting("Lotus_Server").InnerText = "mail01/Travel"
                 Setting("Lotus_Database").InnerText = "mail\agent.nsf"
                 em.txtCC.Text = "desk@example.pk"
                 em.btnSendMail.PerformClick()
             End Sub)
        Assert.IsTrue(forced)
        Assert.AreEqual(0, failed)
        ' Index 1, because index 0 is SetUp's SMS question.
        StringAssert.StartsWith("Unable to send e-mail to Send To. Database ", d.Messages(1))
        Dim memo As String = File.ReadAllText(Outbox("*.txt").Single())
        StringAssert.Contains("Subject: KHAN AHMED MR - 2141234567890", memo)
        StringAssert.Contains("SendTo: AHMED.KHAN@EXAMPLE.COM,SARA.KHAN@EXAMPLE.NET,", memo)
        StringAssert.Contains("CopyTo: desk@example.pk", memo)
        StringAssert.Contains("Best Regards.", memo)
        StringAssert.Contains("KHAN AHMED MR", File.ReadAllText(Outbox("*KHANAHMEDMR-2141234567890.mht").Single()))
        Assert.IsFalse(File.Exists(exeFolder & "KHANAHMEDMR-2141234567890.mht"))
        ' The memo without an attachment carries its body; so does the plain overload and the HTTP form.
        Dim notes As New Business_Layer With {.emailTo = "desk@example.pk", .emailCC = "", .emailSubject = "Plain", .tableHTML = "<p>Itinerary</p>",
                                              .lotus_Server = "mail01/Travel", .lotus_Database = "mail\agent.nsf", .lotus_Password = ""}
        notes.SendMail_using_LotusNotes("", "")
        notes.SendMail_using_LotusNotes("")
        Call New TelbeTia.LotusNotesClass().lotus_HTTP("", "mail01/Travel", "mail\agent.nsf", "desk@example.pk", "Plain", "<p>Itinerary</p>", "")
        Dim plain = Outbox("*.txt").Select(Function(m) File.ReadAllText(m)).Where(Function(m) m.Contains("Subject: Plain")).ToList()
        ' Three memos with subject Plain, one from each call above; two carry the body, and at
        ' least one has the closing text.
        Assert.AreEqual(3, plain.Count)
        Assert.That(plain, Has.Some.Contains("Best Regards."))
        Assert.That(plain, Has.Exactly(2).Contains("<p>Itinerary</p>"))
        ' With no server or database, the HTTP form throws a COMException instead of writing a
        ' memo.
        Assert.Throws(Of Runtime.InteropServices.COMException)(Sub() Call New TelbeTia.LotusNotesClass().lotus_HTTP("", "", "", "desk@example.pk", "Plain", "", ""))
    End Sub

    <Test()> _
    Public Sub GroupEmail_SendsOneMailPerPassengerOfTheSameTypeButNotWithOutlook()
        f.rblGroup.Enabled = True ' as Form1_Load does for a group booking (G/ name)
        Dim rows As New List(Of String)
        Mail(Sub(em)
                 For Each row As DataGridViewRow In em.dgPaxName.Rows
                     rows.Add(row.Cells("PaxName").Value & " " & row.Cells("TicketNo").Value)
                 Next
                 ' The group send mails both passengers (mails 0 and 1), then the single send
                 ' mails the selected passenger (mail 2).
                 em.btnGroupEmail.PerformClick()
                 em.btnSendMail.PerformClick() ' then the selected passenger alone
                 em.chkAttachment.Checked = True
                 ' With the attachment checked, the group send adds mails 3 and 4, so mail 4 is
                 ' the second passenger's MHT.
                 em.btnGroupEmail.PerformClick()
                 Setting("EmailSettings").Attributes("Default").Value = "1"
                 ' With Default "1" the group send is refused with a message instead of sending,
                 ' so the count stays at 2 + 1 + 2 = 5.
                 em.btnGroupEmail.PerformClick()
             End Sub)
        Assert.AreEqual(New String() {"KHAN AHMED MR 2141234567890", "KHAN SARA MRS 2141234567891"}, rows)
        Assert.AreEqual(5, mails.Count)
        StringAssert.Contains("Subject: KHAN SARA MRS - 2141234567891", mails(1))
        StringAssert.Contains("<td id='pax' align='left'>KHAN SARA MRS</td>", Html(1))
        StringAssert.Contains("<td id='pax' align='left'>KHAN AHMED MR</td>", Html(2))
        StringAssert.Contains("<td id='pax' align='left'>KHAN SARA MRS</td>", Attached(4))
        Assert.That(d.Messages, Has.Member("2 emails successfully sent to AHMED.KHAN@EXAMPLE.COM,SARA.KHAN@EXAMPLE.NET,"))
        StringAssert.StartsWith("Group Email doesn't work with MS-Outlook", d.Messages.Last())
    End Sub
End Class
