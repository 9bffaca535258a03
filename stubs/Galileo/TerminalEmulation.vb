' Stand-in for the terminal's DAT32COM.TERMINALEMULATION object: MakeEntry("<FORMAT>entry</FORMAT>") looks the entry
' up in the session's screens\*.txt files and ResponseXML holds the screen as <RESPONSE><LINE>...</LINE></RESPONSE>.
' A screen file starts with the line ">entry"; each later line ">MD" starts the next page, which the entry MD shows.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Xml

<ComVisible(True), ProgId("DAT32COM.TERMINALEMULATION")>
Public Class TerminalEmulation
    ' The pages of the last screen shown and the page on show: one terminal, whichever object made the entry.
    Private Shared pages As List(Of List(Of String))
    Private Shared page As Integer
    Private answer As String = ""

    Public ReadOnly Property ResponseXML As String
        Get
            Return answer
        End Get
    End Property

    Public Sub MakeEntry(ByVal request As String)
        Dim entry As String = request
        Try
            Dim doc As New XmlDocument
            doc.LoadXml(request)
            entry = doc.DocumentElement.InnerText
        Catch ex As XmlException
        End Try
        entry = entry.Trim()
        Dim lines As List(Of String)
        If String.Equals(entry, "MD", StringComparison.OrdinalIgnoreCase) Then
            If pages IsNot Nothing AndAlso page + 1 < pages.Count Then
                page += 1
                lines = pages(page)
            Else
                lines = New List(Of String) From {"NO MORE PAGES"}
            End If
        Else
            pages = FindScreen(entry)
            page = 0
            lines = If(pages Is Nothing, New List(Of String) From {"INVALID ENTRY"}, pages(0))
        End If
        Dim xml As New Text.StringBuilder("<?xml version=""1.0""?><RESPONSE>")
        For Each line As String In lines
            xml.Append("<LINE>").Append(SecurityElement.Escape(line)).Append("</LINE>")
        Next
        answer = xml.Append("</RESPONSE>").ToString()
    End Sub

    ' The pages of the screen file whose first line is ">" & entry (case-insensitive), or Nothing.
    Private Shared Function FindScreen(ByVal entry As String) As List(Of List(Of String))
        Dim dir As String = Path.Combine(Session.Folder(), "screens")
        If Not Directory.Exists(dir) Then Return Nothing
        For Each file As String In Directory.GetFiles(dir, "*.txt")
            Dim text As String() = IO.File.ReadAllLines(file)
            If text.Length = 0 OrElse Not String.Equals(text(0).Trim(), ">" & entry, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim result As New List(Of List(Of String)) From {New List(Of String)}
            For i As Integer = 1 To text.Length - 1
                If text(i).Trim().ToUpperInvariant() = ">MD" Then
                    result.Add(New List(Of String))
                Else
                    result(result.Count - 1).Add(text(i))
                End If
            Next
            Return result
        Next
        Return Nothing
    End Function
End Class
