' Stand-in for the Galileo terminal: where the session folder and the code tables are, and reading them.
Imports System.IO

Friend Module Session
    ' The folder beside this dll that holds session\ and codes\.
    Private ReadOnly Home As String = Path.Combine(Path.GetDirectoryName(GetType(Session).Assembly.Location), "Galileo")

    ' The session folder: GALILEO_SESSION if set, else Galileo\session beside the dll.
    Function Folder() As String
        Dim env As String = Environment.GetEnvironmentVariable("GALILEO_SESSION")
        If Not String.IsNullOrEmpty(env) Then Return env
        Return Path.Combine(Home, "session")
    End Function

    ' The text of a file of the session, or Nothing when there is none.
    Function Read(ByVal relativePath As String) As String
        Dim p As String = Path.Combine(Folder(), relativePath)
        If Not File.Exists(p) Then Return Nothing
        Return File.ReadAllText(p)
    End Function

    ' One code table (Galileo\codes\<name>.txt, lines "CODE Decoded text"), keyed case-insensitively.
    Function Table(ByVal name As String) As Dictionary(Of String, String)
        Dim t As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each line As String In File.ReadAllLines(Path.Combine(Home, "codes", name & ".txt"))
            Dim cut As Integer = line.IndexOf(" "c)
            If cut > 0 Then t(line.Substring(0, cut)) = line.Substring(cut + 1).Trim()
        Next
        Return t
    End Function
End Module
