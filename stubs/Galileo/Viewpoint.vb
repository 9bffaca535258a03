' Stand-in for the terminal's Viewpoint.ViewpointSrv object: the open booking, its stored fares and ticket documents,
' read from the session folder (pnr.xml, fares.xml, tickets\<ticket number>.xml).
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("Viewpoint.ViewpointSrv")>
Public Class ViewpointSrv
    ' True when a booking is open, i.e. the session has pnr.xml.
    Public Function RetrieveCurrentPNR() As Boolean
        Return Session.Read("pnr.xml") IsNot Nothing
    End Function

    Public Function GetPNR() As String
        Return If(Session.Read("pnr.xml"), "")
    End Function

    ' The stored fare XML, or "No fares" when the booking has none.
    Public Function GetStoredFare() As String
        Return If(Session.Read("fares.xml"), "No fares")
    End Function

    ' The document of one ticket (src asks for kind 2, the e-ticket document); "" for an unknown ticket.
    Public Function GetAdditionalDocProdInfo(ByVal kind As Integer, ByVal ticketNumber As String) As String
        Return If(Session.Read(IO.Path.Combine("tickets", ticketNumber.Trim() & ".xml")), "")
    End Function
End Class
