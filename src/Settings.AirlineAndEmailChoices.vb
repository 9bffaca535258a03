' Event handlers for the settings form that cover three areas. The airline-specific PSF option
' fills ddlAirline and shows the commission for the chosen airline from Common's air-class data.
' The email radio buttons enable or switch pages of tbEmailOptions. The airline-info lists cascade
' through Common.oXmlAirClass: picking a carrier fills class codes, and selecting the first code
' then fills its parent classes.
Option Explicit On

Imports System.Windows.Forms
Imports System.Xml

Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    Private Sub chkAirlinePSF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAirlinePSF.CheckedChanged

        ' erase all airline info
        ddlAirline.Items.Clear()

        ' Each branch keeps the tooltip text in Tag and then shows it, so the Tag always matches
        ' the box's current state.
        If chkAirlinePSF.Checked = True Then
            ddlAirline.Enabled = True
            chkAirlinePSF.Tag = "Un-check this box to use a general PSF for all Airline."
            ToolTip1.SetToolTip(chkAirlinePSF, CType(chkAirlinePSF.Tag, String))

            LoadAirlines()
        Else
            ddlAirline.Enabled = False
            chkAirlinePSF.Tag = "Check this box to use specific PSF for specific Airline."
            ToolTip1.SetToolTip(chkAirlinePSF, CType(chkAirlinePSF.Tag, String))
        End If

    End Sub

    ''' <summary>
    ''' Each typed key is replaced by the result of Common.convert_to_caps before the combo box
    ''' receives it.
    ''' </summary>
    Private Sub ddlAirline_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ddlAirline.KeyPress
        e.KeyChar = Common.convert_to_caps(e.KeyChar)
    End Sub

    Private Sub ddlAirline_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlAirline.LostFocus
        ' Leaving the list refreshes the PSF amount even if the selection did not change. Passing
        ' Nothing works because the handler ignores both arguments.
        Call ddlAirline_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ' displays the PSF value of the selected airline
    Private Sub ddlAirline_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlAirline.SelectedIndexChanged
        ' The amount is only updated when Common.loadAirClassFile returns True.
        If Common.loadAirClassFile Then
            txtPSFAmount.Value = Common.Return_Commission_from_Airclass(ddlAirline.Text, "")
        End If
    End Sub

    Private Sub ddlAirline_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ddlAirline.Validating
        Dim cb As ComboBox = CType(sender, ComboBox)

        ' Items.Contains compares against whole items, so partly typed text fails. Cancelling
        ' keeps focus in the combo box until the text matches an entry.
        If cb.Items.Contains(cb.Text) = False Then
            ErrorProvider1.SetError(cb, "Invalid value.")
            e.Cancel = True
        Else
            ErrorProvider1.Clear()
        End If
    End Sub

    Private Sub btnSetAppUpdatePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetAppUpdatePath.Click

        ' A new dialog is created on each click; if it is cancelled, txtDownloadLocation keeps its
        ' current path.
        Dim folderDialog As New FolderBrowserDialog

        ' A cancelled dialog keeps the earlier folderDialog.
        If folderDialog.ShowDialog() = DialogResult.OK Then
            txtDownloadLocation.Text = folderDialog.SelectedPath
        End If

    End Sub

    Private Sub rbOutlook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOutlook.CheckedChanged
        ' Only Outlook disables the options tab; any other choice re-enables it.
        If rbOutlook.Checked = True Then
            tbEmailOptions.Enabled = False
        Else
            tbEmailOptions.Enabled = True
        End If
    End Sub

    Private Sub rbLotusNotes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLotusNotes.CheckedChanged
        ' The page is switched only for the button being checked, not the one being cleared.
        If rbLotusNotes.Checked = True Then
            tbEmailOptions.SelectedIndex = 1
        End If
    End Sub

    Private Sub rbSMTP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSMTP.CheckedChanged
        If rbSMTP.Checked = True Then
            tbEmailOptions.SelectedIndex = 0
        End If
    End Sub

    Private Sub ddlAirlineInfo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlAirlineInfo.SelectedIndexChanged
        ddlClassCode.Items.Clear()
        ddlClassCode.Text = ""

        If Common.loadAirClassFile() Then
            Dim xNodeList As XmlNodeList

            xNodeList = Common.oXmlAirClass.SelectNodes("//ITEM[CXR=" & XPathText(ddlAirlineInfo.SelectedItem.ToString) & "]/CLASS")

            ' With no match, both lists stay cleared and no class code is selected.
            If xNodeList.Count > 0 Then
                For Each xNode As XmlNode In xNodeList
                    ddlClassCode.Items.Add(xNode.InnerText)
                Next
                ddlClassCode.Sorted = True
                ' The list is sorted after adding, so index 0 is the first item alphabetically:
                ' adding Y, C, F selects C. This selection raises
                ' ddlClassCode_SelectedIndexChanged, which fills ddlClassName.
                ddlClassCode.SelectedIndex = 0
            End If

        End If
    End Sub

    Private Sub ddlClassCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlClassCode.SelectedIndexChanged
        ddlClassName.Items.Clear()
        ddlClassName.Text = ""

        If Common.loadAirClassFile() Then
            ' This matches items on both carrier and class code and reads their PARENTCLASS
            ' values.
            Dim xNodeList As XmlNodeList = Common.oXmlAirClass.SelectNodes("//ITEM[CXR=" & XPathText(ddlAirlineInfo.SelectedItem.ToString) & "][CLASS=" & XPathText(ddlClassCode.SelectedItem.ToString) & "]/PARENTCLASS")

            If xNodeList.Count > 0 Then
                For Each xNode As XmlNode In xNodeList
                    ddlClassName.Items.Add(xNode.InnerText)
                Next

                ddlClassName.Sorted = True
                ddlClassName.SelectedIndex = 0
            End If
        End If
    End Sub

End Class
