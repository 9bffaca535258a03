' Turns the form's loaded XML documents (objXmlTicket, objXmlPNR, objXmlFares) into what the
' itinerary screen shows. Fixed-column ticket text lines are parsed into an HTML coupon table,
' with matching rows added to dtETicket and the fare-construction lines collected in
' Fare_Construction. Passenger, agency, payment, passport, meal, seat and service details are
' filled from the PNR by the selected passenger index. Fare totals come from the amounts in
' clbFares and the fee fields. These documents must be loaded before any of these methods runs.
' The two Refresh_Fields overloads reset controls and flags between loads.
#Region "Imports"
Imports Microsoft.Office.Interop
Imports Boomerang.Common
Imports System.Xml
Imports System.Diagnostics.Process
Imports System.Drawing.Printing
#End Region

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The airline code is taken from the text of the last "Txt" element, split on single spaces.
    ''' It is the second-to-last token, or the third-to-last when that token is empty. An empty
    ''' string is returned when no "Txt" element exists.
    ''' </summary>
    Private Function Return_Airline(Optional ByVal CodeOnly As Boolean = False) As String
        Dim input As String()

        If objXmlTicket.GetElementsByTagName("Txt").Count > 0 Then
            Dim objAirline As Object = CreateObject("LocalData.Airline")
            input = objXmlTicket.GetElementsByTagName("Txt").Item(objXmlTicket.GetElementsByTagName("Txt").Count - 1).InnerText.Split(" ")
            ' A doubled space before the final token leaves an empty token here. For example, "A
            ' XY  1" splits into "A", "XY", "", "1", so the code taken is "XY".
            If input(input.Length - 2) <> "" Then
                objAirline.Code = input(input.Length - 2)
            Else
                objAirline.Code = input(input.Length - 3)
            End If

            If CodeOnly Then
                Return objAirline.Code
            Else
                ' Name is read back from the same late-bound object after its Code has been set.
                Return objAirline.Name & " - " & objAirline.Code
            End If
        Else
            Return ""
        End If

    End Function

    Private Function getHTMLeticket() As String
        Dim msg_start_line As Integer = 0
        ' Reset here because the second loop below only appends to it.
        Fare_Construction = ""

        Dim ETableString As String = "<table cellpadding='1' cellspacing='1' style='font-family: Courier New; font-size: 9pt; font-weight:bold; border-style: solid; border-width: 1px;'>" & _
         "<tr>" & _
         "<td align='center' width='5%' ><u>CPN</u></td>"
        ' The USE column exists only when this box is checked. Each segment row adds its USE cell
        ' under the same test, so the 13 columns stay aligned.
        If chkCPN_Status.Checked Then
            ETableString = ETableString + "<td width='8%' ><u>USE</u></td>"
        End If
        ETableString = ETableString + "<td width='5%' ><u>CR</u></td>" & _
        "<td width='5%' ><u>FLT</u></td>" & _
        "<td align='center' width='5%' ><u>CLS</u></td>" & _
        "<td width='8%' ><u>DATE</u></td>" & _
        "<td width='8%' ><u>TIME</u></td>" & _
        "<td width='8%'><u>DEP</u></td>" & _
        "<td width='8%'><u>ARR</u></td>" & _
        "<td width='5%' ><u>ST</u></td>" & _
        "<td width='15%'><u>FARE BASIS</u></td>" & _
        "<td width='10%'><u>VLD FRM</u></td>" & _
        "<td width='10%'><u>VLD TO</u></td>" & _
        "</tr>"
        ETableString = ETableString & "<tr>"


        Dim dRow As DataRow
        Dim i As Integer

        ' From here on, any failing statement, such as a Substring past the end of a short line,
        ' is skipped and the next statement runs. A short line therefore yields a partial row
        ' rather than an exception.
        On Error Resume Next
        ' The segment lines start at TextMsg index 5.
        For i = 5 To objXmlTicket.GetElementsByTagName("TextMsg").Count - 1
            If objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText <> "" Then
                ' A line starting with "-" becomes one cell spanning all 13 columns, and the row
                ' is closed at once.
                If objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(0, 1).Trim = "-" Then
                    ETableString = ETableString + "<td colspan='13'>" + _
                        objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText + "</td></tr><tr>"
                Else
                    ' Only lines with text in columns 4 to 7 are segment lines. A line that is
                    ' blank there is treated as the validity continuation of the segment above,
                    ' read through the i + 1 lookahead below.
                    If objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(4, 4).Trim <> "" Then
                        ' The DataRow holds status, airline, flight, date, deptime, dep and arr.
                        ' Class, ST, fare basis and the validity dates go only into the HTML.
                        dRow = dtETicket.NewRow
                        ' The coupon number is at position 61 and is read only when the line is
                        ' longer than 61.
                        If objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Length > 61 Then
                            ETableString = ETableString + "<td align='center'>" + _
                                        objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(61, 1) + "</td>"
                        Else
                            ETableString = ETableString + "<td></td>"
                        End If
                        If (Me.chkCPN_Status.Checked = True) Then
                            ' The 4-character status at offset 3 is shown only if it matches one
                            ' of the checked entries in clbCPNStatus. Otherwise the cell and the
                            ' status field are left empty.
                            If (Me.clbCPNStatus.CheckedItems.IndexOf(objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(3, 4)) >= 0) Then
                                ETableString = ETableString + "<td>" + _
                                            objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(3, 4) + "</td>"
                                dRow("status") = objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(3, 4)
                            Else
                                ETableString = ETableString + "<td></td>"
                                dRow("status") = ""
                            End If
                        End If
                        ETableString = ETableString & "<td>" + _
                                    objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(8, 2) + "</td>"
                        dRow("airline") = objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(8, 2)

                        ETableString = ETableString & "<td>" + _
                                    objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(11, 4) + "</td>"
                        dRow("flight") = objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(11, 4)
                        ' The one-character class at offset 17 is printed only when chkClassCode
                        ' is checked. The cell is still emitted, so the columns stay aligned.
                        ETableString = ETableString & "<td align='center'>" & _
                                    IIf(Me.chkClassCode.Checked, objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(17, 1), "") & "</td>"

                        ETableString = ETableString & "<td>" + _
                                        objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(20, 5) + "</td>"
                        dRow("date") = objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(20, 5)

                        ' The time at offset 34 is added before departure and arrival to follow
                        ' the header order DATE, TIME, DEP, ARR, although it sits after them in
                        ' the source line.
                        ETableString = ETableString & "<td>" + _
                                        objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(34, 4) + "</td>"
                        dRow("deptime") = objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(34, 4)

                        ETableString = ETableString & "<td>" + _
                                            objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(26, 3) + "</td>"
                        dRow("dep") = objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(26, 3)

                        ETableString = ETableString & "<td>" + _
                                            objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(29, 3) + "</td>"
                        dRow("arr") = objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(29, 3)
                        ETableString = ETableString & "<td>" + _
                                    objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(39, 2) + "</td>"

                        ' The fare basis is 7 characters on lines of 50 characters or fewer, and 8
                        ' characters on longer lines. A 50-character line gives characters 42 to
                        ' 48; a 51-character line gives 42 to 49.
                        If objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Length <= 50 Then
                            ETableString = ETableString & "<td>" + _
                                        objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(42, 7) + "</td>"
                        Else
                            ETableString = ETableString & "<td>" + _
                                                            objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText.Substring(42, 8) + "</td>"
                        End If

                        ' Looks ahead to the next line for the validity dates. When that line is
                        ' blank, no validity cells are added for this segment.
                        If objXmlTicket.GetElementsByTagName("TextMsg").Item(i + 1).InnerText.Trim <> "" Then
                            If objXmlTicket.GetElementsByTagName("TextMsg").Item(i + 1).InnerText.Substring(4, 4).Trim = "" Then


                                ' The not-valid-before date sits at offset 42 and the "NVB" prefix
                                ' is removed. The not-valid-after date at offset 51 is read only
                                ' on lines longer than 50 characters.
                                ETableString = ETableString & "<td>" + _
                                                objXmlTicket.GetElementsByTagName("TextMsg").Item(i + 1).InnerText.Substring(42, 8).Replace("NVB", "") + "</td>"

                                If objXmlTicket.GetElementsByTagName("TextMsg").Item(i + 1).InnerText.Length > 50 Then
                                    ETableString = ETableString & "<td>" + _
                                                                objXmlTicket.GetElementsByTagName("TextMsg").Item(i + 1).InnerText.Substring(51, 8).Replace("NVA", "") + "</td></tr><tr>"
                                Else
                                    ETableString = ETableString & "<td></td></tr><tr>"
                                End If
                            Else
                                ' When the next line is another segment, two empty cells fill VLD
                                ' FRM and VLD TO.
                                ETableString = ETableString & "<td></td>"
                                ETableString = ETableString & "<td></td></tr><tr>"
                            End If
                        End If
                        dtETicket.Rows.Add(dRow)
                    End If
                End If
            Else
                ' The first empty line ends the segment list. Fare construction is taken to begin
                ' three lines later. If no empty line appears, msg_start_line stays 0 and the
                ' second loop starts at the first TextMsg.
                msg_start_line = i + 3
                Exit For
            End If
        Next
        ETableString = ETableString & "</tr></table>"
        ' The last TextMsg (index Count - 1) is never included. Lines containing "EQUIV" are
        ' dropped, and the rest are joined with "<br>" for HTML display.
        For i = msg_start_line To objXmlTicket.GetElementsByTagName("TextMsg").Count - 2
            If InStr(objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText, "EQUIV") <= 0 Then
                Fare_Construction = Fare_Construction + objXmlTicket.GetElementsByTagName("TextMsg").Item(i).InnerText + "<br>"
            End If
        Next

        Return ETableString.Replace("F/B", "FareBasis")

    End Function

    Private Sub Fill_Basic_Itinerary_Information()
        ' Every lookup below may fail on a missing node. With this setting, that label simply
        ' keeps its previous text and the method goes on.
        On Error Resume Next
        Dim Year, Month, Day As String
        Dim _date As Date

        lblPassenger.Text = Me.ddlPsgrName.SelectedItem.ToString.Trim

        ' CurDtStamp is read as four digits of year, two of month and two of day. The strings are
        ' converted implicitly by the Date constructor.
        Year = objXmlPNR.GetElementsByTagName("CurDtStamp").Item(0).InnerText.Substring(0, 4)
        Month = objXmlPNR.GetElementsByTagName("CurDtStamp").Item(0).InnerText.Substring(4, 2)
        Day = objXmlPNR.GetElementsByTagName("CurDtStamp").Item(0).InnerText.Substring(6, 2)
        _date = New Date(Year, Month, Day)
        lblDate.Text = _date.ToShortDateString

        ' Or does not short-circuit, so loadUserSettings always runs. The PNR's owning agency name
        ' is preferred, and the user-settings Name is used only when that name is empty.
        If loadUserSettings() = True Or objXmlPNR.GetElementsByTagName("OwningAgncyName").Item(0).InnerText <> "" Then

            If objXmlPNR.GetElementsByTagName("OwningAgncyName").Item(0).InnerText = "" Then
                lblIssuingAgent.Text = oXmlUserSettings.GetElementsByTagName("Name").Item(0).InnerText
            Else
                lblIssuingAgent.Text = objXmlPNR.GetElementsByTagName("OwningAgncyName").Item(0).InnerText
            End If
        End If

        lblIATA.Text = objXmlPNR.GetElementsByTagName("CreatingAgncyIATANum").Item(0).InnerText

        If chkTicketNo.Checked = True Then
            lblTicketNo.Text = ddlTicketNo.SelectedItem.ToString
        Else
            lblTicketNo.Text = "N/A"
        End If
        lblGalileoPNR.Text = lblPNR.Text

        ' The combo's selected index is used directly as the passenger's AbsNameNum. If the node
        ' exists but the numeric recheck fails, the label keeps its old text.
        If Not IsNothing(objXmlPNR.SelectSingleNode("//FreqCustInfo[AbsNameNum=" & ddlPsgrName.SelectedIndex & "]")) Then
            If CDbl(objXmlPNR.SelectSingleNode("//FreqCustInfo[AbsNameNum=" & ddlPsgrName.SelectedIndex & "]")("AbsNameNum").InnerText) = ddlPsgrName.SelectedIndex Then
                lblFreqFlyerNo.Text = objXmlPNR.SelectSingleNode("//FreqCustInfo[AbsNameNum=" & ddlPsgrName.SelectedIndex & "]")("FreqCustNum").InnerText
            End If
        Else
            lblFreqFlyerNo.Text = ""
        End If

        ' Form of payment is everything after "FOP:" in the third TextMsg. If the marker is
        ' absent, IndexOf returns -1 and Substring fails, so the label is left unchanged.
        lblFormofPmt.Text = objXmlTicket.GetElementsByTagName("TextMsg").Item(2).InnerText.Substring(objXmlTicket.GetElementsByTagName("TextMsg").Item(2).InnerText.IndexOf("FOP:")).Replace("FOP:", "")

        lblTourCode.Text = objXmlFares.GetElementsByTagName("TourCode").Item(0).InnerText
        lblFOID.Text = ""

    End Sub

    ''' <summary>
    ''' ExchangeRate scales only the amounts parsed from clbFares items, each read from its fourth
    ''' character onward. Basic fare, service fee and insurance are used as they stand.
    ''' </summary>
    Private Sub CalculateTotalFare(ByVal ExchangeRate As Double)
        Dim dblFareTotal As Double = 0
        Dim CustomerFee As Double = 0
        Dim TotalTaxes As Double = 0
        Dim i, i1 As Integer

        ' Index 0 counts as no passenger, matching the use of the selected index as the passenger
        ' number elsewhere.
        If ddlPsgrName.SelectedIndex <= 0 Then
            Throw New Exception("No passenger is selected.")
        End If
        ' The prompt does not stop the calculation. The total is still computed with a zero
        ' service fee.
        If txtPSFAmt.Value = 0 And chkPSF.Checked Then
            MsgBox("Enter Service Fee first.", MsgBoxStyle.Information)
            txtPSFAmt.Focus()
        End If

        If txtInsurance.Value <> 0 Then
            CustomerFee = CDbl(txtInsurance.Value)
        End If

        If clbFares.Items.Count > 0 Then
            ' Only checked items feed the service-fee base.
            For i1 = 0 To clbFares.CheckedItems.Count - 1
                If IsNumeric(clbFares.CheckedItems(i1).ToString.Substring(3)) Then
                    dblFareTotal += CDbl(clbFares.CheckedItems(i1).ToString.Substring(3)) * ExchangeRate
                End If
            Next
            If txtPSF.Text <> "" Then
                ' txtPSF is a percentage of (checked amounts + basic fare), rounded to a whole
                ' number with .NET's default banker's rounding. For example, 5 % of (40 + 960)
                ' gives 50.
                txtPSFAmt.Value = Math.Round(CDbl(txtPSF.Text) / 100 * (dblFareTotal + CDbl(txtBasicFare.Text)))
            End If

            ' Every item, checked or not, is added into TotalTaxes. So the total includes all
            ' listed amounts, while the service fee is based on the checked ones only.
            For i = 0 To clbFares.Items.Count - 1
                If IsNumeric(clbFares.Items(i).ToString.Substring(3)) Then
                    TotalTaxes = TotalTaxes + CDbl(clbFares.Items(i).ToString.Substring(3)) * ExchangeRate
                End If
            Next
            txtBasicFare.Text = IIf(txtBasicFare.Text = "", 0, txtBasicFare.Text)
            txtTotalFare.Text = CDbl(txtPSFAmt.Text) + CDbl(txtBasicFare.Text) + TotalTaxes + CustomerFee
        Else
            ' With no items in clbFares, taxes stay 0, so the total is fee + basic fare +
            ' insurance.
            txtTotalFare.Text = CDbl(txtPSFAmt.Text) + CDbl(txtBasicFare.Text) + TotalTaxes + CustomerFee
        End If

    End Sub
    ''' <summary>
    ''' Scales each non-empty or positive amount field in place. Calling it twice applies the rate
    ''' twice.
    ''' </summary>
    Private Sub Multiply_by_ExchangeRate(ByVal ExchangeRate As Double)

        If txtBasicFare.Text <> "" Then txtBasicFare.Text = CDbl(txtBasicFare.Text) * ExchangeRate
        If txtTotalTaxes.Text <> "" Then txtTotalTaxes.Text = CDbl(txtTotalTaxes.Text) * ExchangeRate
        If txtInsurance.Value > 0 Then txtInsurance.Value = txtInsurance.Value * ExchangeRate
        If txtPSFAmt.Value > 0 Then txtPSFAmt.Value = txtPSFAmt.Value * ExchangeRate
        If txtTotalFare.Text <> "" Then txtTotalFare.Text = CDbl(txtTotalFare.Text) * ExchangeRate

    End Sub

    Private Sub getPassportDetails()
        ' Starts empty, so a passenger without a matching DOCS entry leaves the three passport
        ' fields unchanged.
        PassportDetails = New List(Of String)

        For Each oNode As XmlNode In objXmlPNR.GetElementsByTagName("NonProgramaticSSR")
            If oNode.InnerText <> "" Then
                If oNode.SelectSingleNode("SSRCode").InnerText.ToLower = "docs" Then
                    ' Matches the passenger name with spaces turned into "/" inside the SSR text.
                    ' Only the first matching "docs" entry (case-insensitive) is used.
                    If InStr(oNode.SelectSingleNode("SSRText").InnerText, _
                             Replace(ddlPsgrName.SelectedItem.ToString, " ", "/")) > 0 Then
                        PassportDetails = New List(Of String)(oNode.SelectSingleNode("SSRText").InnerText.Split("/"))
                        Exit For
                    End If
                End If
            End If
        Next

        If PassportDetails.Count > 0 Then
            ' Fields 1, 2 and 6 of the slash-split text are taken, so a matching entry needs at
            ' least seven fields.
            Passport_No = PassportDetails(2)
            Passport_Expiry = PassportDetails(6)
            Nationality = PassportDetails(1)
        End If

    End Sub

    Private Function getMealsInformation(ByVal segNum As String) As String
        Dim retVal As String
        Dim oLocalDat = CreateObject("LocalData.LocalData")

        retVal = ""

        For i As Integer = 0 To objXmlPNR.GetElementsByTagName("ProgramaticSSR").Count - 1
            ' A meal SSR is any code whose third and fourth characters are "ML". It must also
            ' belong to the selected passenger index and the given segment. The first match is
            ' returned as two table cells, otherwise an empty string.
            If objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).Item("SSRCode").InnerText.Substring(2, 2) = "ML" Then
                If CDbl(objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i)("AppliesToAry").Item("AppliesTo").Item("AbsNameNum").InnerText) = ddlPsgrName.SelectedIndex Then
                    If objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).Item("SegNum").InnerText = segNum Then
                        retVal = "<td>Meal:</td><td>" & _
                                oLocalDat.DecodeSSRType(objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).Item("SSRCode").InnerText) & "</td>"
                        Exit For
                    End If
                End If
            End If
        Next

        Return retVal

    End Function

    Private Function getSeatsInformation(ByVal segnum As String, ByVal PaxNo As Integer) As String
        Dim retVal As String
        Dim oLocalDat = CreateObject("LocalData.LocalData")
        Dim NumPsgr As Integer
        Dim Locn As String = ""
        Dim i As Integer
        Dim j As Integer

        Try
            retVal = ""
            If objXmlPNR.GetElementsByTagName("SeatSeg").Count > 0 Then
                For i = 0 To objXmlPNR.GetElementsByTagName("SeatSeg").Count - 1

                    If objXmlPNR.GetElementsByTagName("SeatSeg").Item(i)("FltSegNum").InnerText = segnum Then

                        NumPsgr = CInt(objXmlPNR.GetElementsByTagName("SeatSeg").Item(i)("NumPsgrs").InnerText)
                        ' Seat assignments are read as blocks of NumPsgrs entries, one block per
                        ' SeatSeg and in the same order. Segment index 2 with 3 passengers checks
                        ' assignments 6 to 8.
                        For j = i * NumPsgr To (i * NumPsgr + NumPsgr) - 1
                            If CDbl(objXmlPNR.GetElementsByTagName("SeatAssignment").Item(j)("AbsNameNum").InnerText) = PaxNo Then
                                Locn = objXmlPNR.GetElementsByTagName("SeatAssignment").Item(j)("Locn").InnerText
                                ' One leading zero is dropped, so "07A" becomes "7A". A non-digit
                                ' first character makes CDbl throw, and the Catch below returns
                                ' the empty string.
                                Locn = IIf(CDbl(Locn.Substring(0, 1)) = 0, Locn.Substring(1), Locn)
                                Return "<td>Seat No:</td><td>" + Locn + "</td>"
                            End If
                        Next
                    End If
                Next

            End If
            Return retVal
        Catch ex As Exception
            Return retVal

        End Try

    End Function

    Private Function getInFlightServices(ByVal segNum As String) As String
        ' Each call sends the "*SVC" command again and parses the returned LINE elements.
        Dim retXML As XmlDocument = Common.Send_FP_Command("*SVC")
        Dim retVal As String = ""
        Dim i As Integer
        Dim strTokens() As String

        For i = 0 To retXML.GetElementsByTagName("LINE").Count - 1
            strTokens = retXML.GetElementsByTagName("LINE").Item(i).InnerText.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)

            If strTokens.Length > 0 Then
                ' The first line whose first token equals segNum supplies its second-to-last
                ' token. The following line, split on spaces and "/", supplies its last token, and
                ' the two are joined with ", ". An unmatched segment returns "".
                If strTokens(0) = segNum Then
                    retVal = strTokens(strTokens.Length - 2)
                    strTokens = retXML.GetElementsByTagName("LINE").Item(i + 1).InnerText.Split(New String() {" ", "/"}, StringSplitOptions.RemoveEmptyEntries)
                    If strTokens.Length > 0 Then
                        retVal = retVal + ", " + strTokens(strTokens.Length - 1)
                    End If
                    Exit For
                End If
            End If
        Next

        Return retVal

    End Function

    Private Sub setToolTips(ByVal flag As Boolean)
        ' Static keeps one ToolTip for the form across calls, so later calls replace the texts
        ' instead of creating new tooltip objects.
        Static oToolTip As New ToolTip

        oToolTip.AutoPopDelay = 5000
        oToolTip.InitialDelay = 0
        oToolTip.ReshowDelay = 500
        oToolTip.ShowAlways = True

        If flag Then
            ' A true flag labels the checkbox as the action that removes the service fee, and
            ' false as the one that adds it.
            oToolTip.SetToolTip(chkPSF, "Exclude PSF")
        Else
            oToolTip.SetToolTip(chkPSF, "Include PSF")
        End If

        oToolTip.SetToolTip(chkInsurance, "Display Insurance Amount.")
        oToolTip.SetToolTip(chkTicketNo, "Display Itinerary without ticket.")

    End Sub

    ''' <summary>
    ''' Full reset before a new PNR load. It clears passengers, tickets and fares, drops cached
    ''' flags in Common, and recreates xmlHTE.
    ''' </summary>
    Private Sub Refresh_Fields()

        Me.chkInsurance.Checked = False
        Me.ddlPsgrName.Items.Clear()
        Me.ddlTicketNo.Items.Clear()
        Me.lblFreqFlyerNo.Text = ""
        Me.clbFares.Items.Clear()
        Me.txtBasicFare.Text = ""
        Me.txtPSF.Text = ""
        txtPSFAmt.Value = 0
        Me.txtTotalFare.Text = ""
        Me.lblPNR.Text = ""
        Me.Passport_No = ""
        Me.Passport_Expiry = ""
        Me.flgIsITINInfo = False
        Common.flgUserSettings = False
        Common.flgAirClass = False
        Me.chkTicketNo.Checked = True
        Me.rblGroup.Enabled = False
        xmlHTE = New XmlDocument
        Dim i As Int16
        ' All coupon statuses start checked, so getHTMLeticket shows every status until the user
        ' unchecks some.
        For i = 0 To Me.clbCPNStatus.Items.Count - 1
            Me.clbCPNStatus.SetItemChecked(i, True)
        Next

    End Sub

    ''' <summary>
    ''' Lighter reset of the amounts only. The passenger and ticket lists are kept, the browser
    ''' returns to the start page, and the toolbar buttons are disabled.
    ''' </summary>
    Private Sub Refresh_Fields(ByVal TextFields_Only As Boolean)

        txtBasicFare.Text = ""
        txtTotalTaxes.Text = ""
        txtPSF.Text = ""
        txtPSFAmt.Value = 0.0
        txtInsurance.Value = 0
        txtTotalFare.Text = ""
        clbFares.Items.Clear()
        Refresh_Currency_Fields()
        WebBrowser1.DocumentText = getForm_LoadHTML()
        EnableDisableToolbarButtons(False)
        flgPassenger = False
        startIndex = 0

    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'Check Update Button for Flashing utility
        Dim shownImage As Image = btnUpdate.Image

        ' Tag alternates the gray and colored images on each tick to make the button flash. On the
        ' first tick Tag is Nothing, which compares as False, so the colored image is shown first.
        If Timer1.Tag = True Then
            ' Loading the bytes through a MemoryStream avoids the file lock that Image.FromFile
            ' keeps on the file.
            btnUpdate.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(System.AppDomain.CurrentDomain.BaseDirectory & "\" & "Images\NewUpdate-32x32-gray.png")))
            Timer1.Tag = False
        Else
            btnUpdate.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(System.AppDomain.CurrentDomain.BaseDirectory & "\" & "Images\NewUpdate-32x32.png")))
            Timer1.Tag = True
        End If
        ' The image being replaced is disposed only after the new one is assigned, so the button
        ' never holds a disposed image.
        If shownImage IsNot Nothing Then shownImage.Dispose()

    End Sub

End Class
