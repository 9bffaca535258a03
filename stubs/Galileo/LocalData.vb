' Stand-in for the terminal's LocalData.LocalData and LocalData.Airline objects: decode codes from the tables in
' Galileo\codes\ (airlines, cities, statuses, ssrtypes). An unknown code decodes to itself.
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("LocalData.LocalData")>
Public Class LocalData
    ' src passes True for both flags; the decoded name is the same either way here.
    Public Function DecodeAirline(ByVal code As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean) As String
        Return Decode("airlines", code)
    End Function

    Public Function DecodeCityOrAirport(ByVal code As String, ByVal flag As Boolean) As String
        Return Decode("cities", code)
    End Function

    ' "HK - Confirmed": code, " - ", meaning (src takes the meaning from character 4 on).
    Public Function DecodeSegmentStatus(ByVal code As String) As String
        Dim meaning As String = Decode("statuses", code)
        Return If(meaning = code, code, code & " - " & meaning)
    End Function

    Public Function DecodeSSRType(ByVal code As String) As String
        Return Decode("ssrtypes", code)
    End Function

    Friend Shared Function Decode(ByVal table As String, ByVal code As String) As String
        Dim meaning As String = Nothing
        If code IsNot Nothing AndAlso Session.Table(table).TryGetValue(code.Trim(), meaning) Then Return meaning
        Return code
    End Function
End Class

<ComVisible(True), ProgId("LocalData.Airline")>
Public Class Airline
    Public Property Code As String

    Public ReadOnly Property Name As String
        Get
            Return LocalData.Decode("airlines", Code)
        End Get
    End Property
End Class
