' Saves the browser's rendered page as an MHT file with one configured image, reads the agent
' sign-on and PCC out of the host's reply to the "OP/W*" command, gathers the PNR's segment
' numbers, and handles several form controls. The sign-on and PCC readers each send their own
' command and turn any failure into an empty string. Return_Segment_Nos reads objXmlPNR and
' CreateMHT reads oXmlUserSettings, so both need those documents loaded first. The control
' handlers only enable, check or show other controls, start Timer1 or open the banner's target.
Imports html_to_mht.html_to_mht
Imports System.Threading
Imports System.Security.Cryptography
Imports COD = C1.Win.C1Command
Imports System.Runtime.InteropServices
Imports System.Configuration.Install
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub CreateMHT()

        ' There is no Try here, so a missing Image_Path element or an unreadable image file raises
        ' to the caller.
        Dim sPath As String = oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText
        Dim objMHT As mht
        Dim mhtImages As New mhtImageCollection
        objMHT = New mht
        ' The image stays open only until the MHT has been sent; it is always registered as Jpeg,
        ' whatever the file's real format.
        Using logo As Drawing.Image = Drawing.Image.FromFile(sPath)
            mhtImages.add(New mhtImage(logo, sPath, Drawing.Imaging.ImageFormat.Jpeg))
            objMHT.sendMHTFile(objMHT.convertHTMLToMHTString(WebBrowser1.DocumentText, mhtImages), "Booking.mht")
        End Using


    End Sub

    Private Sub btnUpdate_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.VisibleChanged

        ' Fires on both showing and hiding; a timer that is already running is left as is, not
        ' restarted.
        If Not Timer1.Enabled Then
            Timer1.Interval = 500
            Timer1.Enabled = True
            Timer1.Start()
        End If

    End Sub


    ''' <summary>
    ''' Reads the third LINE of the reply and takes its third-from-last token. Example: "a b c DEFGH
    ''' x y" gives "DEFGH"; "EFGH" is not numeric, so the result is "c" &amp; "DEF" &amp; "/" &amp;
    ''' "GH" = "cDEF/GH". A token such as "A1234" instead gives "NDC Sign-On.".
    ''' </summary>
    Function getUserSignON() As String

        Try
            Dim objXml As Xml.XmlDocument
            Dim AgentSignOn, SignOnLine As String
            Dim TokenCount As Short

            objXml = Send_FP_Command("OP/W*")

            SignOnLine = (objXml.GetElementsByTagName("LINE").Item(2)).InnerText
            TokenCount = SignOnLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries).Length

            AgentSignOn = SignOnLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(TokenCount - 3)

            If IsNumeric(AgentSignOn.Substring(1)) Then
                AgentSignOn = "NDC Sign-On."
            Else
                AgentSignOn = SignOnLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(2) & AgentSignOn.Substring(0, AgentSignOn.Length - 2) & "/" & AgentSignOn.Substring(AgentSignOn.Length - 2)
            End If

            Return AgentSignOn

        Catch ex As Exception
            ' Fewer than three LINE elements, fewer than three tokens or a one-character token all
            ' throw above and end here.
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Scans every LINE and stops at the first one holding " AG/" or " AG "; when no line matches,
    ''' the result is "".
    ''' </summary>
    Function getUserPCC() As String

        Try
            Dim objXml As Xml.XmlDocument
            Dim AgentPCC, ReplyLine As String
            Dim LastTokenIndex, i As Short

            objXml = Send_FP_Command("OP/W*")

            ReplyLine = ""
            AgentPCC = ""
            For i = 0 To objXml.GetElementsByTagName("LINE").Count - 1
                ReplyLine = (objXml.GetElementsByTagName("LINE").Item(i)).InnerText
                ' A line holding both markers takes this branch, since it is tested first.
                If ReplyLine.Contains(" AG/") Then
                    LastTokenIndex = ReplyLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries).Length - 1
                    ' LastTokenIndex - 2 is the third token from the end.
                    AgentPCC = ReplyLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(LastTokenIndex - 2)
                    ' InStr is 1-based and returns 0 when "/" is absent; as a start index it keeps
                    ' the text after the slash.
                    If InStr(AgentPCC, "/") > 0 Then
                        AgentPCC = AgentPCC.Substring(InStr(AgentPCC, "/"))
                    End If
                    Exit For
                ElseIf ReplyLine.Contains(" AG ") Then
                    LastTokenIndex = ReplyLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries).Length - 1
                    ' In this form the wanted token is the fourth from the end.
                    AgentPCC = ReplyLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)(LastTokenIndex - 3)
                    If IsNumeric(AgentPCC.Substring(1)) Then
                        AgentPCC = "NDC Sign-On."
                    Else
                        ' Drops the last two characters, so "ABCD12" becomes "ABCD".
                        AgentPCC = AgentPCC.Substring(0, AgentPCC.Length - 2)
                    End If
                    Exit For
                End If
            Next

            Return AgentPCC

        Catch ex As Exception
            Return ""
        End Try

    End Function

    Private Function Return_Segment_Nos() As Integer()
        ' Sized to the total number of air, hotel, car and ARNK segments; with none, it is an
        ' empty array.
        Dim SegmentNos(objXmlPNR.GetElementsByTagName("AirSeg").Count + _
                           objXmlPNR.GetElementsByTagName("HtlSeg").Count + _
                           objXmlPNR.GetElementsByTagName("CarSeg").Count + _
                           objXmlPNR.GetElementsByTagName("ARNK").Count - 1) As Integer

        For x As Integer = 0 To SegmentNos.Length - 1
            ' Takes the first N SegNum elements in document order, so there must be at least as
            ' many SegNum elements as counted segments, each holding an integer, or this throws.
            SegmentNos(x) = CInt(objXmlPNR.GetElementsByTagName("SegNum").Item(x).InnerText)
        Next

        ' Sorted before GetDistinctValues, so repeats sit next to each other; e.g. 2,1,2 becomes
        ' 1,2,2.
        Array.Sort(SegmentNos)
        Return GetDistinctValues(Of Integer)(SegmentNos)

    End Function
    Private Sub pcbAd_Banner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbAd_Banner.Click
        ' Tag must hold the target string; Process.Start hands it to the shell, which opens it
        ' with its default handler.
        System.Diagnostics.Process.Start(pcbAd_Banner.Tag)
    End Sub

    Private Sub pcbAd_Banner_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbAd_Banner.MouseEnter
        ' The cursor is set on the whole form, so MouseLeave must put it back.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub pcbAd_Banner_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbAd_Banner.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub rblETicket_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rblETicket.CheckedChanged

        ' The coupon-status option is usable only while the e-ticket choice is selected.
        If rblETicket.Checked = True Then
            chkCPN_Status.Enabled = True
        Else
            chkCPN_Status.Enabled = False
        End If

    End Sub

    Private Sub chkAirTypeSegment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAirTypeSegment.CheckedChanged

        ' Turning air segments back on also re-checks the ticket number, even if the user had
        ' cleared it before.
        If chkAirTypeSegment.Checked = False Then
            chkTicketNo.Checked = False
            chkTicketNo.Enabled = False
        Else
            chkTicketNo.Enabled = True
            chkTicketNo.Checked = True
        End If
    End Sub

    Private Sub chkCPN_Status_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCPN_Status.CheckedChanged

        If chkCPN_Status.Checked = True Then
            clbCPNStatus.Enabled = True
        Else
            clbCPNStatus.Enabled = False
        End If

    End Sub

    Private Sub btnTermsCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTermsCondition.Click
        ' Shows the default instance without blocking, so the user can go on using this form.
        TermsAndConditions.Show()

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class
