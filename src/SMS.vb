Imports System.Data.SqlClient
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.IO
Imports System.Net

''' <summary>
''' A form that builds an itinerary text message from a table of flight segments and sends it
''' through a SOAP SMS web service, with an optional reminder time. The caller sets the properties,
''' above all Segments_Datatable, before the form loads. The Load handler fills the reminder pickers
''' from server time, reads the SMS credentials from the user settings XML, composes the message
''' text and fills the country list. Sending, reports and promotion are disabled until
''' btnLogin_Click validates the credentials against the service and the GTID. After a send,
''' ShowQuota refreshes the quota labels from the service result and, for accounts found in the
''' maskingsms table, from an HTTP balance query.
''' </summary>
Public Class SMS

#Region "Private Data"
    Private lPsgrName As String
    Private lTktNo As String
    Private lDepDate As String
    Private lDepTime As String
    Private lFlight As String
    Private lClass As String
    Private lAirline As String
    Private lPNR As String

    Private lDep As String
    Private lArrival As String
    Private lSegStatus As String

    Private lAgencyName As String
    Private lTotalFare As String

    ''' <summary>
    ''' Segment rows read by SMS_Formation through the columns airline, date, flight, deptime, dep,
    ''' arr and status, one message line per row.
    ''' </summary>
    Private _dtSegments As DataTable

    Private _GTID As String

    ''' <summary>
    ''' Read in SMS_Formation as a Boolean condition, so it must hold text that converts to Boolean,
    ''' such as "True" or "False".
    ''' </summary>
    Private _currencychange As String
#End Region
#Region "Properties"
    ''' <summary>
    ''' These properties are typed Object but their backing fields are String, so each assignment
    ''' converts the value to a string through late binding. SMS_Formation relies on this when it
    ''' copies DataRow items into them.
    ''' </summary>
    Public Property Airline() As Object
        Get
            Return lAirline
        End Get
        Set(ByVal value As Object)
            lAirline = value
        End Set
    End Property
    Public Property PNR() As Object
        Get
            Return lPNR
        End Get
        Set(ByVal value As Object)
            lPNR = value
        End Set
    End Property
    Public Property PassengerName() As Object
        Get
            Return lPsgrName
        End Get
        Set(ByVal value As Object)
            lPsgrName = value
        End Set
    End Property
    Public Property TicketNo() As Object
        Get
            Return lTktNo
        End Get
        Set(ByVal value As Object)
            lTktNo = value
        End Set
    End Property
    Public Property DepDate() As Object
        Get
            Return lDepDate
        End Get
        Set(ByVal value As Object)
            lDepDate = value
        End Set
    End Property
    Public Property DepTime() As Object
        Get
            Return lDepTime
        End Get
        Set(ByVal value As Object)
            lDepTime = value
        End Set
    End Property
    Public Property Flight() As Object
        Get
            Return lFlight
        End Get
        Set(ByVal value As Object)
            lFlight = value
        End Set
    End Property
    Public Property FlightClass() As Object
        Get
            Return lClass
        End Get
        Set(ByVal value As Object)
            lClass = value
        End Set
    End Property
    Public Property Departure() As Object
        Get
            Return lDep
        End Get
        Set(ByVal value As Object)
            lDep = value
        End Set
    End Property
    Public Property Arrival() As Object
        Get
            Return lArrival
        End Get
        Set(ByVal value As Object)
            lArrival = value
        End Set
    End Property
    Public Property SegStatus() As Object
        Get
            Return lSegStatus
        End Get
        Set(ByVal value As Object)
            lSegStatus = value
        End Set
    End Property
    Public Property AgencyName() As Object
        Get
            Return lAgencyName
        End Get
        Set(ByVal value As Object)
            lAgencyName = value
        End Set
    End Property
    Public Property TotalFare() As Object
        Get
            Return lTotalFare
        End Get
        Set(ByVal value As Object)
            lTotalFare = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the DataTable as Object, so calls such as .Rows(i) in SMS_Formation are resolved
    ''' late, at run time.
    ''' </summary>
    Public Property Segments_Datatable() As Object
        Get
            Return _dtSegments
        End Get
        Set(ByVal value As Object)
            _dtSegments = value
        End Set
    End Property

    Public Property GTID() As String
        Get
            Return _GTID
        End Get
        Set(ByVal value As String)
            _GTID = value
        End Set
    End Property

    Public Property CurrencyChange() As String
        Get
            Return _currencychange
        End Get
        Set(ByVal value As String)
            _currencychange = value
        End Set
    End Property
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Checks the fields in order and flags only the first empty one with ErrorProvider1. An empty
    ''' recipient box counts as an error only while that box is enabled; a disabled empty box
    ''' passes.
    ''' </summary>
    Private Function CheckError() As Boolean
        If txtUserID.Text.Trim = "" Then
            ErrorProvider1.SetError(txtUserID, "Enter UserID/Mobile No.")
            Return False
        ElseIf txtPassword.Text.Trim = "" Then
            ErrorProvider1.SetError(txtPassword, "Enter Password.")
            Return False
        ElseIf txtSMSTo.Text.Trim = "" Then
            If txtSMSTo.Enabled Then
                ErrorProvider1.SetError(txtSMSTo, "Enter mobile No. to send SMS.")
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Sets lblQuotaUsed and lblQuotaAssigned. The web service result ds must have a first table,
    ''' and dSet also has one after Fill even when no row matches. An active maskingsms account for
    ''' the user switches the used-quota source to the HTTP balance reply; otherwise QuotaLeft from
    ''' ds is shown.
    ''' </summary>
    Private Sub ShowQuota(ByVal ds As DataSet)
        Dim objConnection As New SqlConnection(My.Settings.constr)
        Dim objadp As SqlDataAdapter
        Dim dSet As New DataSet
        Try
            objConnection.Open()

            ' The query is parameterized, so the user ID text never becomes part of the SQL
            ' string.
            Dim SQLString As String = "select username,password from maskingsms " _
                    & "where userid = @userid and status = 'Active'"
            objadp = New SqlDataAdapter(SQLString, objConnection)
            objadp.SelectCommand.Parameters.AddWithValue("@userid", txtUserID.Text)
            objadp.Fill(dSet)
        Finally
            objConnection.Close()
        End Try

        If dSet.Tables(0).Rows.Count > 0 Then
            Dim response As HttpWebResponse = Nothing
            Try
                ' The stored username and password are URL-escaped so characters such as & or
                ' spaces in them cannot break the query string.
                Dim url As String = "http://sms-gateway.example/api/balance?username=" + Uri.EscapeDataString(dSet.Tables(0).Rows(0)(0)) + "&password=" + Uri.EscapeDataString(dSet.Tables(0).Rows(0)(1))
                Dim request As HttpWebRequest = HttpWebRequest.Create(url)
                response = request.GetResponse
                Dim stream As Stream = response.GetResponseStream
                Dim reader As New StreamReader(stream)
                Dim responseString As String = reader.ReadToEnd
                ' Only a reply that contains the balance phrase is parsed. It is split on the
                ' letter 's', the third piece is kept, and ')' is removed. Any failure in the
                ' request or the parsing is swallowed, so the label keeps its earlier value.
                If responseString.Contains("Your current Balance is") Then
                    Me.lblQuotaUsed.Text = responseString.Split("s"c)(2).Replace(")", "").Trim
                End If
            Catch ex As Exception

            Finally
                If response IsNot Nothing Then response.Close()
            End Try
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            Me.lblQuotaAssigned.Text = ds.Tables(0).Rows(0).Item("QuotaAssigned")

            ' The ds QuotaLeft value is used only when no masking account was found; otherwise the
            ' balance parsed above stays in the label.
            If dSet.Tables(0).Rows.Count < 1 Then
                Me.lblQuotaUsed.Text = ds.Tables(0).Rows(0).Item("QuotaLeft")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Joins the text of the date and time pickers and parses the result with CDate, so the
    ''' pickers' display formats must form a date the current culture can read. The first assignment
    ''' of Date.Now is always overwritten.
    ''' </summary>
    Private Function getReminderPeriod() As Date
        Dim reminderDate As Date = Date.Now
        reminderDate = CDate(dtReminderDate.Text & " " & dtReminderTime.Text)
        Return reminderDate
    End Function

    ''' <summary>
    ''' row_index is the last segment index, so every row from 0 to row_index becomes one line. With
    ''' zero rows, row_index is -1: the loop does not run and the Airline_PNR array is empty. The
    ''' {AirlinePNR} and {Fare} placeholders in the template are filled once the loop has finished.
    ''' </summary>
    Private Sub SMS_Formation(ByVal row_index As Integer)
        Dim strAirlinePNR As String
        Dim strFare As String
        Dim Airline_PNR() As String
        Dim matchFound As Boolean = False
        Dim totalfareCurrency As String

        ' Holds one slot per segment. A slot stays empty when the same airline-PNR pair is already
        ' in an earlier slot.
        ReDim Airline_PNR(row_index)
        Dim strSMS As String = "Dear " & lPsgrName & "," & vbCrLf & "Your travel plan is as follows:" & vbCrLf & "{AirlinePNR}" & _
                    "E-Ticket #: " & TicketNo & vbCrLf & "{Fare}"

        For i As Integer = 0 To row_index
            If Not Segments_Datatable Is Nothing And _
               CType(Segments_Datatable, DataTable).Rows.Count > 0 Then
                ' Each segment's values go through the properties, so after the loop they hold the
                ' last segment's values.
                Airline = Segments_Datatable.Rows(i).Item("airline")
                DepDate = Segments_Datatable.Rows(i).Item("date")
                Flight = Segments_Datatable.Rows(i).Item("flight")
                DepTime = Segments_Datatable.Rows(i).Item("deptime")
                Departure = Segments_Datatable.Rows(i).Item("dep")
                Arrival = Segments_Datatable.Rows(i).Item("arr")
                SegStatus = Segments_Datatable.Rows(i).Item("status")
            End If
            Dim airlinePnr As String = Form1.getAirlinePNR(Airline)

            matchFound = False
            ' Scans the earlier slots for duplicates. For segments on airlines AA, AA and BB, the
            ' array ends as ["AA-x", "", "BB-y"], which gives two Airline(PNR) lines.
            For index As Integer = 0 To i
                If Airline_PNR(index) = Airline & "-" & airlinePnr Then
                    matchFound = True
                    Exit For
                End If
            Next
            If Not matchFound Then
                Airline_PNR(i) = Airline & "-" & airlinePnr
            End If

            ' The status is expected in the form "code - text", and only the part after " - " goes
            ' into the message. For example, "HK - Confirmed" gives "Confirmed". A status without
            ' " - " makes statusParts(1) throw.
            Dim statusParts = Split(SegStatus, " - ")
            ' Builds a segment line such as "05Mar @10:30/ AA-123 / KHI-DXB / Confirmed". The
            ' month abbreviation depends on the current culture.
            strSMS = strSMS & (CDate(DepDate).ToString("ddMMM") & " @" & DepTime & _
                   "/ " & Airline & "-" & Flight & " / " & Departure & "-" & Arrival & " / " & statusParts(1) & vbCrLf)

        Next i

        ' PKR is the default currency label. When CurrencyChange converts to True, the currency
        ' text comes from Form1.txtCurrency instead.
        totalfareCurrency = "PKR"
        If CurrencyChange Then
            totalfareCurrency = Form1.txtCurrency.Text
        End If
        If TotalFare <> "" Then
            ' strFare starts as Nothing, which VB concatenation treats as an empty string. With no
            ' TotalFare, strFare stays Nothing and the {Fare} replacement removes the placeholder.
            strFare = strFare & ("Total Fare: " & TotalFare & " " & totalfareCurrency & vbCrLf)
        End If

        For index As Integer = 0 To Airline_PNR.Length - 1
            If Not Airline_PNR(index) = "" Then
                strAirlinePNR = strAirlinePNR & "Airline(PNR):" & Airline_PNR(index) & vbCrLf
            End If
        Next

        strSMS = strSMS.Replace("{AirlinePNR}", strAirlinePNR)
        ' The fare line appears only when chkFareInSMS is checked; otherwise the placeholder is
        ' removed.
        If chkFareInSMS.Checked Then
            txtSMSText.Text = strSMS.Replace("{Fare}", strFare)
        Else
            txtSMSText.Text = strSMS.Replace("{Fare}", "")
        End If

        Dim xmlDocument1 As New XmlDocument()

        xmlDocument1.Load(Common.UserSettingsFilePath)
        ' Takes the first PersonalMsg element of the user settings file. If that element is
        ' missing, Item(0) returns Nothing and this line throws.
        txtPersonalMsg.Text = xmlDocument1.GetElementsByTagName("PersonalMsg").Item(0).InnerText
    End Sub

    ''' <summary>
    ''' Sets both reminder pickers to the server clock. If the service call fails, only the time
    ''' picker gets the local clock and the date picker's MinDate is raised to now. A SoapException
    ''' is also shown to the user; other errors are silent.
    ''' </summary>
    Private Sub get_server_datetime()
        Try
            Dim objws As New SMS_webservice.Service
            Dim servertime As DateTime
            servertime = objws.getServer_DateTime()
            dtReminderTime.Value = servertime
            dtReminderDate.Value = servertime
            objws = Nothing
        Catch e As SoapException
            MessageBox.Show(e.Message, "Boomerang - SOAP Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            dtReminderTime.Value = DateTime.Now
            dtReminderDate.MinDate = DateTime.Now
        Catch ex As Exception
            dtReminderTime.Value = DateTime.Now
            dtReminderDate.MinDate = DateTime.Now
        End Try

    End Sub

    ''' <summary>
    ''' Loads the SMS user ID and password from the user settings XML. The password is stored as hex
    ''' text and decrypted with the TripleDES helper. A blank stored password is left blank rather
    ''' than decoded.
    ''' </summary>
    Private Sub Fill_Credentials()
        Dim Codec As New TripleDES
        Dim xmlDocument1 As New XmlDocument()
        xmlDocument1.Load(Common.UserSettingsFilePath)
        txtUserID.Text = xmlDocument1.GetElementsByTagName("SMSUserID").Item(0).InnerText

        If xmlDocument1.GetElementsByTagName("SMSPassword").Item(0).InnerText.Trim = "" Then
            txtPassword.Text = ""
        Else
            txtPassword.Text = Codec.Decrypt(Codec.FromHex(xmlDocument1.GetElementsByTagName("SMSPassword").Item(0).InnerText))
        End If
        Codec = Nothing
        xmlDocument1 = Nothing
    End Sub
    Private Sub FillSegmentsDropdown()
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' The order matters: credentials must be loaded and Segments_Datatable set before the text is
    ''' built, because SMS_Formation takes the last index from the row count.
    ''' chkFareInSMS_CheckedChanged reruns this whole sequence.
    ''' </summary>
    Private Sub SMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtGTID.Text = GTID
        get_server_datetime()
        Fill_Credentials()
        Dim dt_segments As DataTable = CType(Segments_Datatable, DataTable)
        SMS_Formation(dt_segments.Rows.Count - 1)
        Fill_Countries()

    End Sub

    ''' <summary>
    ''' Validates the country code and the recipient, builds the full number, sends through
    ''' SaveMessage, then refreshes the quota. The validation calls ErrorProvider or return early,
    ''' so nothing is sent without both values.
    ''' </summary>
    Private Sub btnSendSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendSMS.Click
        If txtCountryCode.Text.Trim = "" Then
            MessageBox.Show("Kindly enter country code.", ApplicationName, MessageBoxButtons.OK)
            Return
        End If

        If txtSMSTo.Text.Trim = "" Then
            ErrorProvider1.SetError(txtSMSTo, "Kindly enter Mobile phone no.")
            Return
        End If
        txtSMSTo_Validating(Nothing, Nothing)

        Dim objws As New SMS_webservice.Service
        objws.Url = My.Settings.Boomerang_SMS_webservice_Service
        Dim strRetValue As String = ""
        Dim CallBackTime As DateTime = DateTime.Now
        Dim mobNo As String
        Dim callOut As Boolean
        ' A leading trunk zero is dropped before the country code is prefixed. For example, code
        ' "+92" and "03001234567" give "+923001234567". Spaces are removed when the number is
        ' passed to SaveMessage.
        If txtSMSTo.Text.Substring(0, 1) = "0" Then
            mobNo = txtCountryCode.Text.Trim & txtSMSTo.Text.Substring(1)
        Else
            mobNo = txtCountryCode.Text.Trim & txtSMSTo.Text
        End If
        callOut = True
        Try

            If CheckError() Then
                ' callOut stays True for an immediate send. With a reminder, callOut becomes False
                ' and CallBackTime comes from the pickers instead of now.
                If chkAddReminder.Checked Then
                    callOut = False
                    CallBackTime = getReminderPeriod()
                End If
                ' The message body is the header text, the composed itinerary and the personal
                ' message, joined by single spaces. Here the user ID is sent trimmed and
                ' lowercased.
                strRetValue = objws.SaveMessage(Me.txtUserID.Text.Trim.ToLower, Me.txtPassword.Text.Trim, mobNo.Replace(" ", ""), txtHadderMsg.Text.Trim & " " & Me.txtSMSText.Text & " " & txtPersonalMsg.Text.Trim, "BOOM", callOut, CallBackTime)
                MsgBox(strRetValue)
                ShowQuota(objws.getQuota(Me.txtUserID.Text.Trim.ToLower, Me.txtPassword.Text.Trim))
            End If

        Catch ex As SoapException
            MsgBox(ex.Message)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtUserID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtUserID.Validating
        If txtUserID.Text.Trim <> "" Then
            ErrorProvider1.Clear()
        End If
    End Sub

    Private Sub txtPassword_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPassword.Validating
        If txtPassword.Text.Trim <> "" Then
            ErrorProvider1.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Counts the non-empty entries in the comma-separated recipient list. For example, "0300,
    ''' ,0311" gives 2.
    ''' </summary>
    Private Sub txtSMSTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMSTo.LostFocus
        Dim smsCount As Integer = 0
        Dim arrayVal As String() = txtSMSTo.Text.Replace(" ", "").Split(","c)
        For index As Integer = 0 To arrayVal.Length - 1
            If arrayVal(index).Trim <> "" Then
                smsCount = smsCount + 1
            End If
        Next
        lblMsgCount.Text = smsCount
    End Sub

    Private Sub txtSMSTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSMSTo.Validating

    End Sub

    ''' <summary>
    ''' Lets only digits, backspace and commas be typed, so the recipient box holds numbers
    ''' separated by commas.
    ''' </summary>
    Private Sub txtSMSTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSMSTo.KeyPress
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) Then
            e.Handled = False
        ElseIf e.KeyChar = ControlChars.Back Then
            e.Handled = False
        ElseIf e.KeyChar = ","c Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPersonalMsg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPersonalMsg.KeyPress

    End Sub

    Private Sub txtPersonalMsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPersonalMsg.TextChanged

    End Sub

    ''' <summary>
    ''' The reminder date, time and label can be used only while the reminder box is checked.
    ''' btnSendSMS_Click reads the pickers only in that case.
    ''' </summary>
    Private Sub chkAddReminder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAddReminder.CheckedChanged
        If chkAddReminder.Checked Then
            dtReminderTime.Enabled = True
            dtReminderDate.Enabled = True

            lblAddReminder.Enabled = True
        Else
            dtReminderTime.Enabled = False
            dtReminderDate.Enabled = False

            lblAddReminder.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Asks the service to validate the credentials. A result of "1" means a bad user ID and "2" a
    ''' bad password. A result of "0", or one equal to GTID, unlocks sending and the reports, then
    ''' locks the credentials and the fare checkbox. Any other result means the credentials belong
    ''' to another GTID, so the controls are disabled again. The wait cursor is restored in Finally
    ''' on every path.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click

        Me.Cursor = Cursors.WaitCursor
        Dim objws As New SMS_webservice.Service
        objws.Url = My.Settings.Boomerang_SMS_webservice_Service

        Dim objectSMS As String
        Try
            If CheckError() Then
                objectSMS = objws.ValidateUser(Me.txtUserID.Text.Trim, Me.txtPassword.Text)
                If objectSMS = "1" Then
                    MessageBox.Show("UserID/MobileNo Invalid.", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign, False)
                    txtUserID.Focus()
                    Exit Sub
                ElseIf objectSMS = "2" Then
                    MessageBox.Show("Password Invalid.", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign, False)
                    txtPassword.Focus()
                    Exit Sub
                ElseIf objectSMS = "0" Or objectSMS = GTID Then
                    grpSMS.Enabled = True
                    grpReminder.Enabled = True
                    btnSendSMS.Enabled = True
                    btnRemindReport.Enabled = True
                    btnPromotion.Enabled = True
                    btnSMSReport.Enabled = True

                    FillSegmentsDropdown()
                    ' Selects the country by its DialingCode value. The SelectedIndexChanged
                    ' handler then copies that code into txtCountryCode.
                    ddlCountry.SelectedValue = "+92"
                    txtUserID.Enabled = False
                    txtPassword.Enabled = False
                    chkFareInSMS.Enabled = False
                    ShowQuota(objws.getQuota(Me.txtUserID.Text.Trim, Me.txtPassword.Text))
                Else
                    MessageBox.Show("Your SMS credentials are not associated with the GTID." & vbCrLf & "Please contact your Agency operator.", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign, False)
                    grpSMS.Enabled = False
                    grpReminder.Enabled = False
                    btnSendSMS.Enabled = False
                    btnRemindReport.Enabled = False
                    txtUserID.Enabled = True
                    txtPassword.Enabled = True
                End If
            End If

        Catch ex As SoapException
            MessageBox.Show(ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign, False)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRemindReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemindReport.Click
        Dim objFrmReminderReport As New ReminderReport
        objFrmReminderReport.UserID = txtUserID.Text
        objFrmReminderReport.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads the country list from an XML file in the application folder, named by the
    ''' CountriesFile setting. The list is shown sorted by Name, with DialingCode as each item's
    ''' value.
    ''' </summary>
    Private Sub Fill_Countries()
        loadCountriesFile()
        Dim countriesDs As New DataSet
        countriesDs.ReadXml(AppDomain.CurrentDomain.BaseDirectory & My.Settings.CountriesFile)
        countriesDs.Tables("Country").DefaultView.Sort = "Name"
        ddlCountry.DataSource = countriesDs.Tables("Country")
        ddlCountry.ValueMember = "DialingCode"
        ddlCountry.DisplayMember = "Name"
    End Sub

    Private Sub ddlCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlCountry.SelectedIndexChanged
        ' Skips an empty selection so that a missing SelectedValue is not copied into the code
        ' box.
        If Not ddlCountry.Text = "" Then
            txtCountryCode.Text = ddlCountry.SelectedValue.ToString()
        End If
    End Sub

    ''' <summary>
    ''' The credentials are set on the PromotionSMS default instance, which is also the form that
    ''' ShowDialog displays. This form closes when that dialog returns.
    ''' </summary>
    Private Sub btnPromotion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPromotion.Click
        Dim objPromoSMS As New PromotionSMS
        PromotionSMS.userID = txtUserID.Text.Trim
        PromotionSMS.password = txtPassword.Text.Trim
        PromotionSMS.ShowDialog()
        Me.Close()
    End Sub

    Private Sub btnSMSReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMSReport.Click
        Dim objSMSReport As New SMSUsageReport
        objSMSReport.UserID = txtUserID.Text
        objSMSReport.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds the message with or without the fare by rerunning the whole Load sequence. This
    ''' also reloads the server time, the credentials from the settings file and the country list.
    ''' </summary>
    Private Sub chkFareInSMS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFareInSMS.CheckedChanged
        SMS_Load(Nothing, Nothing)
    End Sub
#End Region

End Class
