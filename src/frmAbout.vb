Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Label2.Text = My.Application.Info.Version.ToString

        lblLink.Text = My.Application.Info.Copyright & vbNewLine & _
            "All Rights reserved." & vbNewLine & My.Application.Info.Trademark

        lblLink.Links(0).LinkData = "Copyright Information"
        lblLink.Links.Add(60, 21, My.Application.Info.Trademark)

        If My.Settings.TrialFlag = "1" Then
            ' DateDiff counts whole days from ServerDate to ExpiryDate and goes negative once the
            ' expiry date has passed.
            lblTrial.Text = "Your trial version will expire" & vbNewLine & "in " & DateDiff(DateInterval.Day, ServerDate, ExpiryDate) & " days."
        Else
            lblTrial.Text = ""
        End If
    End Sub
    Private Sub lblLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLink.LinkClicked
        lblLink.Links(lblLink.Links.IndexOf(e.Link)).Visited = True
        Dim linkData As String = CType(e.Link.LinkData, String)

        ' The null check keeps StartsWith from failing on a link added without data.
        If linkData IsNot Nothing AndAlso linkData.StartsWith("www") Then
            Diagnostics.Process.Start(linkData)
        Else
            MessageBox.Show("Item clicked: " & linkData)
        End If
    End Sub

End Class
