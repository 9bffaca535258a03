''' <summary>
''' Edits the terms text held in Form1.Terms_Of_Service: load fills the rich text box from it, save
''' turns the box's RTF into text with "&lt;br /&gt;" for paragraph marks and writes it back before
''' closing, and reset clears both.
''' </summary>
Public Class TermsAndConditions

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strTerms As String
        ' With an empty box, save does nothing and the form stays open.
        If txtTermsAndConditions.Text <> "" Then
            Form1.Terms_Of_Service = ""
            ' Only the piece after the last font marker is kept, so the saved text is whatever
            ' follows it.
            Dim s() As String = System.Text.RegularExpressions.Regex.Replace(txtTermsAndConditions.Rtf, "\\f0\\fs\d+", ControlChars.NullChar).Replace("\par", "<br />").Split(ControlChars.NullChar)
            ' Drops the first character and the last three, so the piece must be at least four
            ' characters long.
            strTerms = s(s.Length - 1).Substring(1, s(s.Length - 1).Length - 4)
            If strTerms.Contains(">d\fs17") Then
                strTerms = strTerms.Replace("d\fs17", "")
            End If
            If strTerms.Contains("\fs17") Then
                strTerms = strTerms.Replace("\fs17", "")
            End If
            Form1.Terms_Of_Service = strTerms
            Close()
        End If
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        txtTermsAndConditions.Text = ""
        ' Clears the stored terms at once, without waiting for save.
        Form1.Terms_Of_Service = ""
    End Sub

    Private Sub TermsAndConditions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Form1.Terms_Of_Service <> "" Then
            ' Removes "<br />" outright, so saved line breaks are not turned back into newlines.
            txtTermsAndConditions.Text = Form1.Terms_Of_Service.Replace("<br />", "")
        End If
    End Sub
End Class
