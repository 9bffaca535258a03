' Groups the application's host-command checks with its outbound email paths. Check_GTID takes an
' identifier from the reply to a "+J" command and asks Check_Country for a country through further
' commands, which fill the shared GTID, City_Code and Country_Code fields on the way. For
' countries not settled locally, it validates the identifier through a web service. Mail is built
' in order: callers set the untyped properties (recipients, subject, tableHTML), call
' CreateMailItem to fill this instance's single MailMessage, then pass Email to SendMail, which
' reads host, port, credentials and SSL from oXmlUserSettings. The Outlook and Lotus Notes paths
' read the same properties instead of the MailMessage.
Option Strict Off

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Drawing.Printing
Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic
Imports System.Net
Imports System.Net.Mail
Imports System.Xml
Imports C1.Win.C1Command
Imports Microsoft.Office.Interop.Outlook
Public Class Business_Layer
    ''' <summary>
    ''' Read by the Lotus Notes and itinerary methods; a non-Nothing value there is treated as a
    ''' send failure.
    ''' </summary>
    Dim mErrorMessageString As String
    Dim tHTML As String
    Dim toAddress As String
    Dim CCAddress As String
    Dim BCCAddress As String
    Dim FromAddress As String
    Dim UserID As String
    Dim pwd As String
    Dim subject As String
    Dim mlotusServer As String
    Dim mlotusPassword As String
    Dim mlotusDatabase As String
    ''' <summary>
    ''' One message per Business_Layer instance; CreateMailItem only adds to it, so calling it twice
    ''' accumulates recipients, attachments and views.
    ''' </summary>
    Dim _email As New System.Net.Mail.MailMessage With {.Body = ""} ' empty as on .NET; Mono starts it as Nothing
    ''' <summary>
    ''' Shared across all instances and written as a side effect of Check_GTID and Check_Country, so
    ''' they hold the values from the most recent check.
    ''' </summary>
    Public Shared GTID, City_Code, Country_Code As String



    ''' <summary>
    ''' Returns True when the terminal's country is accepted locally or when the web service reports
    ''' both statuses true; any exception shows a message box and the function then returns the
    ''' Boolean default, False.
    ''' </summary>
    Public Shared Function Check_GTID() As Boolean

        Dim xmltest As New XmlDocument
        Dim strFP As String = "+J"

        Dim xmlItinerary As XmlDocument = New XmlDocument
        Try
            xmlItinerary = Common.Send_FP_Command(strFP)

            Dim localLines_No As Integer
            ' Index of the last whitespace-separated token of the first LINE element; for text "AA
            ' BB CC" there are 3 tokens, so the index is 2 and GTID becomes "CC".
            localLines_No = xmlItinerary.GetElementsByTagName("LINE").Item(0).InnerText.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries).Length - 1

            GTID = xmlItinerary.GetElementsByTagName("LINE").Item(0).InnerText.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(localLines_No)

            ' With an empty GTID the country lookup is skipped and the web service is asked
            ' directly.
            If GTID <> "" Then


                Dim _City_Code As String = Check_Country(GTID)

                ' The value compared here is the country token returned by Check_Country; any of
                ' these three names accepts the user immediately without the web service call.
                If _City_Code.ToUpper = "PAKISTAN" Or _City_Code.ToUpper = "UZBEKISTAN" Or _City_Code.ToUpper = "AFGHANISTAN" Then


                    Return True

                ElseIf _City_Code = "SIGN IN" Then
                    Return False

                ElseIf _City_Code.ToUpper = "TURKEY" Then
                    System.Net.ServicePointManager.Expect100Continue = False
                End If
            End If


            Dim r As New SMS_webservice.Service
            r.Url = My.Settings.Boomerang_SMS_webservice_Service
            ' The service URL comes from application settings, so the endpoint is changed there
            ' rather than in code.
            Dim dsUser As DataSet = r.ValidateUserGTID(GTID)
            If (dsUser Is Nothing) Then
                Return False
            End If

            ' No rows means False; with rows, only the first is checked and both flags must be
            ' true.
            If (dsUser.Tables(0).Rows.Count > 0) Then
                If CBool(dsUser.Tables(0).Rows(0)("PCC_Status")) And CBool(dsUser.Tables(0).Rows(0)("NDC_Status")) Then

                    Return True
                End If
            End If
            Return False
        Catch exc As Exception
            MessageBox.Show(exc.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Chains three host commands, each feeding a token from the second LINE element of the
    ''' previous reply into the next command, and returns the third token of the ".CD" reply.
    ''' </summary>
    Public Shared Function Check_Country(ByVal GTID As String) As String

        Dim Term_Code, Char_Count As String
        Dim xml_Term_Code As New XmlDocument
        xml_Term_Code = Common.Send_FP_Command("ZZGTS " & GTID)

        ' The fourth token (index 3) of the second line is the terminal code; the reply must have
        ' at least two LINE elements with four tokens or this throws.
        Term_Code = xml_Term_Code.GetElementsByTagName("LINE").Item(1).InnerText.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(3)
        'Now Send CD
        City_Code = Term_Code
        xml_Term_Code = Common.Send_FP_Command(".CD" & Term_Code)

        ' A reply whose whole text is "SIGN IN" stops the chain before any token parsing, and
        ' Check_GTID maps that return value to False.
        If xml_Term_Code.InnerText.Trim = "SIGN IN" Then
            Return "SIGN IN"
        End If

        Char_Count = xml_Term_Code.GetElementsByTagName("LINE").Item(1).InnerText.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(2)


        ' Also published through Common.Country for code outside this class.
        Common.Country = Char_Count
        xml_Term_Code = Common.Send_FP_Command(".LE" & Char_Count)

        ' The first token of the ".LE" reply is kept only in the shared Country_Code; the return
        ' value stays the ".CD" token.
        Country_Code = xml_Term_Code.GetElementsByTagName("LINE").Item(1).InnerText.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(0)

        Return Char_Count
    End Function

    ''' <summary>
    ''' These properties have no As clause, so they are typed Object; SendMail converts the
    ''' credential ones with CStr before use.
    ''' </summary>
    Public Property emailSubject()
        Get
            Return subject
        End Get
        Set(ByVal Value)
            subject = Value
        End Set
    End Property

    Public Property emailUserID()
        Get
            Return UserID
        End Get
        Set(ByVal Value)
            UserID = Value
        End Set
    End Property

    Public Property emailPwd()
        Get
            Return pwd
        End Get
        Set(ByVal Value)
            pwd = Value
        End Set
    End Property

    Public Property emailFrom()
        Get
            Return FromAddress
        End Get
        Set(ByVal Value)
            FromAddress = Value
        End Set
    End Property

    Public Property emailTo()
        Get
            Return toAddress
        End Get
        Set(ByVal Value)
            toAddress = Value
        End Set
    End Property

    Public Property emailCC()
        Get
            Return CCAddress
        End Get
        Set(ByVal Value)
            CCAddress = Value
        End Set
    End Property

    Public Property emailBCC()
        Get
            Return BCCAddress
        End Get
        Set(ByVal Value)
            BCCAddress = Value
        End Set
    End Property

    Public Property tableHTML()
        Get
            Return tHTML
        End Get
        Set(ByVal Value)
            tHTML = Value
        End Set
    End Property

    Public Property lotus_Password()
        Get
            Return mlotusPassword
        End Get
        Set(ByVal Value)
            mlotusPassword = Value
        End Set
    End Property

    Public Property lotus_Server()
        Get
            Return mlotusServer
        End Get
        Set(ByVal Value)
            mlotusServer = Value
        End Set
    End Property

    Public Property lotus_Database()
        Get
            Return mlotusDatabase
        End Get
        Set(ByVal Value)
            mlotusDatabase = Value
        End Set
    End Property

    Public ReadOnly Property Email() As System.Net.Mail.MailMessage
        Get
            Return _email
        End Get
    End Property


    ''' <summary>
    ''' Requires emailTo, emailCC and emailBCC to hold strings (empty is allowed for CC and BCC),
    ''' because their lengths and splits are read directly. With Attachment_File set, the mail
    ''' carries only that attachment; otherwise tableHTML becomes the HTML view with the logo image
    ''' linked in.
    ''' </summary>
    Public Sub CreateMailItem(ByVal imgPath As String, Optional ByVal Attachment_File As String = "")
        Try
            Dim mailHost As String = oXmlUserSettings.GetElementsByTagName("SMTP").Item(0).InnerText
            ' The sender always comes from the EmailFrom setting, overwriting any value set
            ' through emailFrom.
            emailFrom = oXmlUserSettings.GetElementsByTagName("EmailFrom").Item(0).InnerText
            Email.From = New MailAddress(emailFrom)
            Dim stToSplit As String() = toAddress.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
            Dim stCCSplit As String()
            Dim stBCCSplit As String()

            Dim i As Integer
            For i = 0 To stToSplit.Length - 1
                Email.To.Add(stToSplit(i))
            Next


            If CCAddress.Length > 0 Then
                stCCSplit = CCAddress.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                For i = 0 To stCCSplit.Length - 1
                    Email.CC.Add(stCCSplit(i))
                Next
            End If

            If BCCAddress.Length > 0 Then
                stBCCSplit = BCCAddress.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                For i = 0 To stBCCSplit.Length - 1
                    Email.Bcc.Add(stBCCSplit(i))
                Next
            End If

            Email.Subject = emailSubject
            Email.IsBodyHtml = True

            'Attachment file append here
            If Attachment_File <> "" Then
                Email.Attachments.Add(New System.Net.Mail.Attachment(Attachment_File))
            Else
                Dim htmlBodyStr As String = tableHTML


                ' Passing Nothing as the encoding leaves the charset to the framework default.
                Dim HTMLBody As AlternateView = AlternateView.CreateAlternateViewFromString(htmlBodyStr, Nothing, Net.Mime.MediaTypeNames.Text.Html)


                ' Create the link resource
                Dim CompanyLogo As LinkedResource = New LinkedResource(imgPath, Net.Mime.MediaTypeNames.Image.Jpeg)

                ' Assign a content id
                CompanyLogo.ContentId = "CompanyLogo"
                CompanyLogo.ContentType.Name = "CompanyLogo"
                CompanyLogo.TransferEncoding = System.Net.Mime.TransferEncoding.Base64


                ' Add the image resource to the alternate view
                HTMLBody.LinkedResources.Add(CompanyLogo)

                ' Add the alternate view to the email
                Email.AlternateViews.Add(HTMLBody)

            End If


        Catch ex As XmlException

            ' Rethrown with only the original message, keeping the XmlException type so callers
            ' can tell settings errors from others.
            Throw New XmlException(ex.Message)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each comma-separated entry, after all spaces are removed, must be an optional leading 0, a
    ''' digit 1-9, two digits, an optional hyphen, a digit 1-9 and six digits. "0300-1234567"
    ''' passes; "3000234567" fails because its fifth digit is 0. Empty entries are skipped, so an
    ''' empty string returns True.
    ''' </summary>
    Public Function SMS_Numbers_Validation(ByVal SMS_Nos As String) As Boolean
        Dim objRegEx As New System.Text.RegularExpressions.Regex("^0{0,1}[1-9]{1}[0-9]{2}[\s]{0,1}[\-]{0,1}[\s]{0,1}[1-9]{1}[0-9]{6}$")
        ' Spaces are removed before matching, so the pattern's optional whitespace around the
        ' hyphen never has anything to match.
        Dim stSplit As String() = SMS_Nos.Replace(" ", "").Split(",")

        For i As Integer = 0 To stSplit.Length - 1
            If stSplit(i).Length > 0 Then
                If Not objRegEx.IsMatch(stSplit(i)) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function
    Public Function Email_Validation(ByVal EmailAddress As String) As Boolean

        Dim objRegEx As New System.Text.RegularExpressions.Regex("^([\w-]+\.)*?[\w-]+@[\w-]+\.([\w-]+\.)*?[\w]+$")
        Dim stSplit As String() = EmailAddress.Replace(" ", "").Split(",")

        For i As Integer = 0 To stSplit.Length - 1
            If stSplit(i).Length > 0 Then
                If Not objRegEx.IsMatch(stSplit(i)) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Returns True on success; failures are rethrown rather than returned as False. The message is
    ''' disposed in Finally whether or not sending succeeds, so the Email of this instance cannot be
    ''' sent again.
    ''' </summary>
    Public Function SendMail(ByVal myMailMessage As MailMessage, ByVal flgGroupEmail As Boolean) As Boolean
        Try
            Dim mailClient As System.Net.Mail.SmtpClient

            mailClient = New SmtpClient(oXmlUserSettings.GetElementsByTagName("SMTP").Item(0).InnerText)
            emailUserID = oXmlUserSettings.GetElementsByTagName("EmailUserID").Item(0).InnerText
            ' The stored EmailPassword setting must be hex text produced by Encrypt for this to
            ' yield the password.
            emailPwd = Decrypt(oXmlUserSettings.GetElementsByTagName("EmailPassword").Item(0).InnerText)
            ' An empty Port setting leaves SmtpClient's default port in place.
            If Not String.IsNullOrEmpty(oXmlUserSettings.GetElementsByTagName("Port").Item(0).InnerText) Then
                mailClient.Port = Convert.ToInt32(oXmlUserSettings.GetElementsByTagName("Port").Item(0).InnerText)
            End If
            mailClient.Credentials = New System.Net.NetworkCredential(CStr(emailUserID), CStr(emailPwd))
            ' SSL is on only when the SSLEnabled setting reads as 1.
            mailClient.EnableSsl = IIf(oXmlUserSettings.GetElementsByTagName("SSLEnabled").Item(0).InnerText = 1, True, False)
            mailClient.Send(myMailMessage)
            ' Cleared only after a successful send, so a failed send keeps the body for a retry.
            tableHTML = ""
            ' Group sends pass True to avoid one confirmation box per message.
            If flgGroupEmail = False Then
                MessageBox.Show("Email Sent", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return True
        Catch smtpex As System.Net.Mail.SmtpException
            Throw New System.Net.Mail.SmtpException(smtpex.StatusCode, smtpex.Message)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            myMailMessage.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Opens a modal Outlook window with subject and To filled in, leaving the user to send it. An
    ''' attachment replaces the HTML body, as in CreateMailItem, and any exception ends the method
    ''' with no message.
    ''' </summary>
    Public Sub CreateOutlookMailItem(ByVal Attachment As String)
        Try
            Dim olStore As Integer
            Dim oMailItem As MailItem
            Dim oOutlook As Microsoft.Office.Interop.Outlook.Application
            oOutlook = New Microsoft.Office.Interop.Outlook.Application

            oMailItem = oOutlook.CreateItem(OlItemType.olMailItem)
            olStore = oMailItem.HTMLBody.Length + 1

            oMailItem.Subject = emailSubject
            oMailItem.To = emailTo
            If Attachment <> "" Then
                oMailItem.Attachments.Add(Attachment)
            Else
                oMailItem.HTMLBody = tableHTML
                oMailItem.BodyFormat = OlBodyFormat.olFormatHTML
            End If
            oMailItem.Importance = OlImportance.olImportanceNormal
            oMailItem.Display(True)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sends tableHTML as the body to emailTo through the Lotus Notes helper. The outcome is read
    ''' from the field mErrorMessageString after the call, and any non-Nothing value counts as
    ''' failure.
    ''' </summary>
    Public Function SendMail_using_LotusNotes(ByVal mErrorMessage As String) As Boolean
        Dim lotusNotes As New TelbeTia.LotusNotesClass
        lotusNotes.SendEmailLotusNotes(lotus_Password, lotus_Server, lotus_Database, _
            emailTo, emailSubject, tableHTML, mErrorMessageString)

        If Not mErrorMessageString Is Nothing Then
            MessageBox.Show("Unable to send e-mail to Send To. " & mErrorMessageString, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            SendMail_using_LotusNotes = False
            Exit Function
        End If
        MessageBox.Show("E-mail send to . " & mErrorMessageString, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.None)
        If Not lotusNotes Is Nothing Then
            lotusNotes.Dispose()
            lotusNotes = Nothing

        End If
        SendMail_using_LotusNotes = True
    End Function
    ''' <summary>
    ''' Differs from the overload above by also sending to emailCC and by using the fixed text "Best
    ''' Regards. " as the body with Attachment_File attached.
    ''' </summary>
    Public Function SendMail_using_LotusNotes(ByVal mErrorMessage As String, ByVal Attachment_File As String) As Boolean


        Dim lotusNotes As New TelbeTia.LotusNotesClass
        lotusNotes.SendEmailLotusNotes(lotus_Password, lotus_Server, lotus_Database, _
            emailTo, emailCC, emailSubject, _
            "Best Regards. ", Attachment_File, mErrorMessageString)

        If Not mErrorMessageString Is Nothing Then
            MessageBox.Show("Unable to send e-mail to Send To. " & mErrorMessageString, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SendMail_using_LotusNotes = False
            Exit Function
        End If
        MessageBox.Show("E-mail send to . " & mErrorMessageString, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.None)
        If Not lotusNotes Is Nothing Then
            lotusNotes.Dispose()
            lotusNotes = Nothing

        End If
        SendMail_using_LotusNotes = True
    End Function
    ''' <summary>
    ''' Returns the helper's encrypted result as hex text, the form that Decrypt and the
    ''' EmailPassword setting expect.
    ''' </summary>
    Public Function Encrypt(ByVal str_to_encrypt As String) As String
        Dim TripleDes As New TripleDES
        Return TripleDes.ToHex(TripleDes.Encrypt(str_to_encrypt))
    End Function

    ''' <summary>
    ''' Reverses Encrypt: hex text back to bytes, then decrypts.
    ''' </summary>
    Public Function Decrypt(ByVal str_to_decrypt As String) As String
        Dim TripleDes As New TripleDES
        Return TripleDes.Decrypt(TripleDes.FromHex(str_to_decrypt))
    End Function


    ''' <summary>
    ''' The result depends only on mErrorMessageString; the Boolean is converted to the text "True"
    ''' or "False" under Option Strict Off. The two methods below behave identically.
    ''' </summary>
    Public Function Air_2_Column_Itin(ByVal dtCar As DataTable) As String
        If Not mErrorMessageString Is Nothing Then
            MessageBox.Show("Unable to send e-mail to Send To. " & mErrorMessageString, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        MessageBox.Show("E-mail send to . " & mErrorMessageString, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.None)
        Return True
    End Function
    Public Function Hotel_2_Column_Itin(ByVal dtCar As DataTable) As String
        If Not mErrorMessageString Is Nothing Then
            MessageBox.Show("Unable to send e-mail to Send To. " & mErrorMessageString, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        MessageBox.Show("E-mail send to . " & mErrorMessageString, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.None)
        Return True
    End Function
    Public Function Car_2_Column_Itin(ByVal dtCar As DataTable) As String
        If Not mErrorMessageString Is Nothing Then
            MessageBox.Show("Unable to send e-mail to Send To. " & mErrorMessageString, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        MessageBox.Show("E-mail send to . " & mErrorMessageString, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.None)
        Return True
    End Function
End Class
