' Handles passenger and ticket selection, fills the fare fields either from stored-fare XML or
' from e-ticket text, reads baggage from paged fare displays, formats and filters numeric input,
' and on load reads the current PNR and starts background checks. Form1_Load fills objXmlPNR and
' objXmlFares. Choosing a passenger fills the ticket list. Choosing a ticket loads objXmlTicket
' and then takes the stored-fare path when objXmlFares has children, or the e-ticket path when it
' does not. Several members share form-level state: objXmlFareDetail, startIndex, flgPassenger,
' Basic_Fare and Total_Fare. Preview validates the inputs, builds the itinerary, logs one stats
' row and offers SMS.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml
Imports System.Threading
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports C1.Win.C1Input
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index 0 of ddlPsgrName is a placeholder, so a selection at 0 or below disables the toolbar
    ''' and ticket controls. A real selection index is used directly as the passenger's AbsNameNum
    ''' in the PNR XML.
    ''' </summary>
    Private Sub ddlPsgrName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlPsgrName.SelectedIndexChanged
        Refresh_Fields(True)
        ddlTicketNo.Items.Clear()
        If ddlPsgrName.SelectedIndex <= 0 Then
            EnableDisableToolbarButtons(False)
            ddlTicketNo.Enabled = False
            chkTicketNo.Enabled = False
        Else
            If chkTicketNo.Checked Then ddlTicketNo.Enabled = True
            chkTicketNo.Enabled = True
            ' For example, index 2 queries //LNameInfo[AbsNameNum=2][NameType='I'], and flgINFT is
            ' set only when such a node exists.
            If Not IsNothing(objXmlPNR.SelectSingleNode("//LNameInfo[AbsNameNum=" & ddlPsgrName.SelectedIndex & "][NameType='I']")) Then
                flgINFT = True
            Else
                flgINFT = False
            End If
            fillTickets(ddlPsgrName.SelectedIndex)
            getPassportDetails()
        End If
    End Sub
    Private Sub ddlTicketNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlTicketNo.SelectedIndexChanged
        If ddlTicketNo.SelectedIndex > 0 Then
            ' Any failure from here on is skipped. The steps below then run on an empty
            ' objXmlTicket when the ticket could not be loaded.
            On Error Resume Next
            objXmlTicket.RemoveAll()
            Dim objViewpoint As Object = CreateObject("Viewpoint.ViewpointSrv")
            Dim TicketXML As String
            ' The first 13 characters of the selected item are passed as the ticket number. Items
            ' shorter than 13 characters throw, and the error is skipped with no ticket loaded.
            TicketXML = objViewpoint.GetAdditionalDocProdInfo(2, ddlTicketNo.SelectedItem.ToString.Substring(0, 13))
            objXmlTicket.LoadXml(TicketXML)
            Refresh_Currency_Fields()
            set_Properties()
            ' Stored fares win whenever Form1_Load loaded any. The e-ticket text is used only when
            ' GetStoredFare answered "No fares" and objXmlFares stayed empty.
            If objXmlFares.HasChildNodes = True Then
                GetFares_From_FareFile()
            Else
                GetFares_From_ETicket()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the general PSF from user settings when its GeneralPSFFlag is "1", and otherwise the
    ''' airline's commission from the air-class file. It falls through to 0 when either settings
    ''' file fails to load. The result is a String, so the 0 becomes "0".
    ''' </summary>
    Private Function Return_PSF() As String
        If loadUserSettings() Then
            If oXmlUserSettings.GetElementsByTagName("Commission").Item(0).Attributes("GeneralPSFFlag").InnerText = "1" Then
                Return oXmlUserSettings.GetElementsByTagName("Commission").Item(0).InnerText
            Else
                If loadAirClassFile() Then Return Return_Commission_from_Airclass(Return_Airline(True), "")
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Fare amounts are held as digit strings with a separate decimal-position count, and the point
    ''' is inserted that many characters from the end. For example, BaseFareAmt "125000" with
    ''' BaseDecPos "2" gives 6-2=4, which becomes "1250.00".
    ''' </summary>
    Private Sub GetFares_From_FareFile()
        On Error Resume Next
        clbFares.Items.Clear()
        Refresh_Fields(True)
        Dim baseDecPos As String
        Dim Index As Integer = 0
        If chkTicketNo.Checked Then
            Index = getItemIndexForFareCalculation(ddlPsgrName.SelectedIndex, ddlTicketNo.Text.Substring(0, 13))
        Else
            Index = getItemIndexForFareCalculation(ddlPsgrName.SelectedIndex)
        End If

        ' -1 means no GenQuoteDetails entry matched the passenger, or the passenger and ticket.
        If Index = -1 Then
            MsgBox("No fares filed, or PNR revalidated." & vbNewLine & "File manual fares to see them in the application.", MsgBoxStyle.Information)
            Exit Sub
        End If
        baseDecPos = objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("BaseDecPos").InnerText

        Dim decPos As String = objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("TotDecPos").InnerText
        Dim amtlen As Integer = 0
        ' When the quote's base currency differs from CurrencyCode, the equivalent amount and its
        ' own decimal count are shown as the basic fare instead.
        If objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("BaseFareCurrency").InnerText <> CurrencyCode Then
            Dim equivDecPos As String = objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("EquivDecPos").InnerText
            amtlen = objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("EquivAmt").InnerText.Length - CInt(equivDecPos)
            txtBasicFare.Text = objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("EquivAmt").InnerText.Insert(amtlen, ".")
        Else
            amtlen = objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("BaseFareAmt").InnerText.Length - CInt(baseDecPos)
            txtBasicFare.Text = objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("BaseFareAmt").InnerText.Insert(amtlen, ".")
        End If
        ' Setting txtPSF raises txtPSF_TextChanged, which computes txtPSFAmt from txtBasicFare.
        ' That works because the basic fare was already set above.
        txtPSF.Text = Return_PSF()
        amtlen = objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("TotAmt").InnerText.Length - CInt(decPos)
        ' Assigning txtTotalFare raises txtBasicFare_TextChanged, which rewrites the number with
        ' separators and two decimals.
        txtTotalFare.Text = CDbl(objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("TotAmt").InnerText.Insert(amtlen, "."))

        ' Each TaxDataAry child becomes one checklist entry. With no children the list shows a
        ' placeholder and is disabled.
        If objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("TaxDataAry").ChildNodes.Count <> 0 Then
            For i As Integer = 0 To objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("TaxDataAry").ChildNodes.Count - 1
                If objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("TaxDataAry") Is Nothing Then
                    clbFares.Items.Add("No fares Exist!!!")
                    clbFares.Enabled = False
                    Exit For
                Else
                    clbFares.Enabled = True
                    clbFares.Items.Add(objXmlFares.GetElementsByTagName("GenQuoteDetails").Item(Index).Item("TaxDataAry").ChildNodes.Item(i).InnerText)
                End If

            Next
        Else
            clbFares.Items.Add("No fares Exist!!!")
            clbFares.Enabled = False
        End If
        ' Taxes are total minus basic, parsed back from the formatted text. For example, 1,400.00
        ' - 1,250.00 = 150, which is then shown as "150.00".
        txtTotalTaxes.Text = CDbl(txtTotalFare.Text) - CDbl(txtBasicFare.Text)
    End Sub

    ''' <summary>
    ''' Adds the placeholder first, so it stays unless a TOTAL line replaces the list. A FARE line
    ''' must come before the TOTAL line, because the total step subtracts the Basic_Fare stored by
    ''' the fare step.
    ''' </summary>
    Private Sub GetFares_From_ETicket()
        Me.clbFares.Items.Clear()
        Me.clbFares.Items.Add("No fares Exist!!!")

        On Error Resume Next
        If objXmlTicket.HasChildNodes = False Then
            MessageBox.Show("No ticket information loaded.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.txtPSF.Text = Return_PSF()
        'Start assigning Fare and Total values from ticketed file
        For i As Integer = 6 To objXmlTicket.SelectNodes("//Txt").Count - 1
            If Not String.IsNullOrEmpty(objXmlTicket.SelectNodes("//Txt").Item(i).InnerText) Then
                If CBool(InStr(objXmlTicket.SelectNodes("//Txt").Item(i).InnerText, "FARE")) Then
                    If CBool(InStr(objXmlTicket.SelectNodes("//Txt").Item(i).InnerText, CurrencyCode)) Then assign_Fare_n_Total_from_ETicket(objXmlTicket.SelectNodes("//Txt").Item(i).InnerText, Me.txtBasicFare)
                ElseIf CBool(InStr(objXmlTicket.SelectNodes("//Txt").Item(i).InnerText, "TOTAL")) Then
                    assign_Fare_n_Total_from_ETicket(objXmlTicket.SelectNodes("//Txt").Item(i).InnerText, Me.txtTotalFare)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sends "*ff", finds which stored fare belongs to the selected ticket or passenger, and
    ''' requests that fare with "*ff&lt;n&gt;". It then follows continuation pages with "MD" and
    ''' joins all pages under one Root element in objXmlFareDetail. The exceptions it handles are
    ''' shown in a message box rather than thrown.
    ''' </summary>
    Private Sub Create_BaggageObjects()
        Dim objXml As XmlDocument
        Dim FareCommand As String
        Dim Result As String = ""

        'Cnt for how many times stored fare has to be executed (in case there are more than 1 fare)
        Dim cnt As Integer = 0
        Dim objXmlFareData As XmlDocument
        Try
            objXmlFareData = New XmlDocument
            objXml = Send_FP_Command("*ff")
            For i As Integer = 0 To objXml.GetElementsByTagName("LINE").Count - 1
                ' cnt counts lines containing FQ or FB followed by a digit. The count happens
                ' before the exit test, so the matching line itself is included. If the match is
                ' on the second FQ line, cnt is 2 and "*ff2" is sent.
                If (System.Text.RegularExpressions.Regex.Match(objXml.GetElementsByTagName("LINE").Item(i).InnerText, "FQ[0-9]").Success _
                    Or System.Text.RegularExpressions.Regex.Match(objXml.GetElementsByTagName("LINE").Item(i).InnerText, "FB[0-9]").Success) Then
                    cnt += 1
                End If

                If chkTicketNo.Checked = True Then
                    If InStr(objXml.GetElementsByTagName("LINE").Item(i).InnerText, ddlTicketNo.SelectedItem.ToString) > 0 Then Exit For
                Else
                    ' The first two space-separated words are joined with "/", so "ABC DEF MR"
                    ' searches for "ABC/DEF". A one-word name throws, and the Catch reports it.
                    Dim names() As String = ddlPsgrName.SelectedItem.ToString.Split(" "c)
                    If InStr(objXml.GetElementsByTagName("LINE").Item(i).InnerText, names(0) & "/" & names(1)) > 0 Then Exit For
                End If
            Next

            If cnt > 0 Then
                FareCommand = "*ff" & cnt
                Result = Send_FP_Command(FareCommand, True)
                objXmlFareData.LoadXml(Result)
                '<?xml version="1.0"?>
                Result = Result.Replace("<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>", "<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>" & "<Root>")
            End If

            ' When cnt stayed 0, nothing was loaded and objXmlFareDetail keeps its previous
            ' content.
            If objXmlFareData.InnerText.Trim = "" Then Exit Sub

            If InStr(objXmlFareData.GetElementsByTagName("LINE").Item(objXmlFareData.GetElementsByTagName("LINE").Count - 1).InnerText, ")") > 0 Then
                Dim NextPage As String = ""
                ' Each page is loaded into objXmlFareData only so its last LINE can be tested.
                ' Paging stops at the first page whose last line has no ")", and every page's
                ' text, minus its declaration, is added to Result.
                While InStr(objXmlFareData.GetElementsByTagName("LINE").Item(objXmlFareData.GetElementsByTagName("LINE").Count - 1).InnerText, ")") > 0
                    FareCommand = "MD"
                    NextPage = Send_FP_Command(FareCommand, True)
                    Result &= NextPage.Replace("<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>", "")
                    objXmlFareData.LoadXml(NextPage)
                End While
            End If

            Result &= "</Root>"
            ' A page set that does not combine into well-formed XML raises XmlException here,
            ' which the first Catch shows.
            If Result <> "" Then objXmlFareDetail.LoadXml(Result)
        Catch ex As XmlException
            MessageBox.Show(ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Scans LINE elements from the form-level startIndex. A line containing "P" plus the passenger
    ''' index sets flgPassenger and moves startIndex two lines past it. After that, a line
    ''' containing "S" plus the segment number is checked, with the next line, for a " B-" or " BG-"
    ''' baggage marker. startIndex and flgPassenger persist between calls and are not reset here.
    ''' </summary>
    Private Function GetBaggage(ByVal SegmentNo As Int16, ByVal XMLFare As XmlDocument) As String
        If XMLFare.ChildNodes.Count = 0 Then Return ""
        Dim Result As String = ""
        On Error Resume Next
        For i As Integer = startIndex To XMLFare.GetElementsByTagName("LINE").Count - 1
            If CBool(InStr(XMLFare.GetElementsByTagName("LINE").Item(i).InnerText, "P" & ddlPsgrName.SelectedIndex)) Then
                flgPassenger = True
                startIndex = i + 2
            End If

            ' The regex accepts " B-" or " BG-" with one allowed character on each side. The line
            ' after the segment line is tried when the segment line itself lacks the marker.
            If flgPassenger = True And CBool(InStr(XMLFare.GetElementsByTagName("LINE").Item(i).InnerText, "S" & SegmentNo)) Then
                Dim LineNumber As Int16 = 0
                Dim RegExpMatches As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.
                    Match(XMLFare.GetElementsByTagName("LINE").Item(i).InnerText, "[A-Za-z0-9 \t-] B(|G)-[A-Za-z0-9 \t-]")
                Dim RegExpMatches_NxtLn As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.
                    Match(XMLFare.GetElementsByTagName("LINE").Item(i + 1).InnerText, "[A-Za-z0-9 \t-] B(|G)-[A-Za-z0-9 \t-]")
                If RegExpMatches.Success Then
                    LineNumber = i
                ElseIf RegExpMatches_NxtLn.Success Then
                    LineNumber = i + 1
                End If
                If LineNumber > 0 Then
                    Dim FareLine As String = XMLFare.GetElementsByTagName("LINE").Item(LineNumber).InnerText
                    ' Six characters are taken starting just after the space before B, then the
                    ' first two are dropped and dashes are removed. For example, " BG-20K" gives
                    ' "BG-20K", then "-20K", then "20K". A line too short for this throws, the
                    ' error is skipped, and the loop goes on.
                    FareLine = FareLine.Substring(System.Text.RegularExpressions.Regex.Match(XMLFare.GetElementsByTagName("LINE").Item(LineNumber).InnerText, " B(|G)-").Index + 1, 6)
                    Return FareLine.Substring(2).Replace("-", "")
                End If
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Splits the text on whitespace. From the first token containing CurrencyCode onward, the
    ''' first numeric token is taken, so "FARE USD 120.00" gives 120.00. The target textbox is
    ''' identified by its Name.
    ''' </summary>
    Private Sub assign_Fare_n_Total_from_ETicket(ByVal fare_String As String, ByVal txt_tobe_Assigned As System.Windows.Forms.TextBox)
        Dim tmp() As String = fare_String.Split()
        Dim flag_AppCurr_Fare_Exists As Boolean = False
        For i As Integer = 0 To tmp.Length - 1
            If CBool(InStr(tmp(i), CurrencyCode)) Then flag_AppCurr_Fare_Exists = True
            If flag_AppCurr_Fare_Exists = True And IsNumeric(tmp(i)) Then
                If txt_tobe_Assigned.Name = "txtBasicFare" Then
                    Me.Basic_Fare = CDbl(tmp(i))
                ElseIf txt_tobe_Assigned.Name = "txtTotalFare" Then
                    Me.Total_Fare = CDbl(tmp(i))
                    ' Taxes become Total_Fare minus Basic_Fare. The tax list is replaced by one
                    ' "XT" entry, so total 150 with basic 120 gives "XT  30".
                    Me.txtTotalTaxes.Text = Me.Total_Fare - Me.Basic_Fare
                    Me.Total_Taxes = "XT  " & Me.Total_Fare - Me.Basic_Fare
                    Me.clbFares.Items.Clear()
                    Me.clbFares.Items.Insert(0, Me.Total_Taxes)
                End If
                ' The text is assigned after the fields above so the formatting handler sees the
                ' final value.
                txt_tobe_Assigned.Text = tmp(i)
                Exit For
            End If
        Next
    End Sub

#Region " Loading the Form"
    ''' <summary>
    ''' A passenger is always required. When chkTicketNo is checked, a ticket is also required, plus
    ''' a non-zero PSF amount when both chkFare and chkPSF are checked.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If ddlPsgrName.SelectedIndex <= 0 Then
            ErrorProvider1.SetError(ddlPsgrName, "Select Passenger first.")
            Exit Sub
        End If
        ErrorProvider1.Clear()
        If chkTicketNo.Checked Then
            If ddlTicketNo.SelectedIndex <= 0 OrElse ddlTicketNo.SelectedItem.ToString.Trim = "" Then
                ErrorProvider1.SetError(ddlTicketNo, "Select ticket first.")
                Exit Sub
            Else
                ErrorProvider1.Clear()
                If chkFare.Checked Then
                    If txtPSFAmt.Value = 0 And chkPSF.Checked Then
                        ErrorProvider1.SetError(txtPSFAmt, "Field should not be empty.")
                        Exit Sub
                    End If
                Else
                    ErrorProvider1.Clear()
                End If
            End If
        End If
        Dim tkt_No As String = ""
        ' The ticket number is logged whenever one is selected, even with chkTicketNo unchecked.
        ' Otherwise an empty string is logged.
        If ddlTicketNo.SelectedIndex > 0 AndAlso ddlTicketNo.SelectedItem.ToString.Trim <> "" Then
            tkt_No = ddlTicketNo.SelectedItem.ToString.Trim
        End If

        Try
            flgIsITINInfo = False
            EnableDisableToolbarButtons(True)
            If txtTotalFare.Text <> "" And chkFare.Checked Then
                ' An empty exchange rate counts as 1. The reciprocal is passed, so a rate of 4
                ' sends 0.25.
                CalculateTotalFare(1 / CDbl(IIf(txtExchangeRate.Text = "", 1, txtExchangeRate.Text)))
            End If
            createDT_ETicket()
            Fill_Basic_Itinerary_Information()
            Create_HTML_Itinerary()

            Dim UserPCC As String = getUserPCC()
            ' Uses a parameterized insert, and a Nothing GTID or PCC is stored as an empty string.
            ' The Using block disposes the connection. A failure here jumps to the Catch, so the
            ' SMS prompt is skipped.
            Using SqlConnection1 As SqlConnection = New SqlConnection(My.Settings.constr)
                SqlConnection1.Open()
                Dim SqlQuery As String = "INSERT into boomerangstats(gtdid,pcc,ticketno) VALUES(@gtdid,@pcc,@ticketno)"
                Dim SqlCommand1 As SqlCommand = New SqlCommand(SqlQuery, SqlConnection1)
                SqlCommand1.Parameters.AddWithValue("@gtdid", If(Business_Layer.GTID, ""))
                SqlCommand1.Parameters.AddWithValue("@pcc", If(UserPCC, ""))
                SqlCommand1.Parameters.AddWithValue("@ticketno", tkt_No)
                SqlCommand1.ExecuteNonQuery()
            End Using

            If MessageBox.Show("Do you want to send SMS?", _
                                "Boomerang", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                Load_SMS_form()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
#End Region

#Region "Loading Currencies for given decimal values"

    ''' <summary>
    ''' The PSF is a whole-number percentage of the basic fare, rounded half-to-even. CInt turns
    ''' "2.5" into 2. "5" on "1,250.00" gives 62.5, which rounds to 62.
    ''' </summary>
    Private Sub txtPSF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPSF.TextChanged
        Dim tmp As Double
        If txtPSF.Text.Trim = "" Or txtBasicFare.Text = "" Then
            Me.txtPSFAmt.Value = 0
        ElseIf IsNumeric(txtPSF.Text) Then
            tmp = txtBasicFare.Text
            Me.txtPSFAmt.Value = Math.Round((CInt(txtPSF.Text) / 100) * tmp)
        Else
            Me.txtPSFAmt.Value = 0
        End If
    End Sub

#Region "INPUT key press check"

    ''' <summary>
    ''' Shared by txtPSF and txtExchangeRate. Only digits, backspace and a single period pass, and
    ''' every other key is suppressed.
    ''' </summary>
    Private Sub txtPSF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPSF.KeyPress, txtExchangeRate.KeyPress
        '0-9 = 48-57
        '.==46
        '<Backspace> = 8

        Select Case e.KeyChar
            Case "0"c To "9"c 'Numbers 0-9

                e.Handled = False

            Case "."c ' "."
                ' A period is refused when the box already contains one anywhere in its text.
                If InStr(1, CType(sender, System.Windows.Forms.TextBox).Text, ".", CompareMethod.Binary) > 0 Then  'Multiple periods
                    e.Handled = True
                End If

            Case ControlChars.Back
                e.Handled = False
            Case Else
                e.Handled = True
        End Select

    End Sub

#End Region

    ''' <summary>
    ''' When txtPSF was not already empty, clearing it raises txtPSF_TextChanged, which resets
    ''' txtPSFAmt.Value to 0.
    ''' </summary>
    Private Sub txtPSFAmt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPSFAmt.KeyPress
        txtPSF.Text = ""
    End Sub

    Private Sub txtBasicFare_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBasicFare.TextChanged, txtTotalFare.TextChanged, txtTotalTaxes.TextChanged
        Dim senderBox As TextBox = CType(sender, TextBox)
        ' A number is shown with two decimals and thousands separators, so 1234.6 shows as
        ' "1,234.60"; other text is left as typed. Setting Text raises this handler again. The
        ' second pass yields the same text, so it does not repeat further.
        If IsNumeric(senderBox.Text) Then senderBox.Text = Format(CDbl(senderBox.Text), "#,###.00")
    End Sub

#End Region

#Region "Check application version, and Update the Boomerang.ME if required by ADMIN"

    ''' <summary>
    ''' Makes sure the Temp folder exists, then starts the version check and the ad lookup on
    ''' background threads. IsBackground means neither thread keeps the process alive at exit.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not IO.Directory.Exists(Application.StartupPath & "\Temp") Then IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")

        Dim thread_Check_AppVer As Thread
        thread_Check_AppVer = New Thread(AddressOf Call_Check_AppVer)
        thread_Check_AppVer.IsBackground = True
        thread_Check_AppVer.Start()

        Dim thread_Get_AppAds As Thread
        thread_Get_AppAds = New Thread(AddressOf Get_App_Ad)
        thread_Get_AppAds.IsBackground = True
        thread_Get_AppAds.Start()
    End Sub

    Private Sub Call_Check_AppVer()
        Check_AppVer(Common.ApplicationID, Curr_Ver)
    End Sub

    ''' <summary>
    ''' Copies the location codes, then requests an ad for today. ToShortDateString followed by
    ''' CDate drops the time of day.
    ''' </summary>
    Private Sub Get_App_Ad()
        Country_Code = Business_Layer.Country_Code
        City_Code = Business_Layer.City_Code

        Get_Ad_for_Application(Common.ApplicationID, CDate(Date.Now.ToShortDateString), City_Code, Country_Code)
        display_ad_for_application()
    End Sub

    ''' <summary>
    ''' Closes the form when the GTID check fails. Otherwise it loads the current PNR and its stored
    ''' fares through the Viewpoint COM object, enables the group option for names starting with
    ''' "G/", and loads the passengers. Any exception closes the form with a message.
    ''' </summary>
    Public Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objViewpoint As Object = CreateObject("Viewpoint.ViewpointSrv")
        If Not Business_Layer.Check_GTID() Then
            MsgBox("Your GTID is not verified or you may need to sign-in again.")
            Me.Close()
            Exit Sub
        End If
        pcbAd_Banner.ImageLocation = Application.StartupPath & "\images\Fenvato.jpg"
        Refresh_Fields()
        Dim PNRXML As String
        Dim StoredfareXML As String
        Dim nCount As Integer

        Try
            If (objViewpoint.RetrieveCurrentPNR() = True) Then
                PNRXML = objViewpoint.GetPNR()
                objXmlPNR.LoadXml(PNRXML)
                ' Substring(0, 2) throws on a name shorter than two characters, which lands in the
                ' Catch and closes the form.
                If Not String.IsNullOrEmpty(objXmlPNR.GetElementsByTagName("PNRName").Item(0).InnerText.Substring(0, 2)) Then
                    If InStr(objXmlPNR.GetElementsByTagName("PNRName").Item(0).InnerText.Substring(0, 2), "G/") > 0 Then
                        Me.rblGroup.Enabled = True
                    End If
                End If
                lblPNR.Text = objXmlPNR.GetElementsByTagName("RecLoc").Item(0).InnerText
                StoredfareXML = objViewpoint.GetStoredFare()
                ' On "No fares", objXmlFares stays without children, and that routes ticket
                ' selection to the e-ticket path.
                If StoredfareXML.Trim = "No fares" Then
                Else : objXmlFares.LoadXml(StoredfareXML)
                End If
                nCount = objXmlPNR.GetElementsByTagName("LNameInfo").Count
                If nCount = 0 Then
                    MsgBox("No Active PNR exist!", vbInformation)
                    Me.ddlPsgrName.Items.Insert(0, "No Pessenger...")
                    Me.ddlPsgrName.SelectedIndex = 0
                    Exit Sub
                Else : Load_Passengers(nCount)
                End If
            End If
        Catch ex As Exception
            MsgBox("PNR information incomplete.")
            Me.Close()
        Finally
            ' Drops the COM reference whether loading succeeded or not.
            objViewpoint = Nothing
        End Try

    End Sub

#End Region

#Region " Check the Current Appliction Version Vs. Minimum App Version "

    ''' <summary>
    ''' Runs on the background thread. When the service returns data, a newer AppVersion stores its
    ''' URL in MainAppUrl. When it returns Nothing, the user-settings and air-class file versions
    ''' are checked instead. A non-empty MainAppUrl shows the update dialog.
    ''' </summary>
    Private Sub Check_AppVer(ByVal ApplicationID As String, ByVal Curr_Ver As String)
        Try
            Dim SMS_ws As New SMS_webservice.Service
            SMS_ws.Url = My.Settings.Boomerang_SMS_webservice_Service
            Dim ds As DataSet = SMS_ws.Check_Application_Version(ApplicationID)

            If Not ds Is Nothing Then
                ' Versions are compared part by part, so "1.10.0" is newer than "1.9.0".
                If New Version(ds.Tables(0).Rows(0)("AppVersion")) > New Version(Curr_Ver) Then
                    MainAppUrl = CStr(ds.Tables(0).Rows(0)("URL"))
                End If
            Else
                Check_FileVer(Common.ApplicationID, oXmlUserSettings.GetElementsByTagName("VERSION").Item(0).InnerText, UserSettingsFilePath)
                If loadAirClassFile() Then
                    Check_FileVer(Common.ApplicationID, oXmlAirClass.GetElementsByTagName("VERSION").Item(0).InnerText, My.Settings.AirClassFile)
                End If
            End If

            If MainAppUrl <> "" Then
                Dim frm_AutoUpdateMsg As New AutoUpdateMsg
                frm_AutoUpdateMsg.TopLevel = True
                frm_AutoUpdateMsg.ShowInTaskbar = True
                frm_AutoUpdateMsg.Focus()
                ' ShowDialog blocks this thread until the dialog closes, and only then is
                ' backgroundWorker1 started.
                frm_AutoUpdateMsg.ShowDialog() : Me.backgroundWorker1.RunWorkerAsync()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
