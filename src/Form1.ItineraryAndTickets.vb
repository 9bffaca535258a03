' Builds a printable HTML itinerary or e-ticket page for the PNR in objXmlPNR, shows it in
' WebBrowser1, and fills the ticket-number dropdown for the selected passenger.
' Create_HTML_Itinerary assembles the page from sections chosen by the form's check boxes:
' segments, fares, endorsement, remarks, terms, ticketing notes and an ad. The two itinerary
' builders share strItinerary and flgIsITINInfo, so whichever runs first produces the markup both
' return afterwards. fillTickets gathers ticket numbers from PNR SSRs, fare data and an *HTE host
' display, which FillTickets_from_crs fetches page by page when xmlHTE is empty. It then removes
' duplicates and puts a prompt item at index 0.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports C1.Win.C1Command
Imports System.Xml
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Create_HTML_Itinerary()

        ' With Resume Next, a failing step such as a missing XML node or an empty ad dataset moves
        ' on to the next statement, so DocumentText is still assigned with whatever was built.
        On Error Resume Next
        Dim strOBKL As String

        strOBKL = objXmlPNR.GetElementsByTagName("OrigBkLocn").Item(0).InnerText

        'Load itinerary data
        'Load Baggage allowance from Farequote screen         
        Create_BaggageObjects()

        'Load carrier data

        If loadAirClassFile() = True Then
            ' getTravelClass consults oXmlAirClass only while this flag is True; otherwise it
            ' returns the raw class code.
            flgAirClass = True
        Else
            flgAirClass = False
        End If

        Dim ds As DataSet

        Dim sHTML As String
        sHTML = "<HTML><head></head><body><div id='header' align='left'></div>"
        ' The 'main' div stays open until after the ad block, so the table and the ad share one
        ' centred container.
        sHTML = sHTML & "<div id='main' align='center'>"
        sHTML = sHTML & "<table border=0 width=100% cellpadding=0 style='table-layout:fixed; font-family: Courier New; font-size: 9pt'>"

        'Attaching Table Header
        sHTML = sHTML & Return_Table_Header(sHTML)

        'Itinerary Info
        sHTML = sHTML & "<tr>"
        sHTML = sHTML & "<td colspan='4'>"
        ' In e-ticket mode the itinerary comes from the shared cache. IIf evaluates both
        ' arguments, so getSelectedItinerary is always called, but it returns strItinerary at once
        ' when flgIsITINInfo is already True.
        If rblETicket.Checked = True Then
            E_Ticket = getHTMLeticket()
            sHTML = sHTML & IIf(flgIsITINInfo, strItinerary, getSelectedItinerary())
            sHTML = sHTML & "<tr>"
            sHTML = sHTML & "<td colspan='4'>"
            sHTML = sHTML & E_Ticket
            sHTML = sHTML & "</td></tr>"
        Else
            ' Without the e-ticket option the full itinerary is used and no ticket HTML is added.
            sHTML = sHTML & getFullItinerary()
        End If

        sHTML = sHTML & "</td></tr>"
        sHTML = sHTML & "<tr><td colspan='4'><br><br>"
        sHTML = sHTML & "</td></tr>"

        sHTML = sHTML & "<tr>"
        ' The left column takes 35% and holds fares and endorsement; remarks go in the 65% right
        ' column opened below.
        sHTML = sHTML & "<td colspan='2' valign='top' width='35%'>"
        If chkFare.Checked = True Then
            sHTML = sHTML & getHTMLFares_WithUserSettings() & "<br>"

        End If
        If chkEndorsement.Checked = True Then
            sHTML = sHTML & "<br><u>Endorsement and Fare Construction</u><br>"
            sHTML = sHTML & Fare_Construction
        End If
        sHTML = sHTML & "<br></td>"

        Dim i, iCount As Integer

        If chkRI.Checked = True Then
            ' This is a plain substring test on the PNR's XML text, used only to decide whether to
            ' open the remarks column.
            If objXmlPNR.InnerXml.Contains("ItinRmk") Then
                sHTML = sHTML & "<td colspan='2' align='left' valign='top' width='65%'>"

                For i = 0 To objXmlPNR.GetElementsByTagName("ItinRmk").Count - 1
                    ' Remark text is HTML-encoded, so characters such as < or & print literally
                    ' instead of being read as markup.
                    sHTML = sHTML & System.Net.WebUtility.HtmlEncode(objXmlPNR.GetElementsByTagName("ItinRmk").Item(i)("Rmk").InnerText) & "<br>"
                Next

                sHTML = sHTML & "</td></tr>"
            End If
        End If


        If chkTicketNo.Checked = True Then
            sHTML = sHTML & "<tr><td colspan='4'><hr><br></td></tr></div>"
            sHTML = sHTML & "<tr>"
            sHTML = sHTML & "<td colspan='4'>"

            ' Adds the fixed traveller notice only when the ticket-number option is checked.
            sHTML = sHTML & getTerms()

            sHTML = sHTML & "</td></tr>"
            sHTML = sHTML & "<tr><td colspan='4'><br></td></tr>"

        End If

        If Terms_Of_Service <> "" Then
            sHTML = sHTML & "<tr><td colspan='4'><hr><br></td></tr>"
            sHTML = sHTML & "<tr>"
            sHTML = sHTML & "<td colspan='4'><b>Ticketing Notes:</b></td></tr>"
            sHTML = sHTML & "<tr><td colspan='4'><br></td></tr>"
            sHTML = sHTML & "<td colspan='4'>"

            ' Ticketing notes are inserted as raw HTML, unlike the encoded remarks, so any markup
            ' they contain is rendered.
            sHTML = sHTML & Terms_Of_Service
            sHTML = sHTML & "</td></tr>"
        End If
        sHTML = sHTML & "<tr><td colspan='4'><br></td></tr>"
        sHTML = sHTML & "</table><div id='printAd'>"

        ' The ad is looked up by application ID, today's short date string and the user's PCC, and
        ' the first row's AdText is appended.
        ds = Get_Ad_for_Tkt_Print(Common.ApplicationID, Date.Now.ToShortDateString, getUserPCC())
        If ds IsNot Nothing Then
            sHTML = sHTML & "<hr><br>"
        End If

        sHTML = sHTML & ds.Tables(0).Rows(0)("AdText")
        sHTML = sHTML & "</div></div>"
        sHTML = sHTML & "<div id='footer' align='left'></div></body></HTML>"

        ' Assigning DocumentText makes the browser load the page asynchronously; PrintDocument
        ' prints whatever WebBrowser1 is showing when it is called.
        WebBrowser1.DocumentText = sHTML

    End Sub

    Private Sub PrintDocument()
        ' Relies on Create_HTML_Itinerary having already filled WebBrowser1.
        WebBrowser1.ShowPrintDialog()
    End Sub

    ''' <summary>
    ''' Passenger_No is compared against AbsNameNum values in both the PNR and fare XML.
    ''' </summary>
    Private Sub fillTickets(ByVal Passenger_No As Integer)

        Dim booFound As Boolean
        Dim sTicketNo As String
        Dim i, j As Integer
        Dim strHteName As String
        Dim strTicket As String
        Dim iAfterID As Short
        Dim iIndex As Short

        'Get Ticket numbers from PNR
        If objXmlPNR.GetElementsByTagName("ProgramaticSSR").Count > 0 Then

            For i = 0 To objXmlPNR.GetElementsByTagName("ProgramaticSSR").Count - 1
                ' Only TKNE and TKNM SSRs carry ticket numbers, and the number is read from the
                ' SSR's next sibling element.
                If objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i)("SSRCode").InnerText = "TKNE" Or objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i)("SSRCode").InnerText = "TKNM" Then
                    'Fill Ticket number from PNR
                    If CDbl(objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i)("AppliesToAry")("AppliesTo")("AbsNameNum").InnerText) = Passenger_No Then
                        ' The next sibling must hold at least 13 characters once spaces are
                        ' removed; the first 13 of these form the ticket number.
                        If objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).NextSibling.InnerText.Replace(" ", "").Length >= 13 Then   'if SSR doesnt contain valid ticket number in next tag
                            If Not ddlTicketNo.Items.Contains(objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).NextSibling.InnerText.Replace(" ", "").Substring(0, 13)) Then
                                If InStr(objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).NextSibling.InnerText, "/") > 0 Then
                                    sTicketNo = objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).NextSibling.InnerText
                                    ' Keeps the first 10 raw characters plus everything after the
                                    ' slash. For "1234567890123/45", InStr returns 14, so
                                    ' Substring(14) gives "45" and the result is "123456789045".
                                    sTicketNo = sTicketNo.Substring(0, 10) + sTicketNo.Substring(InStr(sTicketNo, "/"))
                                    If Not ddlTicketNo.Items.Contains(sTicketNo) Then
                                        ddlTicketNo.Items.Add(sTicketNo)
                                    End If
                                Else
                                    ddlTicketNo.Items.Add(objXmlPNR.GetElementsByTagName("ProgramaticSSR").Item(i).NextSibling.InnerText.Replace(" ", "").Substring(0, 13))
                                End If
                            End If
                        End If
                    End If

                End If
            Next
        Else
            If objXmlPNR.GetElementsByTagName("OSI").Count > 0 Then
            End If
        End If

        'If no tickets from PNR fill ticket numbers from fare response
        If ddlTicketNo.Items.Count < 1 Then
            'Get Ticket numbers from Fares
            If objXmlFares.GetElementsByTagName("AdditionalPsgrFareInfo").Count > 0 Then
                ' Fare data is a fallback used only when the PNR gave no ticket for any passenger;
                ' entries with an empty TkNum are skipped.
                For i = 0 To objXmlFares.GetElementsByTagName("AdditionalPsgrFareInfo").Count - 1
                    If CDbl(objXmlFares.GetElementsByTagName("AdditionalPsgrFareInfo").Item(i)("AbsNameNum").InnerText) = Passenger_No And Not String.IsNullOrEmpty(objXmlFares.GetElementsByTagName("AdditionalPsgrFareInfo").Item(i)("TkNum").InnerText) Then
                        ddlTicketNo.Items.Add(objXmlFares.GetElementsByTagName("AdditionalPsgrFareInfo").Item(i)("TkNum").InnerText)
                    End If
                Next
            End If
        End If

        ' The host display is fetched only while xmlHTE has no text; the result is stored back, so
        ' later calls reuse it.
        If xmlHTE.InnerText = "" Then xmlHTE = FillTickets_from_crs(xmlHTE)

        booFound = False

        ' The first LINE identifies the display type: a single "TKT:" display or the header of an
        ' electronic ticket list.
        strTicket = xmlHTE.GetElementsByTagName("LINE").Item(0).InnerText.Trim

        Dim x As Integer
        For x = 0 To ddlTicketNo.Items.Count - 1
            'Change for new Display
            If strTicket.Length > 20 Then
                ' Skips a 5-character prefix. On longer lines it takes the next 15 characters,
                ' removes the spaces and checks whether any dropdown item already contains that
                ' number.
                If ddlTicketNo.Items(x).ToString.Contains(strTicket.Substring(5, 15).Replace(" ", "")) Then
                    booFound = True
                End If
            Else
                If ddlTicketNo.Items(x).ToString.Contains(strTicket.Substring(5).Replace(" ", "")) Then
                    booFound = True
                End If
            End If
        Next
        Dim sPsgrName As String
        sPsgrName = ddlPsgrName.SelectedItem.ToString
        If ddlPsgrName.SelectedItem.ToString.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries).Length > 1 Then
            ' "SMITH JOHN" becomes "SMITH/JOHN", the host's name form; only the first two words
            ' are kept.
            sPsgrName = ddlPsgrName.SelectedItem.ToString.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(0) & "/" & ddlPsgrName.SelectedItem.ToString.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(1)
        End If
        If (InStr(strTicket, "TKT:") > 0 And booFound = False And InStr(strTicket, sPsgrName) > 0) Then
            ' Adds the single displayed ticket only if it names this passenger and no dropdown
            ' item already contains it.
            ddlTicketNo.Items.Add(strTicket.Substring(5, 15).Replace(" ", ""))
        Else
            If InStr(strTicket, "ELECTRONIC TICKET LIST BY *HTE") > 0 Then
                ' List rows start after the header line. Splitting on an empty separator array
                ' splits on whitespace, so token 1 is the passenger name.
                For j = 1 To xmlHTE.GetElementsByTagName("LINE").Count - 1
                    strTicket = xmlHTE.GetElementsByTagName("LINE").Item(j).InnerText.Trim
                    If strTicket.Length >= 13 Then
                        strHteName = strTicket.Split(New String() {}, StringSplitOptions.RemoveEmptyEntries)(1)
                        If (InStr(strTicket, "*TE0") > 0) And (ddlPsgrName.SelectedItem.ToString.Replace(" ", "/").Contains(strHteName)) Then
                            ' InStrRev gives the 1-based position of the last space, which as a
                            ' 0-based Substring start returns the text after that space.
                            ddlTicketNo.Items.Add(strTicket.Substring(InStrRev(strTicket, " ")))
                        End If
                    End If
                Next
            End If
        End If

        'Remove dupilcate Ticket No's
        For iIndex = 0 To ddlTicketNo.Items.Count - 1
            ' Items are compared after Trim. Every later copy is removed, from the last one back.
            For iAfterID = ddlTicketNo.Items.Count - 1 To iIndex + 1 Step -1
                If ddlTicketNo.Items.Item(iIndex).ToString.Trim = ddlTicketNo.Items.Item(iAfterID).ToString.Trim Then
                    ddlTicketNo.Items.RemoveAt(iAfterID)
                End If
            Next
        Next

        If ddlTicketNo.Items.Count > 0 Then
            ' The prompt sits at index 0, so real ticket numbers start at index 1 and the
            ' selection is reset to the prompt.
            ddlTicketNo.Items.Insert(0, "Select Ticket(s)...")
            ddlTicketNo.SelectedIndex = 0
        Else
            ddlTicketNo.Items.Insert(0, "No ticket(s) found...")
            ddlTicketNo.SelectedIndex = 0
        End If

    End Sub

    Function FillTickets_from_crs(ByVal xmlTkt As XmlDocument) As XmlDocument

        Dim strNextPage As String
        Dim strHTE As String

        ' Clearing the resolver stops LoadXml from fetching external resources referenced by the
        ' host response.
        xmlTkt.XmlResolver = Nothing

        ' The first *HTE page is loaded on its own so that its last LINE can be inspected.
        strHTE = Send_FP_Command("*HTE", True)

        xmlTkt.LoadXml(strHTE)

        ' The string is prepared for concatenation: a <Root> element after the declaration will
        ' wrap all pages, since each page has its own root element.
        strHTE = strHTE.Replace("<?xml version=""1.0""?>", "<?xml version=""1.0""?><Root>")
        ' A ")" in the last LINE is treated as a sign that another page follows, so MD is sent to
        ' fetch it.
        If InStr(xmlTkt.GetElementsByTagName("LINE").Item(xmlTkt.GetElementsByTagName("LINE").Count - 1).InnerText, ")") > 0 Then
            Do While True
                strNextPage = Send_FP_Command("MD", True)

                ' Each extra page loses its declaration before being appended, leaving a single
                ' declaration at the top of the combined text.
                strHTE &= strNextPage.Replace("<?xml version=""1.0""?>", "")
                xmlTkt.LoadXml(strNextPage)

                If InStr(xmlTkt.GetElementsByTagName("LINE").Item(xmlTkt.GetElementsByTagName("LINE").Count - 1).InnerText, ")") > 0 Then

                Else
                    Exit Do
                End If
            Loop
        End If


        'For Malformed XML - has multiple root element
        strHTE += "</Root>"

        ' The final load replaces the single-page document with all pages wrapped under Root, and
        ' this document is returned.
        If Not strHTE = "" Then xmlTkt.LoadXml(strHTE)

        Return (xmlTkt)

    End Function


    ''' <summary>
    ''' Looks up the ITEM whose CLASS and CXR match and returns its PARENTCLASS text. For example,
    ''' "Economy" with class "Y" and chkClassCode checked gives "Economy - Y". The result is also
    ''' stored in the shared AirClass_SMS field.
    ''' </summary>
    Private Function getTravelClass(ByVal classCode As String, ByVal Airline As String, ByVal index As Integer) As String

        If flgAirClass = True Then
            If IsNothing(oXmlAirClass.SelectNodes("/PARENTCLASSES/ITEM[CLASS='" & classCode & "'][CXR='" & Airline & "']").Item(0)) = False Then
                AirClass_SMS = oXmlAirClass.SelectNodes("/PARENTCLASSES/ITEM[CLASS='" & classCode & "'][CXR='" & Airline & "']/child::PARENTCLASS").Item(0).InnerText
                If chkClassCode.Checked = True Then AirClass_SMS &= " - " & classCode
                Return AirClass_SMS

            End If
        End If

        ' Without the class file, or without a matching ITEM, the raw class code is returned
        ' unchanged.
        AirClass_SMS = classCode
        Return AirClass_SMS

    End Function

    ''' <summary>
    ''' Returns the record locator for vendCode. Without an exact match, it returns the first
    ''' competitor locator as "RECLOC - VND"; with neither, it returns "".
    ''' </summary>
    Public Function getAirlinePNR(ByVal vendCode As String) As String

        Dim flgFound As Boolean, flgIsCompetitor As Boolean
        Dim airlinePNR, CXRList_Competitors As String

        flgFound = False : flgIsCompetitor = False
        airlinePNR = "" : CXRList_Competitors = My.Settings.Competitors


        For Each xNode As XmlNode In objXmlPNR.SelectNodes("//RecLocInfoAry//RecLocInfo")
            ' The loop does not exit on a match, so if a vendor appears more than once its last
            ' locator is used.
            If xNode("Vnd").InnerText = vendCode Then
                airlinePNR = xNode("RecLoc").InnerText
                flgFound = True
            End If
        Next

        If flgFound = True Then Return airlinePNR

        For Each xNode As XmlNode In objXmlPNR.SelectNodes("//RecLocInfoAry//RecLocInfo")
            ' InStr is a substring test, so a vendor code matches wherever it appears in the
            ' Competitors setting text.
            If InStr(CXRList_Competitors, xNode("Vnd").InnerText) > 0 Then
                Return xNode("RecLoc").InnerText & " - " & xNode("Vnd").InnerText
            End If
        Next

        Return ""

    End Function

    Private Function getTerms() As String

        ' A fixed HTML notice used by Create_HTML_Itinerary when chkTicketNo is checked.
        Return "IMPORTANT INFORMATION FOR TRAVELERS WITH ELECTRONIC TICKETS - PLEASE READ<br>Carriage and other services provided by the carries are subject to conditions of carriage, which are hereby incorporated by reference. These conditions may be obtained from the issuing carrier. <br><br><b>Positive identification required for airport check-in <br>Notice:</b><br><br>Transportation and other Services provided by the carrier are subjected to conditions of contract and other important notices. Please ensure that you have received these notices, and if not, contact the travel agent or issuing carrier to obtain a copy prior to the commencement of your trip.<br>If the passenger journey involves an ultimate destination or stop in a country other than the country of departure, the Warsaw convention may be applicable and this convention governs and on most case limits the liability of carriers for death or personal injury and in respect of loss of or damage to baggage.<br>IATA Ticket Notice:  http://www.travel-docs.example/eticket/iata/IATA_Notice.pdf<br>(Subject to change without prior notice)"

    End Function

    Private Function getFullItinerary() As String

        Dim SegNums() As Integer

        ' Returns the cached markup once flgIsITINInfo is set, even when the segment check boxes
        ' have changed since it was built.
        If flgIsITINInfo = True Then Return strItinerary
        SegNums = Return_Segment_Nos()

        strItinerary = "<table style='font-family: Courier New; font-size: 9pt'>"

        For i As Integer = 0 To SegNums.Length - 1
            ' Errors raised while inspecting one segment do not end the loop.
            On Error Resume Next

            ' The element whose text equals the segment number is located, and its parent's name
            ' selects the builder. Air, hotel and car segments need their check boxes; ARNK
            ' segments are always included.
            If objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegNums(i) & "]").ParentNode.Name = "AirSeg" And chkAirTypeSegment.Checked = True Then
                BuildAirSegment(SegNums(i))
            ElseIf objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegNums(i) & "]").ParentNode.Name = "HtlSeg" And chkHotelTypeSegment.Checked = True Then
                BuildHotelSegment(SegNums(i))
            ElseIf objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegNums(i) & "]").ParentNode.Name = "CarSeg" And chkCarTypeSegment.Checked = True Then
                BuildCarSegment(SegNums(i))
            ElseIf objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegNums(i) & "]").ParentNode.Name = "ARNK" Then
                BuildARNKSegment(SegNums(i))
            End If
        Next
        strItinerary &= "</table>"
        ' Setting the flag makes both itinerary functions return this markup from now on.
        flgIsITINInfo = True
        Return strItinerary

    End Function

    ''' <summary>
    ''' Has the same body as getFullItinerary and shares its cache, so whichever of the two runs
    ''' first decides the markup both return.
    ''' </summary>
    Private Function getSelectedItinerary() As String

        Dim SegNums() As Integer

        If flgIsITINInfo = True Then Return strItinerary
        SegNums = Return_Segment_Nos()

        strItinerary = "<table style='font-family: Courier New; font-size: 9pt'>"

        For i As Integer = 0 To SegNums.Length - 1
            On Error Resume Next

            If objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegNums(i) & "]").ParentNode.Name = "AirSeg" And chkAirTypeSegment.Checked = True Then
                BuildAirSegment(SegNums(i))
            ElseIf objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegNums(i) & "]").ParentNode.Name = "HtlSeg" And chkHotelTypeSegment.Checked = True Then
                BuildHotelSegment(SegNums(i))
            ElseIf objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegNums(i) & "]").ParentNode.Name = "CarSeg" And chkCarTypeSegment.Checked = True Then
                BuildCarSegment(SegNums(i))
            ElseIf objXmlPNR.SelectSingleNode("//SegNum[text()=" & SegNums(i) & "]").ParentNode.Name = "ARNK" Then
                BuildARNKSegment(SegNums(i))
            End If
        Next
        strItinerary &= "</table>"
        flgIsITINInfo = True
        Return strItinerary

    End Function


End Class
