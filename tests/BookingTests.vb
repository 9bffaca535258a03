Imports NUnit.Framework
Imports System.Data.SqlClient

' The booking, its passengers and tickets, the fare and print options, the preview.
<TestFixture()> _
Public Class BookingTests
    ''' <summary>
    ''' The form under test; each test gets a freshly opened one from SetUp, and TearDown disposes
    ''' it.
    ''' </summary>
    Private f As Form1
    ''' <summary>
    ''' Created before the form opens, so its timer is already answering message boxes while the
    ''' booking loads and while each test clicks.
    ''' </summary>
    Private d As Dialogs

    <SetUp()> _
    Public Sub OpenBooking()
        d = New Dialogs()
        ' Only the SMS question is answered No; every other message box gets OK, the same answer
        ' Dialogs gives when Answer is unset.
        d.Answer = Function(text) If(text = "Do you want to send SMS?", DialogResult.No, DialogResult.OK)
        f = Behind.OpenForm1()
    End Sub

    <TearDown()> _
    Public Sub CloseBooking()
        f.Dispose()
        d.Dispose()
    End Sub

    ''' <summary>
    ''' Picking a passenger rebuilds the ticket list, so index 1 is that passenger's first ticket;
    ''' index 0 is the "Select Ticket(s)..." prompt.
    ''' </summary>
    Private Sub Choose(ByVal passenger As Integer)
        f.ddlPsgrName.SelectedIndex = passenger
        f.ddlTicketNo.SelectedIndex = 1
    End Sub

    Private Function Preview() As String
        f.btnPreview.PerformClick()
        ' The click's message boxes are answered only when the timer ticks (every 50 ms), so the
        ' message loop must run before the page text is read.
        Dialogs.Pump(300)
        Return f.WebBrowser1.DocumentText
    End Function

    ''' <summary>
    ''' Counts the stats rows stored for one ticket, using the program's own connection string, so a
    ''' test can check that a preview adds exactly one row.
    ''' </summary>
    Private Function CountStats(ByVal ticket As String) As Integer
        Using c As New SqlConnection(Boomerang.My.MySettings.Default.constr)
            c.Open()
            Dim cmd As New SqlCommand("SELECT count(*) FROM boomerangstats WHERE ticketno = @t", c)
            cmd.Parameters.AddWithValue("@t", ticket)
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    <Test()> _
    Public Sub LoadBooking_ListsThePassengersOfTheOpenPnr()
        Assert.AreEqual("KQ7X2M", f.lblPNR.Text)
        ' The prompt sits at index 0, so passenger n is at index n, which is the numbering Choose
        ' and the other tests rely on.
        Assert.AreEqual(New Object() {"Select Pessenger...", "KHAN AHMED MR", "KHAN SARA MRS", "KHAN ALI MSTR"}, f.ddlPsgrName.Items.Cast(Of Object)().ToArray())
    End Sub

    <Test()> _
    Public Sub ChoosePassenger_ListsOnlyTheirTicketAndMarksTheInfant()
        f.ddlPsgrName.SelectedIndex = 2
        Assert.AreEqual(New Object() {"Select Ticket(s)...", "2141234567891"}, f.ddlTicketNo.Items.Cast(Of Object)().ToArray())
        ' flgINFT is private and is read by reflection. It is False after the second passenger is
        ' chosen and True after the third.
        Assert.IsFalse(CBool(Dialogs.Field(f, "flgINFT")))
        f.ddlPsgrName.SelectedIndex = 3
        Assert.IsTrue(CBool(Dialogs.Field(f, "flgINFT")))
        ' A ticket SSR whose text is not yet a ticket number is passed over.
        SsrText(2).InnerText = "TKT TO FOLLOW"
        ' Choosing the passenger again rebuilds the list from the altered XML; the test expects
        ' the same single ticket as before.
        f.ddlPsgrName.SelectedIndex = 2
        Assert.AreEqual(New Object() {"Select Ticket(s)...", "2141234567891"}, f.ddlTicketNo.Items.Cast(Of Object)().ToArray())
    End Sub

    ' The text of the ticket SSR of a passenger of the open booking.
    Private Function SsrText(ByVal passenger As Integer) As Xml.XmlNode
        ' Finds the TKNE SSR whose AbsNameNum equals the passenger number and returns the node
        ' after it, which holds its text. If no SSR matches, SelectSingleNode gives Nothing and
        ' NextSibling throws.
        Return Form1.objXmlPNR.SelectSingleNode("//ProgramaticSSR[SSRCode='TKNE'][AppliesToAry/AppliesTo/AbsNameNum=" & passenger & "]").NextSibling
    End Function

    <Test()> _
    Public Sub ChooseTicket_FillsFaresAndTaxesFromTheStoredFare()
        Choose(1)
        ' These figures come from the stored fare: 139,500 basic plus taxes of 4,500 + 5,000 +
        ' 1,000 = 10,500 gives the 150,000 total.
        Assert.AreEqual("139,500.00", f.txtBasicFare.Text)
        Assert.AreEqual("10,500.00", f.txtTotalTaxes.Text)
        Assert.AreEqual("150,000.00", f.txtTotalFare.Text)
        Assert.AreEqual(New Object() {"PK 4500", "YQ 5000", "SB 1000"}, f.clbFares.Items.Cast(Of Object)().ToArray())
        ' A typed total is reformatted with a thousands separator and two decimals, and the .75 is
        ' kept.
        f.txtTotalFare.Text = "150000.75"
        Assert.AreEqual("150,000.75", f.txtTotalFare.Text)
        ' Text that is not a number is left exactly as typed.
        f.txtBasicFare.Text = "1395o0"
        Assert.AreEqual("1395o0", f.txtBasicFare.Text)
    End Sub

    <Test()> _
    Public Sub ChooseTicket_WithoutStoredFaresReadsTheETicket_AndNeverAnotherPassengers()
        ' With the stored-fare document emptied, the fare can only come from the e-ticket, and the
        ' total still comes out at 150,000.00.
        Form1.objXmlFares.RemoveAll()
        Choose(1)
        Assert.AreEqual("150,000.00", f.txtTotalFare.Text)
        ' The conjunction text adds a second ticket to the second passenger's list. Choosing it
        ' must not show another passenger's fare, so the total stays empty and a message says so.
        SsrText(2).InnerText = "2141234567891/92" ' a conjunction ticket
        f.ddlPsgrName.SelectedIndex = 2
        f.ddlTicketNo.SelectedItem = "214123456792"
        Assert.AreEqual("", f.txtTotalFare.Text)
        Assert.That(d.Messages, Has.Member("No ticket information loaded."))
    End Sub

    <Test()> _
    Public Sub ChooseTicket_TheInfantsOwnQuoteIsReadInTheUsersCurrency()
        ' As at start: nothing has read the user settings yet.
        Common.flgUserSettings = False
        ' With the flag False and an empty document, the fare code has to load the settings itself
        ' to find the currency. The expected basic and total differ by 1,000.
        Common.oXmlUserSettings = New Xml.XmlDocument()
        Choose(3)
        Assert.AreEqual("13,950.00", f.txtBasicFare.Text)
        Assert.AreEqual("14,950.00", f.txtTotalFare.Text)
    End Sub

    <Test()> _
    Public Sub Preview_ShowsTheTicketCountsItAndAsksAboutSms()
        Choose(1)
        f.txtPSF.Text = "1"
        ' Taken before the preview, so the assertion proves the preview itself adds exactly one
        ' row.
        Dim before As Integer = CountStats("2141234567890")
        Dim html As String = Preview()
        StringAssert.Contains("<td id='pax' align='left'>KHAN AHMED MR</td>", html)
        StringAssert.Contains("<td id='tkt' align='left'>2141234567890</td>", html)
        Assert.AreEqual(before + 1, CountStats("2141234567890"))
        Assert.That(d.Messages, Has.Member("Do you want to send SMS?"))
    End Sub

    <Test()> _
    Public Sub Preview_CountsItUnderThePccOfTheSignOn()
        Dim session As String = IO.Path.Combine(IO.Path.GetTempPath(), "session-ag")
        IO.Directory.CreateDirectory(session & "/screens")
        ' A fake terminal session: screens/OPW.txt holds a work-area display whose ACTIVE line
        ' carries 7Q2A, the PCC that getUserPCC is expected to return.
        IO.File.WriteAllLines(session & "/screens/OPW.txt", {">OP/W*", "WORK AREA DISPLAY", "A    MCT  7Q2A  ACTIVE  SKY/7Q2A  ZA   AG/01"})
        Environment.SetEnvironmentVariable("GALILEO_SESSION", session)
        Try
            Assert.AreEqual("7Q2A", Dialogs.CallPrivate(f, "getUserPCC"))
        Finally
            ' Cleared in Finally, so a failed assertion does not leave later tests pointed at the
            ' fake session.
            Environment.SetEnvironmentVariable("GALILEO_SESSION", Nothing)
        End Try
    End Sub

    <Test()> _
    Public Sub Preview_NeedsAPassengerATicketAndAFeeWhenFareAndFeeArePrinted()
        ' Each click stops at the first missing field, in the order passenger, then ticket, then
        ' fee amount.
        f.btnPreview.PerformClick()
        Assert.AreEqual("Select Passenger first.", f.ErrorProvider1.GetError(f.ddlPsgrName))
        f.ddlPsgrName.SelectedIndex = 1
        f.btnPreview.PerformClick()
        Assert.AreEqual("Select ticket first.", f.ErrorProvider1.GetError(f.ddlTicketNo))
        f.ddlTicketNo.SelectedIndex = 1
        f.btnPreview.PerformClick()
        Assert.AreEqual("Field should not be empty.", f.ErrorProvider1.GetError(f.txtPSFAmt))
        ' Unchecking the fee removes the fee requirement, so this click gets as far as the SMS
        ' question.
        f.chkPSF.Checked = False
        f.btnPreview.PerformClick()
        Dialogs.Pump(300)
        Assert.That(d.Messages, Has.Member("Do you want to send SMS?"))
    End Sub

    <Test()> _
    Public Sub PrintOptions_FeeAddsToTheTotalFareCanBeLeftOutItineraryShowsSeats()
        Choose(1)
        f.txtPSF.Text = "1"
        ' 151,395 is the 150,000 total plus 1,395, which is 1% of the 139,500 basic fare.
        StringAssert.Contains("151,395", Preview())
        f.chkFare.Checked = False
        StringAssert.DoesNotContain("151,395", Preview())
        f.rblItinerary.Checked = True
        StringAssert.Contains("9A", Preview())
    End Sub

    <Test()> _
    Public Sub Itinerary_ShowsEachHotelAndCarWithItsOwnTotalAndType_AndTheMealsOfThePassenger()
        Dim pnr As Xml.XmlDocument = Form1.objXmlPNR, root As Xml.XmlNode = pnr.DocumentElement
        For Each kind In {"HtlSeg|TR|99000|6", "CarSeg|AT|AED 990.00|7"}
            Dim p = kind.Split("|"c)
            ' Copies the first hotel or car segment and the field node that follows it. p holds
            ' the kind, field ID, field contents and new segment number.
            Dim seg As Xml.XmlNode = pnr.SelectSingleNode("//" & p(0)).Clone(), fields As Xml.XmlNode = pnr.SelectSingleNode("//" & p(0)).NextSibling.Clone()
            seg("SegNum").InnerText = p(3)
            fields.SelectSingleNode("Fld[ID='" & p(1) & "']/Contents").InnerText = p(2)
            root.InsertBefore(fields, pnr.SelectSingleNode("//LNameInfo"))
            ' The segment is inserted before its own fields, so each pair sits together ahead of
            ' LNameInfo, like the original segments.
            root.InsertBefore(seg, fields)
        Next
        pnr.SelectSingleNode("//CarSeg[SegNum=7]/CarType").InnerText = "CDMR"
        ' Moves every NonProgramaticSSR ahead of the first ProgramaticSSR.
        For Each docs As Xml.XmlNode In pnr.SelectNodes("//NonProgramaticSSR") ' passports before the meals
            root.InsertBefore(docs, pnr.SelectSingleNode("//ProgramaticSSR"))
        Next
        Choose(1)
        f.chkPSF.Checked = False
        f.rblItinerary.Checked = True
        Dim html As String = Preview()
        ' One hotel total and one car total are expected for each copy, along with each car type's
        ' description.
        StringAssert.Contains("Total Fare:</td><td>1350.00</td>", html)
        StringAssert.Contains("Total Fare:</td><td>990.00</td>", html)
        StringAssert.Contains("Approx.Total:</td><td colspan='3'>AED 690.00</td>", html)
        StringAssert.Contains("Approx.Total:</td><td colspan='3'>AED 990.00</td>", html)
        StringAssert.Contains("ECMR-Economy-2/4 Door-Manual-Air Conditioning", html)
        StringAssert.Contains("CDMR-4/5 Door-Manual-Air Conditioning", html)
        StringAssert.Contains("Muslim meal", html)
    End Sub
End Class
