' Runs a Windows Forms dialog that mails the HTML document held in tableHTML, either once or once
' per passenger of a group. Load and Shown read the user settings and fill the passenger grid with
' every passenger whose type matches the one selected on Form1, using Pax_NameType and getTicket.
' The send handlers change the shared HtmlDocument in place (header, footer, passenger, ticket and
' logo src) and pass its outer HTML to a Business_Layer object for the configured transport. They
' then restore the document so it can be sent again. When the attachment box is checked, CreateMHT
' writes a temporary file to disk, and that file is deleted after each send.
Option Explicit On

Imports C1.Win.C1Command
Imports html_to_mht.html_to_mht
Imports System.Web
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports System.Xml.XPath

Public Class Email
    ''' <summary>
    ''' Shared document that both send handlers edit and then restore, so its state between sends
    ''' must stay the same as it was on entry.
    ''' </summary>
    Private tHTML As HtmlDocument
    Private subject As String
    Private mErrorMessageString As String

    Public Property tableHTML() As HtmlDocument
        Get
            tableHTML = tHTML
        End Get
        Set(ByVal Value As HtmlDocument)
            tHTML = Value
        End Set
    End Property

    ''' <summary>
    ''' Untyped property, so any value is accepted and converted to String on assignment; CreateMHT
    ''' builds its file name from this value.
    ''' </summary>
    Public Property emailSubject()
        Get
            emailSubject = subject
        End Get
        Set(ByVal Value)
            subject = Value
        End Set
    End Property

    Private Sub Email_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblStatus.Text = ""
        lblEmailStatus.Text = "Sending Email ..."
        lblEmailStatus.Visible = False
        prgEmail.Visible = False

        ' When the setting is EmailOptions.LotusNotes, the attachment option is forced on and
        ' locked. For any other setting it starts unchecked and the user can change it.
        If loadUserSettings() Then
            If CDbl(oXmlUserSettings.GetElementsByTagName("EmailSettings").Item(0).Attributes("Default").InnerText) = EmailOptions.LotusNotes Then
                chkAttachment.Checked = True
                chkAttachment.Enabled = False
            Else
                chkAttachment.Checked = False
                chkAttachment.Enabled = True
            End If
        End If
    End Sub

    Private Sub Email_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The grid is only filled when the group button is shown. It lists only passengers whose
        ' type string equals that of the passenger selected on Form1.
        If btnGroupEmail.Visible Then
            Dim paxType As String
            Dim s As Integer
            Dim d As Integer
            Dim row_index As Integer

            btnGroupEmail.Enabled = True
            paxType = Pax_NameType(Form1.ddlPsgrName.SelectedIndex)
            grpGroupPax.Text = "Group: " & paxType & " Passengers"
            ' Serial numbers count only the matching passengers, starting at 1, so they can differ
            ' from the dropdown index d.
            s = 1
            ' The loop starts at index 1, so dropdown item 0 is never listed. Each index d is also
            ' used as the passenger number for Pax_NameType and getTicket.
            For d = 1 To Form1.ddlPsgrName.Items.Count - 1
                If paxType = Pax_NameType(d) Then
                    row_index = dgPaxName.Rows.Add(New DataGridViewRow())
                    Dim textCell As New DataGridViewTextBoxCell
                    textCell.Value = s
                    dgPaxName.Rows(row_index).Cells("srno") = textCell
                    Dim textCell1 As New DataGridViewTextBoxCell
                    textCell1.Value = Form1.ddlPsgrName.Items(d).ToString
                    dgPaxName.Rows(row_index).Cells("PaxName") = textCell1
                    Dim textCell2 As New DataGridViewTextBoxCell
                    textCell2.Value = getTicket(d)
                    dgPaxName.Rows(row_index).Cells("TicketNo") = textCell2
                    s += 1
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Shows the focused control's Tag text as a hint. The MouseDown handler below does the same
    ''' for clicks.
    ''' </summary>
    Private Sub txtTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTo.GotFocus, txtCC.GotFocus, txtBCC.GotFocus, chkAttachment.GotFocus
        With CType(sender, Control)
            lblStatus.Visible = True
            lblStatus.Text = .Tag
        End With
    End Sub

    Private Sub txtBCC_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTo.MouseDown, txtCC.MouseDown, txtBCC.MouseDown, chkAttachment.MouseDown
        With CType(sender, Control)
            lblStatus.Visible = True
            lblStatus.Text = .Tag
        End With
    End Sub

    Private Sub txtTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTo.Validating, txtBCC.Validating, txtCC.Validating
        With CType(sender, TextBox)
            ' An empty box passes validation. A non-empty invalid address cancels the focus change
            ' and selects the text so the user can retype it.
            If Not .Text.Trim = "" Then
                Dim objValidate As New Business_Layer
                If Not objValidate.Email_Validation(.Text) Then
                    e.Cancel = True
                    ErrorProvider1.SetError(CType(sender, Control), "Invalid email address.")
                    .SelectAll()
                Else
                    ErrorProvider1.Clear()
                End If
            End If
        End With
    End Sub

    Private Sub btnSendMail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSendMail.Click
        If txtTo.Text.Trim = "" Then
            ErrorProvider1.SetError(txtTo, "Addresses must be entered in this box.")
            Exit Sub
        End If
        ErrorProvider1.Clear()

        Dim obj As New Business_Layer
        Dim mhtfile As String = ""

        obj.emailTo = txtTo.Text.Trim
        obj.emailCC = txtCC.Text.Trim
        obj.emailBCC = txtBCC.Text.Trim

        Try
            If loadUserSettings() Then

                ' Header and footer text are written into the document before it is serialised.
                ' Lines after the send replace them with empty divs again.
                If Not txtEmailHdr.Text.Trim = "" Then tableHTML.GetElementById("header").InnerText = txtEmailHdr.Text.Trim
                If Not txtEmailFooter.Text.Trim = "" Then tableHTML.GetElementById("footer").InnerText = txtEmailFooter.Text.Trim

                ' Without an attachment, the first img points at the content id "cid:CompanyLogo"
                ' so the mail can reference the logo inline. With an attachment, CreateMHT embeds
                ' the logo from its file path.
                If chkAttachment.Checked Then mhtfile = CreateMHT() Else tableHTML.All(0).GetElementsByTagName("img")(0).SetAttribute("src", "cid:CompanyLogo")

                obj.tableHTML = tableHTML.All(0).OuterHtml
                obj.emailSubject = emailSubject

                ' The settings attribute is parsed as a number and compared with EmailOptions. Any
                ' value other than SMTP or Outlook falls through to the Lotus branch.
                If CDbl(oXmlUserSettings.GetElementsByTagName("EmailSettings").Item(0).Attributes("Default").InnerText) = EmailOptions.SMTP Then

                    obj.CreateMailItem(oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText, mhtfile)

                    obj.SendMail(obj.Email, False)

                    ' After the SMTP send, the logo src goes back to the file path so the form's
                    ' own view of the document still loads the image.
                    tableHTML.All(0).GetElementsByTagName("img")(0).SetAttribute("src", oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText)

                ElseIf CDbl(oXmlUserSettings.GetElementsByTagName("EmailSettings").Item(0).Attributes("Default").InnerText) = EmailOptions.Outlook Then

                    ' For Outlook, the src is reset to the file path before the HTML is serialised
                    ' again, which replaces the cid version set earlier.
                    tableHTML.All(0).GetElementsByTagName("img")(0).SetAttribute("src", oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText)
                    obj.tableHTML = tableHTML.All(0).OuterHtml
                    obj.CreateOutlookMailItem(mhtfile)

                Else

                    obj.lotus_Database = oXmlUserSettings.GetElementsByTagName("Lotus_Database").Item(0).InnerText
                    ' The stored password is passed through Decrypt before use. The other two
                    ' values are copied from the settings as they are.
                    obj.lotus_Password = obj.Decrypt(oXmlUserSettings.GetElementsByTagName("Lotus_Password").Item(0).InnerText)
                    obj.lotus_Server = oXmlUserSettings.GetElementsByTagName("Lotus_Server").Item(0).InnerText

                    obj.SendMail_using_LotusNotes(mErrorMessageString, mhtfile)

                End If
            End If
            obj = Nothing

            ' Replacing OuterHtml puts back empty header and footer divs with the same ids, so
            ' GetElementById still finds them on the next send.
            If Not txtEmailHdr.Text.Trim = "" Then tableHTML.GetElementById("header").OuterHtml = "<DIV id='header' align=left></DIV>"
            If Not txtEmailFooter.Text.Trim = "" Then tableHTML.GetElementById("footer").OuterHtml = "<DIV id='footer' align=left></DIV>"

        Catch xmlexp As Xml.XmlException
            MessageBox.Show(xmlexp.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch smtpexp As SmtpException
            ' The logo src is restored here as well as in Finally, so an SMTP failure leaves the
            ' document pointing at the file path.
            tableHTML.All(0).GetElementsByTagName("img")(0).SetAttribute("src", oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText)
            MessageBox.Show(smtpexp.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' mhtfile stays empty if CreateMHT never ran. File.Exists returns False for an empty
            ' path, so the delete is skipped.
            If chkAttachment.Checked Then Delete_attachment_from_disk(mhtfile)
            tableHTML.All(0).GetElementsByTagName("img")(0).SetAttribute("src", oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText)
        End Try
    End Sub

    Private Sub btnGroupEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGroupEmail.Click
        If txtTo.Text.Trim = "" Then
            ErrorProvider1.SetError(txtTo, "Addresses must be entered in this box.")
            Exit Sub
        End If
        ErrorProvider1.Clear()

        If loadUserSettings() Then
            ' Group sending refuses the Outlook setting. If loadUserSettings fails, the loop below
            ' still reads oXmlUserSettings as it stands.
            If CDbl(oXmlUserSettings.GetElementsByTagName("EmailSettings").Item(0).Attributes("Default").InnerText) = EmailOptions.Outlook Then
                MessageBox.Show("Group Email doesn't work with MS-Outlook defined email." & vbNewLine & "Goto Configuration --> Email Settings to change your current email settings.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        Dim mhtfile As String = ""
        Dim emailcount As Integer = 0
        ' The rows overwrite the shown passenger and ticket; they are put back when the group is done.
        Dim shownPax, shownTkt As String

        Try
            shownPax = tableHTML.All.Item("pax").InnerText
            shownTkt = tableHTML.All.Item("tkt").InnerText

            ' Each grid row builds a fresh Business_Layer and writes its name and ticket into the
            ' "pax" and "tkt" elements. Those elements' text becomes that mail's subject, for
            ' example "AAA/BBB - 123".
            For j As Integer = 0 To dgPaxName.Rows.Count - 1
                Dim obj As New Business_Layer
                obj.emailTo = txtTo.Text.Trim
                obj.emailCC = txtCC.Text.Trim
                obj.emailBCC = txtBCC.Text.Trim

                tableHTML.All.Item("pax").InnerText = dgPaxName.Rows(j).Cells("PaxName").Value
                tableHTML.All.Item("tkt").InnerText = dgPaxName.Rows(j).Cells("TicketNo").Value

                If chkAttachment.Checked Then mhtfile = CreateMHT() Else tableHTML.All(0).GetElementsByTagName("img")(0).SetAttribute("src", "cid:CompanyLogo")

                obj.emailSubject = tableHTML.All.Item("pax").InnerText & " - " & tableHTML.All.Item("tkt").InnerText

                If CDbl(oXmlUserSettings.GetElementsByTagName("EmailSettings").Item(0).Attributes("Default").InnerText) = EmailOptions.SMTP Then

                    obj.tableHTML = tableHTML.All(0).OuterHtml
                    obj.CreateMailItem(oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText, mhtfile)
                    ' Only SMTP sends that return True are counted. Lotus sends never increase
                    ' emailcount, so the final message reports 0 under that setting.
                    If obj.SendMail(obj.Email, True) Then emailcount += 1

                    tableHTML.All(0).GetElementsByTagName("img")(0).SetAttribute("src", oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText)

                ElseIf CDbl(oXmlUserSettings.GetElementsByTagName("EmailSettings").Item(0).Attributes("Default").InnerText) = EmailOptions.LotusNotes Then

                    obj.lotus_Database = oXmlUserSettings.GetElementsByTagName("Lotus_Database").Item(0).InnerText
                    obj.lotus_Password = obj.Decrypt(oXmlUserSettings.GetElementsByTagName("Lotus_Password").Item(0).InnerText)
                    obj.lotus_Server = oXmlUserSettings.GetElementsByTagName("Lotus_Server").Item(0).InnerText
                    obj.SendMail_using_LotusNotes(mErrorMessageString, mhtfile)

                End If
                obj = Nothing

                If chkAttachment.Checked Then Delete_attachment_from_disk(mhtfile)

            Next

            MessageBox.Show(String.Format("{0} emails successfully sent to {1}", emailcount, txtTo.Text.Trim), Common.ApplicationID, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch xmlexp As Xml.XmlException
            MessageBox.Show(xmlexp.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch smtpexp As SmtpException
            tableHTML.All(0).GetElementsByTagName("img")(0).SetAttribute("src", oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText)
            MessageBox.Show(smtpexp.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If chkAttachment.Checked Then Delete_attachment_from_disk(mhtfile)
            If shownTkt IsNot Nothing Then
                tableHTML.All.Item("pax").InnerText = shownPax
                tableHTML.All.Item("tkt").InnerText = shownTkt
            End If
            tableHTML.All(0).GetElementsByTagName("img")(0).SetAttribute("src", oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a ticket number for a passenger from three sources in order: PNR SSR entries, then
    ''' fare info (which overrides the PNR result when found), then *HTE display lines, but only if
    ''' both earlier sources found nothing. Returns "" when every source fails.
    ''' </summary>
    Private Function getTicket(ByVal Passenger_No As Integer) As String
        Dim TicketNo As String = ""
        Dim ticketNumber As String
        Dim j As Integer
        Dim i As Integer
        Dim find_ticket_html As Boolean
        Dim strPaxName As String
        Dim line As String

        'Get ticket number from PNR's
        If Form1.objXmlPNR.GetElementsByTagName("ProgramaticSSR").Count > 0 Then
            For i = 0 To Form1.objXmlPNR.GetElementsByTagName("ProgramaticSSR").Count - 1
                ' Only SSR entries with code "TKNE" or "TKNM" are considered. The ticket text is
                ' read from the sibling node that follows each entry.
                If Form1.objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).Item("SSRCode").InnerText = "TKNE" Or Form1.objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).Item("SSRCode").InnerText = "TKNM" Then
                    ' The AbsNameNum list is indexed with the same i as the ProgramaticSSR list,
                    ' so this relies on the two lists lining up entry for entry.
                    If CDbl(Form1.objXmlPNR.SelectNodes("//ProgramaticSSR/AppliesToAry//AbsNameNum").Item(i).InnerText) = Passenger_No Then
                        If Form1.objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).NextSibling.InnerText.Replace(" ", "").Length >= 13 Then
                            If InStr(Form1.objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).NextSibling.InnerText, "/") > 0 Then
                                ticketNumber = Form1.objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).NextSibling.InnerText

                                ' InStr gives the 1-based position of "/", which as a 0-based
                                ' Substring start skips the slash. For example, "1234567890123/45"
                                ' gives "1234567890" & "45".
                                TicketNo = ticketNumber.Substring(0, 10) & ticketNumber.Substring(InStr(ticketNumber, "/"))
                                Exit For
                            Else
                                ' Without a slash, spaces are removed and the first 13 characters
                                ' are kept. The length check above guarantees that at least 13 are
                                ' present.
                                TicketNo = Form1.objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).NextSibling.InnerText.Replace(" ", "").Substring(0, 13)
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
        End If

        If Form1.objXmlFares.GetElementsByTagName("AdditionalPsgrFareInfo").Count > 0 Then
            For j = 0 To Form1.objXmlFares.GetElementsByTagName("AdditionalPsgrFareInfo").Count - 1
                ' The first fare record with this passenger number and a non-empty TkNum wins,
                ' replacing any number found in the PNR.
                If CDbl(Form1.objXmlFares.GetElementsByTagName("AdditionalPsgrFareInfo").Item(j).Item("AbsNameNum").InnerText) = Passenger_No And Not String.IsNullOrEmpty(Form1.objXmlFares.GetElementsByTagName("AdditionalPsgrFareInfo").Item(j).Item("TkNum").InnerText) Then
                    TicketNo = Form1.objXmlFares.GetElementsByTagName("AdditionalPsgrFareInfo").Item(j).Item("TkNum").InnerText
                    Exit For
                End If
            Next
        End If

        If TicketNo = "" Then 'Ticket Not Found in PNR

            find_ticket_html = False
            line = Form1.xmlHTE.GetElementsByTagName("LINE").Item(0).InnerText.Trim
            strPaxName = Form1.ddlPsgrName.Items(Passenger_No).ToString
            ' A display name of two or more words is reduced to its first two words joined by "/".
            ' For example, "AAA BBB CC" becomes "AAA/BBB", the form searched for in the *HTE
            ' lines.
            If strPaxName.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries).Length > 1 Then
                strPaxName = strPaxName.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(0) & "/" & strPaxName.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(1)
            End If

            If InStr(line, "TKT:") > 0 And find_ticket_html = False And InStr(line, strPaxName) > 0 Then
                ' Takes the 15 characters starting at index 5 of the first line and removes
                ' spaces. The line must be at least 20 characters long, or Substring throws.
                TicketNo = line.Substring(5, 15).Replace(" ", "")
            ElseIf InStr(line, "ELECTRONIC TICKET LIST BY *HTE") > 0 Then
                For i = 1 To Form1.xmlHTE.GetElementsByTagName("LINE").Count - 1
                    line = Form1.xmlHTE.GetElementsByTagName("LINE").Item(i).InnerText.Trim
                    If line.Length >= 13 Then
                        ' An empty separator array makes Split break on whitespace, so the second
                        ' token of the line is compared against the name.
                        ticketNumber = line.Split(New String() {}, StringSplitOptions.RemoveEmptyEntries)(1)
                        If InStr(line, "*TE0") > 0 And strPaxName.Replace(" ", "/").Contains(ticketNumber) Then
                            ' InStrRev gives the 1-based position of the last space, so Substring
                            ' returns the text after it. A later matching line overwrites an
                            ' earlier one.
                            TicketNo = line.Substring(InStrRev(line, " "))
                        End If
                    End If
                Next
            End If
        End If

        Return TicketNo
    End Function

    ''' <summary>
    ''' Returns "ADT" unless the passenger's name remark matches a pattern. "P-C" plus two digits
    ''' gives "CHD", and two digits, three capitals and two digits gives "INF". The infant test runs
    ''' last, so it wins when both patterns match.
    ''' </summary>
    Private Function Pax_NameType(ByVal paxIndex As Integer) As String
        Pax_NameType = "ADT"
        Dim childMatch As Match
        Dim infantMatch As Match

        If Form1.objXmlPNR.SelectNodes("//NameRmkInfo[AbsNameNum=" & paxIndex & "]").Count > 0 Then
            childMatch = Regex.Match(Form1.objXmlPNR.SelectSingleNode("//NameRmkInfo[AbsNameNum=" & paxIndex & "]/NameRmk").InnerText, "P-C[0-9][0-9]")
            infantMatch = Regex.Match(Form1.objXmlPNR.SelectSingleNode("//NameRmkInfo[AbsNameNum=" & paxIndex & "]/NameRmk").InnerText, "[0-9][0-9][A-Z][A-Z][A-Z][0-9][0-9]")

            If childMatch.Success Then Pax_NameType = "CHD"
            If infantMatch.Success Then Pax_NameType = "INF"
        End If

    End Function

    Private Function CreateMHT() As String

        Dim imgPath As String = oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText
        Dim mhtColl As New mhtImageCollection
        Dim mhtObj As New mht
        ' The file goes in the application's base directory, named from the subject with spaces
        ' and slashes removed. For example, subject "AB CD/EF" becomes "ABCDEF.mht".
        Dim mhtFile As String = AppDomain.CurrentDomain.BaseDirectory & subject.Replace(" ", "").Replace("/", "") & ".mht"

        ' The logo is loaded from the settings path and disposed by Using once the HTML has been
        ' converted with the image embedded and the result written to mhtFile.
        Using logo As Image = Image.FromFile(imgPath)
            mhtColl.add(New mhtImage(logo, imgPath, System.Drawing.Imaging.ImageFormat.Jpeg))
            mhtObj.sendMHTFile(mhtObj.convertHTMLToMHTString(tableHTML.All(0).OuterHtml, mhtColl), mhtFile)
        End Using
        mhtObj = Nothing
        mhtColl = Nothing

        Return mhtFile
    End Function

    Private Sub Delete_attachment_from_disk(ByVal attachment As String)
        If System.IO.File.Exists(attachment) Then System.IO.File.Delete(attachment)
    End Sub

End Class
