' Builds HTML table rows for a booking itinerary from the PNR XML in objXmlPNR, one segment per
' call, and builds a separate HTML fare breakdown from form controls and user settings. Air, ARNK,
' hotel and car builders each find their segment by its SegNum and append to the shared
' strItinerary string, so the order of calls sets the order of rows. Air segments also use
' dtETicket: when the e-ticket option is off each segment adds a row through Build_ETicketRow, and
' when it is on only segments matching an existing row are written and that row's status is
' updated. Hotel and car builders load their reference data files first and decode codes through
' those XML documents and a late-bound LocalData object.
Imports System.Xml
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub BuildAirSegment(ByVal SegIndex As Integer)
        Dim lAirline As String
        Dim lAirlineName As String
        Dim lAirlinePNR As String
        Dim lDepAirport As String
        Dim lArrAirport As String
        Dim lDepTime As String
        Dim lArrTime As String
        Dim lTravelClass As String
        Dim dr As DataRow
        Dim drETicket As DataRow
        Dim lFlightStatus As String
        Dim lFlightNo, lBaggage As String
        Dim otherInfo As String
        Dim objLocalData As Object
        ' Created late-bound, so DecodeAirline and the other decode calls are resolved only at run
        ' time.
        objLocalData = CreateObject("LocalData.LocalData")
        Dim strSegNum As String = CStr(SegIndex)
        Dim lAirSegment As System.Xml.XmlNode
        ' XPath compares the SegNum text as a number, so SegIndex 3 also matches "03"; if no
        ' SegNum matches, SelectSingleNode returns Nothing and reading ParentNode throws.
        lAirSegment = objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegIndex & "]").ParentNode
        lAirline = lAirSegment.Item("AirV").InnerText
        lFlightNo = lAirSegment.Item("FltNum").InnerText
        ' The display name joins the decoded airline with the flight number, e.g. decoded name
        ' plus " - FlightNo:" plus "123".
        lAirlineName = objLocalData.DecodeAirline(lAirline, True, True) & " - FlightNo:" & lFlightNo
        lDepAirport = lAirSegment("StartAirp").InnerText
        Dim lFromCity As String = objLocalData.DecodeCityOrAirport(lDepAirport, True)
        lAirlinePNR = getAirlinePNR(lAirSegment("AirV").InnerText)
        lArrAirport = lAirSegment("EndAirp").InnerText
        Dim lToCity As String = objLocalData.DecodeCityOrAirport(lArrAirport, True)
        lDepTime = lAirSegment("StartTm").InnerText
        lArrTime = lAirSegment("EndTm").InnerText
        ' TravelDate is a form field, so it is overwritten by each air segment and is the value
        ' later passed to Build_ETicketRow.
        TravelDate = getFormattedDate(lAirSegment.Item("Dt").InnerText)
        ' getTravelClass receives a zero-based index, so segment 1 is passed as 0.
        lTravelClass = getTravelClass(lAirSegment("BIC").InnerText, lAirSegment("AirV").InnerText, SegIndex - 1)
        ' For an infant booking the status is fixed and SegmentStatus keeps whatever value it held
        ' before.
        If Not flgINFT Then
            lFlightStatus = objLocalData.DecodeSegmentStatus(lAirSegment.Item("Status").InnerText)
            SegmentStatus = lFlightStatus
        Else
            lFlightStatus = "NS - No Seat"
        End If
        ' Times are padded to four digits, e.g. "930" becomes "0930" and "5" becomes "0005".
        If lDepTime.Length < 4 Then lDepTime = lDepTime.PadLeft(4, "0")
        If lArrTime.Length < 4 Then lArrTime = lArrTime.PadLeft(4, "0")
        ' Only the first row of the terminal and journey table is used; an empty table makes
        ' Rows(0) throw.
        dr = GetTerminalnJourney_Info(strSegNum).Rows(0)
        ' When no baggage is found for the segment, the user settings supply a default.
        lBaggage = GetBaggage(strSegNum, Me.objXmlFareDetail)
        If lBaggage = "" Then
            ' The Baggage element's text is the unit and the attribute of that name holds the
            ' amount, e.g. text "kgs" with kgs="20" gives "20kgs"; any other unit reads the pcs
            ' attribute, e.g. pcs="2" with text "pcs" gives "2pcs".
            If oXmlUserSettings.GetElementsByTagName("Baggage").Item(0).InnerText = "kgs" Then
                lBaggage = oXmlUserSettings.GetElementsByTagName("Baggage").Item(0).Attributes("kgs").InnerText & oXmlUserSettings.GetElementsByTagName("Baggage").Item(0).InnerText
            Else
                lBaggage = oXmlUserSettings.GetElementsByTagName("Baggage").Item(0).Attributes("pcs").InnerText & oXmlUserSettings.GetElementsByTagName("Baggage").Item(0).InnerText
            End If
        End If
        otherInfo = ""
        ' The extra fly-time, meals, aircraft, seats and in-flight rows are built only when at
        ' least one of FlyTime or AircraftInfo is non-empty.
        If (dr.Item("FlyTime").ToString = "" And dr.Item("AircraftInfo").ToString = "") Then
        Else
            ' Seat information is taken for the passenger currently selected in ddlPsgrName.
            otherInfo = "<tr><td>Fly Time:</td><td>" & dr.Item("FlyTime") & "</td>" & _
            getMealsInformation(strSegNum) & "</tr>" & _
            "<tr><td>Aircraft:</td><td>" & dr.Item("AircraftInfo") & "</td>" & _
            getSeatsInformation(strSegNum, ddlPsgrName.SelectedIndex) & "</tr>" & _
            "<tr><td>In-Flight Service:</td><td>" & getInFlightServices(strSegNum) & "</td><td></td></tr>"
        End If
        'If there is insert of eticket, then the respective info is collected and passed to datatable to build eticket insert
        If rblETicket.Checked Then
            ' Only the first dtETicket row with the same airline, departure and arrival is used;
            ' if none matches, this segment adds nothing to the itinerary.
            For Each drETicket In dtETicket.Rows
                ' Row items are Objects, so these equality tests are late-bound comparisons with
                ' the XML strings.
                If drETicket.Item("airline") = lAirSegment.Item("AirV").InnerText And drETicket.Item("dep") = lAirSegment.Item("StartAirp").InnerText And drETicket.Item("arr") = lAirSegment.Item("EndAirp").InnerText Then
                    Me.strItinerary = Me.strItinerary & _
                    "<tr><td colspan='2'><b>" & strSegNum & " - " & lAirlineName & "</td>" & _
                    "<td>A/L PNR:</td><td>" & IIf(lAirlinePNR = "", "Nil", lAirlinePNR) & "</b></td></tr>" & _
                    "<tr><td>Date:</td><td>" & TravelDate & "</td><td>Baggage:</td><td>" & lBaggage & "</td></tr>" & _
                    "<tr><td>Departs:</td><td>" & lFromCity & "</td><td>at " & lDepTime & "</td><td> from Terminal " & dr.Item("DepTerminalNo") & " - " & dr.Item("DepTerminal") & "</td></tr>" & _
                    "<tr><td>Arrives:</td><td>" & lToCity & "</td><td>at " & lArrTime & "</td><td> from Terminal " & dr.Item("ArrTerminalNo") & " - " & dr.Item("ArrTerminal") & "</td></tr>" & _
                    "<tr><td>Class:</td><td>" & lTravelClass & "</td><td>Status:</td><td>" & lFlightStatus & "</td></tr>" & _
                    "<tr><td colspan='4'><hr></td></tr>"
                    ' Writing the status back keeps the e-ticket table in step with the status
                    ' just shown.
                    drETicket.Item("status") = lFlightStatus
                    Exit For
                End If
            Next drETicket
        Else
            ' Without the e-ticket option the otherInfo rows are included, which the e-ticket
            ' branch leaves out.
            Me.strItinerary = Me.strItinerary & _
            "<tr><td colspan='2'><b>" & strSegNum & " - " & lAirlineName & "</td>" & _
            "<td>A/L PNR:</td><td>" & IIf(lAirlinePNR = "", "Nil", lAirlinePNR) & "</b></td></tr>" & _
            "<tr><td>Date:</td><td>" & TravelDate & "</td><td>Baggage:</td><td>" & lBaggage & "</td></tr>" & _
            "<tr><td>Departs:</td><td>" & lFromCity & "</td><td>at " & lDepTime & "</td><td> from Terminal " & dr.Item("DepTerminalNo") & " - " & dr.Item("DepTerminal") & "</td></tr>" & _
            "<tr><td>Arrives:</td><td>" & lToCity & "</td><td>at " & lArrTime & "</td><td> from Terminal " & dr.Item("ArrTerminalNo") & " - " & dr.Item("ArrTerminal") & "</td></tr>" & _
            "<tr><td>Class:</td><td>" & lTravelClass & "</td><td>Status:</td><td>" & lFlightStatus & "</td></tr>" & _
            otherInfo & _
            "<tr><td colspan='4'><hr></td></tr>"

            Build_ETicketRow(lAirline, TravelDate, lDepAirport, lArrAirport, lDepTime, lArrTime, lFlightNo, lFlightStatus)
        End If

    End Sub

    ''' <summary>
    ''' An ARNK segment has no data of its own, so a single full-width row with its number and a
    ''' rule is written.
    ''' </summary>
    Private Sub BuildARNKSegment(ByVal SegIndex As Integer)
        Me.strItinerary = Me.strItinerary & _
        "<tr><td colspan=4><b>" & SegIndex & " - Arrival not known</b><hr></td></tr>"
    End Sub

    Private Sub BuildHotelSegment(ByVal SegIndex As Integer)
        'changes start middle ware
        If Not LoadHotelsDataFile() Then
            ' On failure the message is shown and no hotel row is appended.
            MessageBox.Show("Could not load Hotels data file", ApplicationName, MessageBoxButtons.OK)
            Exit Sub
        End If
        ' From here any failing statement is skipped, so a missing node leaves its variable
        ' Nothing, which concatenates as an empty string, and the row is still appended.
        On Error Resume Next
        Dim objLocalData As Object
        objLocalData = CreateObject("LocalData.LocalData")
        Dim lHotelChain, lHotelName As String
        Dim lFromDate, lToDate As String
        Dim lNoOfNights, lNoOfPersons, lNoOfRooms As String
        Dim lLocation As String
        Dim lRate, lRateCurr As String
        Dim lConfNo As String
        Dim RateDecPos As Integer
        Dim lTotalFare As String
        Dim SegNum, lStatus As String
        Dim RateAmtLen, TotalFareLen As Integer
        Dim lRateCode As String
        Dim lSegment As System.Xml.XmlNode
        lSegment = objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegIndex & "]").ParentNode
        SegNum = lSegment.Item("SegNum").InnerText
        lHotelChain = lSegment.Item("HtlV").InnerText
        ' The chain code is looked up in the hotels data for the chain name, which is joined with
        ' the property name.
        lHotelName = oXmlHotelsData.SelectSingleNode("//hotels[Code='" & lHotelChain & "']/Name").InnerText & " - " & lSegment.Item("PropName").InnerText
        lFromDate = getFormattedDate(lSegment.Item("StartDt").InnerText)
        lToDate = getFormattedDate(lSegment.Item("EndDt").InnerText)
        lNoOfNights = lSegment.Item("NumNights").InnerText
        lNoOfPersons = lSegment.Item("NumPersons").InnerText
        lNoOfRooms = lSegment.Item("NumRooms").InnerText
        lLocation = lSegment.Item("Pt").InnerText
        lRateCode = lSegment.Item("RateCode").InnerText
        lConfNo = lSegment.Item("ConfNum").InnerText
        ' The decimal position text is converted implicitly to Integer.
        RateDecPos = lSegment.Item("RateDecPos").InnerText
        'Added for charges to be taken from sell Message
        lRateCurr = lSegment.Item("Currency").InnerText
        RateAmtLen = lSegment.Item("RateAmt").InnerText.Length
        ' The point is inserted RateDecPos characters from the right, e.g. "12500" with 2 gives
        ' "125.00", shown as "USD125.00" when the currency is USD; with 0 the result is "12500.".
        lRate = lRateCurr & lSegment.Item("RateAmt").InnerText.Insert(RateAmtLen - RateDecPos, ".")
        ' The Fld with ID TR is read from the node after the hotel segment, its optional fields.
        ' The hotel's RateDecPos places its decimal point.
        TotalFareLen = lSegment.NextSibling.SelectSingleNode("Fld[ID='TR']/Contents").InnerText.Length
        ' Same placement as the rate, without a currency prefix, e.g. "37500" with 2 gives
        ' "375.00"; a RateDecPos longer than the text makes Insert throw, leaving the total empty.
        lTotalFare = lSegment.NextSibling.SelectSingleNode("Fld[ID='TR']/Contents").InnerText.Insert(TotalFareLen - RateDecPos, ".")
        lStatus = objLocalData.DecodeSegmentStatus(lSegment.Item("Status").InnerText)

        'changes end middle ware

        strItinerary = strItinerary & _
        "<tr><td colspan='4'><b>" & SegNum & " - " & lLocation & " - " & lHotelName & "</td></tr>" & _
        "<tr><td>Booking:</td><td>" & lRateCode & "</b></td><td>No of Persons:</td><td>" & lNoOfPersons & "</td></tr>" & _
        "<tr><td>Check-In:</td><td>" & lFromDate & "</td><td>Check-Out</td><td>" & lToDate & " </td></tr>" & _
        "<tr><td>No of rooms:</td><td>" & lNoOfRooms & "</td><td>No of Nights:</td><td>" & lNoOfNights & "</td></tr>" & _
        "<tr><td>Status:</td><td>" & lStatus & "</td><td>Confirmation:</td><td>" & lConfNo & "</td></tr>" & _
        "<tr><td>Per day fare:</td><td>" & lRate & "</td><td>Total Fare:</td><td>" & lTotalFare & "</td></tr>" & _
        "<tr><td colspan='4'><hr></td></tr>"
    End Sub

    Private Sub BuildCarSegment(ByVal SegIndex As Integer)
        ' Both the cars and MISC data files must load; either failure shows a message and returns
        ' without a row.
        If Not LoadCarsDataFile() Then
            MessageBox.Show("Could not load Cars data file", ApplicationName, MessageBoxButtons.OK)
            Exit Sub
        End If
        If Not LoadMISCDataFile() Then
            MessageBox.Show("Could not load MISC data file", ApplicationName, MessageBoxButtons.OK)
            Exit Sub
        End If
        ' Errors after this point are skipped statement by statement, so a failed lookup drops
        ' only that part of the text.
        On Error Resume Next
        Dim objLocalData As Object
        objLocalData = CreateObject("LocalData.LocalData")
        Dim lCarCompany As String
        Dim lFromDate, lToDate As String
        Dim FromTime, ToTime As String
        Dim lNoOfCars As String
        Dim lCarType, lCarLoc, lCarName As String
        Dim SegNum, lStatus As String
        Dim lRate, lConfNo As String

        Dim lSegment As System.Xml.XmlNode
        lSegment = objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegIndex & "]").ParentNode
        SegNum = lSegment.Item("SegNum").InnerText
        lCarCompany = lSegment.Item("CarV").InnerText
        ' The vendor code is matched against VEND_CD to get the vendor name.
        lCarName = oXmlCarsData.SelectSingleNode("//CarVend[VEND_CD='" & lCarCompany & "']/VEND_NM").InnerText
        lFromDate = getFormattedDate(lSegment.Item("StartDt").InnerText)
        ' Pick-up and drop-off times are padded to four digits, e.g. "800" becomes "0800".
        FromTime = lSegment.Item("StartTm").InnerText.PadLeft(4, "0")
        lToDate = getFormattedDate(lSegment.Item("EndDt").InnerText)
        ToTime = lSegment.Item("EndTm").InnerText.PadLeft(4, "0")
        lNoOfCars = lSegment.Item("NumCars").InnerText
        lCarType = lSegment.Item("CarType").InnerText
        ' The whole CarType code is looked up first.
        lCarType = lCarType & "-" & oXmlMISCData.SelectSingleNode("//misc[code='" & lSegment.Item("CarType").InnerText & "']/name").InnerText
        ' Characters two, three and four of the code are looked up in the CCC, CTD and CAF
        ' categories, e.g. "ECAR" looks up "C", "A" and "R", giving "ECAR" plus four hyphen-joined
        ' names; a code shorter than four characters makes Substring throw and that part is
        ' skipped.
        lCarType = lCarType & "-" & oXmlMISCData.SelectSingleNode("//misc[category='CCC'][code='" & lSegment.Item("CarType").InnerText.Substring(1, 1) & "']/name").InnerText
        lCarType = lCarType & "-" & oXmlMISCData.SelectSingleNode("//misc[category='CTD'][code='" & lSegment.Item("CarType").InnerText.Substring(2, 1) & "']/name").InnerText
        lCarType = lCarType & "-" & oXmlMISCData.SelectSingleNode("//misc[category='CAF'][code='" & lSegment.Item("CarType").InnerText.Substring(3, 1) & "']/name").InnerText
        lCarLoc = objLocalData.DecodeCityOrAirport(lSegment.Item("Airp").InnerText, True)
        lConfNo = lSegment.Item("ConfNum").InnerText
        Dim lDecPos As Integer
        lDecPos = lSegment.Item("DecPos").InnerText
        ' The AT field of the car segment's optional fields is shown unchanged, with no decimal
        ' point inserted.
        lRate = lSegment.NextSibling.SelectSingleNode("Fld[ID='AT']/Contents").InnerText

        ' The status code is decoded through LocalData, the same way as for air and hotel
        ' segments.
        lStatus = objLocalData.DecodeSegmentStatus(lSegment.Item("Status").InnerText)
        strItinerary = strItinerary & _
        "<tr><td colspan='2'><b>" & SegNum & " - " & lCarName & "</td>" & _
        "<td>Cars:</td><td>" & lNoOfCars & "</td></tr>" & _
        "<tr><td>Pick-up:</td><td>" & lFromDate & " " & FromTime & "</td><td>Airport:</td><td>" & lCarLoc & " </td></tr>" & _
        "<tr><td>Drop-Off:</td><td colspan='3'>" & lToDate & " " & ToTime & "</td></tr>" & _
        "<tr><td>Car Type:</td><td colspan='3'>" & lCarType & "</td></tr>" & _
        "<tr><td>Approx.Total:</td><td colspan='3'>" & lRate & "</td></tr>" & _
        "<tr><td>Status:</td><td>" & lStatus & "</td><td>Confirmation:</td><td>" & lConfNo & "</td></tr>" & _
         "<tr><td colspan='4'><hr></td></tr>"
    End Sub

    ''' <summary>
    ''' Adds one dtETicket row; these rows are what BuildAirSegment matches on airline, dep and arr
    ''' when the e-ticket option is on.
    ''' </summary>
    Private Sub Build_ETicketRow(ByVal lAirline As String, ByVal lTravelDate As String, ByVal lDep As String, ByVal lArr As String, ByVal lDepTime As String, ByVal lArrTime As String, ByVal lFlight As String, ByVal lStatus As String)
        Dim dr As DataRow
        dr = dtETicket.NewRow
        dr.Item("airline") = lAirline
        dr.Item("flight") = lFlight
        dr.Item("dep") = lDep
        dr.Item("arr") = lArr
        dr.Item("deptime") = lDepTime
        dr.Item("status") = lStatus
        dr.Item("date") = lTravelDate
        dtETicket.Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' Builds the fare table from the form's text boxes; only the tax amounts are converted by the
    ''' exchange rate, while basic fare, PSF, insurance and total are shown as typed.
    ''' </summary>
    Private Function getHTMLFares_WithUserSettings() As String
        Dim lPSFText As String
        Dim BasicFareHtml, TaxesHtml As String
        Dim nExchangeRate, nFareAmt As Double
        Dim CurrencyCode As String

        Dim i As Integer
        TaxesHtml = ""
        lPSFText = oXmlUserSettings.GetElementsByTagName("PSF_Text").Item(0).InnerText

        BasicFareHtml = "<table id='tblFares' style='font-family: Courier New; font-size: 9pt'>" & _
            "<tr>" & _
              "<td>" & _
                "Basic Fare:</td>" & _
              "<td align='right' colspan='4'>" & _
                txtBasicFare.Text & "</td>" & _
            "</tr>"

        ' An empty rate means no conversion; otherwise its reciprocal is used, e.g. "80" gives
        ' 0.0125, so a tax of 1000 shows as "12.50".
        nExchangeRate = If(txtExchangeRate.Text = "", 1, 1 / CDbl(txtExchangeRate.Text))
        If clbFares.Items.Count > 0 Then
            ' Tax rows are written only when the list has items and the taxes box is checked.
            If chkTaxes.Checked Then
                For i = 0 To clbFares.Items.Count - 1
                    ' The first three characters are the tax code and the rest must be numeric,
                    ' e.g. "XYZ 1500" passes while an item whose remainder is not a number is
                    ' skipped.
                    If IsNumeric(clbFares.Items(i).ToString().Substring(3)) Then
                        ' The amount is the last space-separated token, converted implicitly to
                        ' Double.
                        nFareAmt = clbFares.Items(i).ToString.Split(" ")(clbFares.Items(i).ToString.Split(" ").Length() - 1)
                        ' The format "#,###.00" groups thousands and keeps two decimals, e.g.
                        ' 1234.5 becomes "1,234.50", and values below one show no leading zero,
                        ' e.g. ".50".
                        TaxesHtml += "" _
                            + "<tr>" _
                            + "<td>" _
                              + "Tax Charges" _
                              + " " _
                              + "(" + clbFares.Items(i).ToString.Substring(0, 3) + ")" _
                              + ":</td>" _
                              + "<td align='right' colspan='4'>" _
                              + Format(nFareAmt * nExchangeRate, "#,###.00") _
                              + "</td>" _
                            + "</tr>"
                    End If
                Next
            End If
        End If
        If chkPSF.Checked Then
            ' "BT" puts the PSF row before the tax rows; any other setting puts it after them.
            If oXmlUserSettings.GetElementsByTagName("PSF_Display_Position").Item(0).InnerText = "BT" Then
                BasicFareHtml += "<tr><td>" & lPSFText & ":</td><td align='right' colspan='4'>" & txtPSFAmt.Text & "</td></tr>" & TaxesHtml
            Else
                BasicFareHtml += "" & TaxesHtml & "<tr><td>" & lPSFText & ":</td><td align='right' colspan='4'>" & txtPSFAmt.Text & "</td></tr>"
            End If
        Else
            BasicFareHtml += TaxesHtml
        End If
        ' Insurance, when checked, always follows the taxes and PSF rows.
        If chkInsurance.Checked Then
            BasicFareHtml += "<tr><td>Insurance:</td><td align='right' colspan='4'>" & txtInsurance.Text & "</td></tr>"
        End If
        ' The footer currency is the common code unless conversion is checked, in which case the
        ' trimmed currency box is used.
        CurrencyCode = IIf(chkCurrConvert.Checked = False, Common.CurrencyCode, txtCurrency.Text.Trim)
        BasicFareHtml = BasicFareHtml & "<tr>" & _
            "<td colspan='5'><hr></td>" & _
          "</tr>" & _
          "<tr>" & _
            "<td><b>Total:</td>" & _
            "<td align='right' colspan='4'>" & _
              txtTotalFare.Text & "</b></td>" & _
          "</tr>" & _
          "<tr>" & _
            "<td colspan='5'><hr></td>" & _
          "</tr>" & _
          "<tr>" & _
            "<td colspan='5'><I>*All prices in " & CurrencyCode & ".</I></td>" & _
          "</tr></table>"

        ' The function returns the finished table by assigning to its own name.
        getHTMLFares_WithUserSettings = BasicFareHtml

    End Function

End Class
