Imports NUnit.Framework
Imports System.Data.SqlClient

' Jobs 2 to 8: the booking, its passengers and tickets, the fare and print options, the preview.
<TestFixture()> _
Public Class BookingTests
    Private f As Form1
    Private d As Dialogs

    <SetUp()> _
    Public Sub OpenBooking()
        d = New Dialogs()
        d.Answer = Function(text) If(text = "Do you want to send SMS?", DialogResult.No, DialogResult.OK)
        f = Behind.OpenForm1()
    End Sub

    <TearDown()> _
    Public Sub CloseBooking()
        f.Dispose()
        d.Dispose()
    End Sub

    Private Sub Choose(ByVal passenger As Integer)
        f.ddlPsgrName.SelectedIndex = passenger
        f.ddlTicketNo.SelectedIndex = 1
    End Sub

    Private Function Preview() As String
        f.btnPreview.PerformClick()
        Dialogs.Pump(300)
        Return f.WebBrowser1.DocumentText
    End Function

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
        Assert.AreEqual(New Object() {"Select Pessenger...", "KHAN AHMED MR", "KHAN SARA MRS", "KHAN ALI MSTR"}, f.ddlPsgrName.Items.Cast(Of Object)().ToArray())
    End Sub

    <Test()> _
    Public Sub ChoosePassenger_ListsOnlyTheirTicketAndMarksTheInfant()
        f.ddlPsgrName.SelectedIndex = 2
        Assert.AreEqual(New Object() {"Select Ticket(s)...", "2141234567891"}, f.ddlTicketNo.Items.Cast(Of Object)().ToArray())
        Assert.IsFalse(CBool(Dialogs.Field(f, "flgINFT")))
        f.ddlPsgrName.SelectedIndex = 3
        Assert.IsTrue(CBool(Dialogs.Field(f, "flgINFT")))
    End Sub

    <Test()> _
    Public Sub ChooseTicket_FillsFaresAndTaxesFromTheStoredFare()
        Choose(1)
        Assert.AreEqual("139,500.00", f.txtBasicFare.Text)
        Assert.AreEqual("10,500.00", f.txtTotalTaxes.Text)
        Assert.AreEqual("150,000.00", f.txtTotalFare.Text)
        Assert.AreEqual(New Object() {"PK 4500", "YQ 5000", "SB 1000"}, f.clbFares.Items.Cast(Of Object)().ToArray())
    End Sub

    <Test()> _
    Public Sub ChooseTicket_TheInfantsOwnQuoteIsReadInTheUsersCurrency()
        ' As at start: nothing has read the user settings yet.
        Common.flgUserSettings = False
        Common.oXmlUserSettings = New Xml.XmlDocument()
        Choose(3)
        Assert.AreEqual("13,950.00", f.txtBasicFare.Text)
        Assert.AreEqual("14,950.00", f.txtTotalFare.Text)
    End Sub

    <Test()> _
    Public Sub Preview_ShowsTheTicketCountsItAndAsksAboutSms()
        Choose(1)
        f.txtPSF.Text = "1"
        Dim before As Integer = CountStats("2141234567890")
        Dim html As String = Preview()
        StringAssert.Contains("<td id='pax' align='left'>KHAN AHMED MR</td>", html)
        StringAssert.Contains("<td id='tkt' align='left'>2141234567890</td>", html)
        Assert.AreEqual(before + 1, CountStats("2141234567890"))
        Assert.That(d.Messages, Has.Member("Do you want to send SMS?"))
    End Sub

    <Test()> _
    Public Sub Preview_NeedsAPassengerATicketAndAFeeWhenFareAndFeeArePrinted()
        f.btnPreview.PerformClick()
        Assert.AreEqual("Select Passenger first.", f.ErrorProvider1.GetError(f.ddlPsgrName))
        f.ddlPsgrName.SelectedIndex = 1
        f.btnPreview.PerformClick()
        Assert.AreEqual("Select ticket first.", f.ErrorProvider1.GetError(f.ddlTicketNo))
        f.ddlTicketNo.SelectedIndex = 1
        f.btnPreview.PerformClick()
        Assert.AreEqual("Field should not be empty.", f.ErrorProvider1.GetError(f.txtPSFAmt))
        f.chkPSF.Checked = False
        f.btnPreview.PerformClick()
        Dialogs.Pump(300)
        Assert.That(d.Messages, Has.Member("Do you want to send SMS?"))
    End Sub

    <Test()> _
    Public Sub PrintOptions_FeeAddsToTheTotalFareCanBeLeftOutItineraryShowsSeats()
        Choose(1)
        f.txtPSF.Text = "1"
        StringAssert.Contains("151,395", Preview())
        f.chkFare.Checked = False
        StringAssert.DoesNotContain("151,395", Preview())
        f.rblItinerary.Checked = True
        StringAssert.Contains("9A", Preview())
    End Sub
End Class
