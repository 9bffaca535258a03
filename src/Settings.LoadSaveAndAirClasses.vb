' Lets the user edit the settings form's values and the airline/class list, and writes both back
' to two XML files. Fill_Form reads the user settings document into the controls and Save_Record
' writes them back. Both go through the shared oXmlUserSettings and oXmlAirClass documents, which
' loadUserSettings and loadAirClassFile fill. The airline handlers work differently: the add, save
' and delete buttons open their own copy of the air class file, change it and save it.
' IsExist_AirlineData then reloads the shared document, so each check sees what was last written.
Imports System.Xml
Imports System.Globalization

Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    Private Sub Get_Languages()
        Dim CI As CultureInfo

        ' Every culture is listed as its Name, a dash and its DisplayName. The invariant culture
        ' has an empty Name, so its entry starts with the dash.
        For Each CI In CultureInfo.GetCultures(CultureTypes.AllCultures)
            cmbLanguage.Items.Add(CI.Name & "-" & CI.DisplayName)
        Next

    End Sub

    ''' <summary>
    ''' Fills both airline combo boxes and the Airlines array with each distinct carrier code. It
    ''' does nothing if the air class file does not load or has no ITEM elements.
    ''' </summary>
    Private Sub LoadAirlines()
        Try
            If loadAirClassFile() Then

                Dim airlineNo As Integer = 0
                ' An ITEM is kept only when its CXR equals no earlier sibling's CXR, so each
                ' carrier code is taken once. For example, ITEMs with CXR AA, BA, AA give the
                ' nodes AA and BA.
                Dim nodes As XmlNodeList = oXmlAirClass.SelectNodes("//ITEM[not(CXR=preceding-sibling::ITEM/CXR)]/CXR") 'Commission child delete err-sol.

                If nodes.Count > 0 Then
                    ' The array gets exactly one slot per distinct code. It keeps document order,
                    ' while the combo boxes are sorted below, so index positions in the two do not
                    ' line up.
                    ReDim Airlines(nodes.Count - 1)

                    For Each tmpNode As XmlNode In nodes

                        ddlAirline.Items.Add(tmpNode.InnerText)
                        ddlAirlineInfo.Items.Add(tmpNode.InnerText)

                        Airlines(airlineNo) = tmpNode.InnerText
                        airlineNo += 1
                    Next

                    ddlAirline.Sorted = True
                    ddlAirlineInfo.Sorted = True
                    ' Setting SelectedIndex after Sorted picks the alphabetically first carrier,
                    ' not the first one in the file.
                    ddlAirline.SelectedIndex = 0
                End If
            End If

        Catch ex As XmlException

            MessageBox.Show("Error: " & ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception

            MessageBox.Show("Error: " & ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This checks oXmlAirClass, read again from the file once the save and delete handlers
    ''' have written it. The match is exact and case-sensitive on both CXR and CLASS.
    ''' </summary>
    Private Function IsExist_AirlineData(ByVal AirlineCode As String, ByVal ClassCode As String) As Boolean
        loadAirClassFile()
        If oXmlAirClass.SelectNodes("//ITEM[CXR=" & XPathText(AirlineCode) & _
        "][CLASS=" & XPathText(ClassCode) & "]").Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A code as an XPath string, so that a quote in it stays part of the code.
    ''' </summary>
    Private Function XPathText(ByVal Code As String) As String
        ' Each quote closes the XPath literal, adds a quote as a double-quoted literal, and
        ' reopens. For example, O'Hare becomes concat('O',"'",'Hare',''). The trailing '' keeps
        ' concat at the two arguments it needs when the code has no quote: BA becomes
        ' concat('BA','').
        Return "concat('" & Code.Replace("'", "',""'"",'") & "','')"
    End Function

    ''' <summary>
    ''' Switches the airline panel into add mode. The three text boxes are laid over the combo boxes
    ''' at the same spots and take the airline combo's size. Save is enabled and Delete is disabled,
    ''' which the visibility checks in the save and delete handlers rely on.
    ''' </summary>
    Private Sub btnAddAirData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAirData.Click
        btnSaveAirData.Enabled = True
        btnDeleteAirData.Enabled = False

        txtAirlineInfo.Size = ddlAirlineInfo.Size
        txtClassCode.Size = ddlAirlineInfo.Size
        txtClassName.Size = ddlAirlineInfo.Size

        txtAirlineInfo.Location = ddlAirlineInfo.Location
        txtClassCode.Location = ddlClassCode.Location
        txtClassName.Location = ddlClassName.Location

        ddlAirlineInfo.Visible = False
        ddlClassCode.Visible = False
        ddlClassName.Visible = False
        txtAirlineInfo.Visible = True
        txtClassCode.Visible = True
        txtClassName.Visible = True

        txtAirlineInfo.Focus()

        ' Each click adds the whole Airlines array to the autocomplete source again.
        If Airlines IsNot Nothing Then txtAirlineInfo.AutoCompleteCustomSource.AddRange(Airlines)
    End Sub

    ''' <summary>
    ''' Returns to browse mode, the reverse of the add button. Text typed into the boxes is only
    ''' hidden, not cleared.
    ''' </summary>
    Private Sub btnCancelAirData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelAirData.Click
        ddlAirlineInfo.Visible = True
        ddlClassCode.Visible = True
        ddlClassName.Visible = True
        btnSaveAirData.Enabled = False
        btnDeleteAirData.Enabled = True

        txtAirlineInfo.Visible = False
        txtClassCode.Visible = False
        txtClassName.Visible = False
    End Sub

    Private Sub btnSaveAirData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAirData.Click

        ' A hidden airline text box means the panel is in browse mode, so there is no new entry to
        ' save.
        If txtAirlineInfo.Visible = False Then
            MessageBox.Show("Data already exists. Press ADD button.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf txtAirlineInfo.Text.Trim() = "" Or txtClassCode.Text.Trim() = "" Then
            MessageBox.Show("Airline and/or class code missing.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf IsExist_AirlineData(txtAirlineInfo.Text.Trim(), txtClassCode.Text.Trim()) Then
            MessageBox.Show("Airline with specified class already exists.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim airClassDoc As New XmlDocument
        ' The path is the startup folder followed directly by the setting, with no separator
        ' added. The setting must therefore begin with one. Delete and Save_Record build the path
        ' the same way.
        airClassDoc.Load(Application.StartupPath() & My.Settings.AirClassFile)

        Dim newItem, newClass, newCxr, newCommission, newParentClass As XmlNode

        ' A new ITEM has its children in the order CLASS, CXR, COMMISSION, PARENTCLASS. COMMISSION
        ' starts empty until Save_Record writes an airline PSF into it.
        newItem = airClassDoc.CreateElement("ITEM")
        newClass = airClassDoc.CreateElement("CLASS")
        newClass.InnerText = txtClassCode.Text.Trim()
        newCxr = airClassDoc.CreateElement("CXR")
        newCxr.InnerText = txtAirlineInfo.Text.Trim()
        newCommission = airClassDoc.CreateElement("COMMISSION")
        newCommission.InnerText = ""
        newParentClass = airClassDoc.CreateElement("PARENTCLASS")
        ' Unlike the two codes, the class name is stored untrimmed.
        newParentClass.InnerText = txtClassName.Text

        newItem.AppendChild(newClass)
        newItem.AppendChild(newCxr)
        newItem.AppendChild(newCommission)
        newItem.AppendChild(newParentClass)

        ' The new ITEM is appended as a direct child of the root element. The delete handler
        ' depends on this when it removes entries.
        airClassDoc.DocumentElement.AppendChild(newItem)
        airClassDoc.Save(Application.StartupPath() & My.Settings.AirClassFile)

        MessageBox.Show("Airline settings saved.", ApplicationName)

        ' The flag is cleared only after the file has been written. An early exit above leaves it
        ' unchanged.
        flgAirClass = False
    End Sub

    Private Sub btnDeleteAirData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAirData.Click
        ' The delete handler works only in browse mode, on the airline and class shown in the
        ' combo boxes.
        If ddlAirlineInfo.Visible = False Then
            MessageBox.Show("Select airline first.", ApplicationName, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        ElseIf ddlAirlineInfo.Text.Trim() = "" Or ddlClassCode.Text.Trim() = "" Then
            MessageBox.Show("Airline and/or class code missing.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf IsExist_AirlineData(ddlAirlineInfo.Text.Trim(), ddlClassCode.Text.Trim()) = False Then
            MessageBox.Show("Airline with specified class doesn't exists.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim remXMLdoc As New XmlDocument
        remXMLdoc.Load(Application.StartupPath() & My.Settings.AirClassFile)

        Try
            ' SelectSingleNode returns the first matching ITEM, so if the file holds duplicates,
            ' each click removes one of them.
            Dim recordToRemove As XmlNode = remXMLdoc.SelectSingleNode("//ITEM[CXR=" & XPathText(ddlAirlineInfo.Text.Trim()) & _
                                 "][CLASS=" & XPathText(ddlClassCode.Text.Trim()) & "]")

            If recordToRemove IsNot Nothing Then
                ' RemoveChild on the root element needs the ITEM to be a direct child of it, as
                ' the save handler writes them.
                remXMLdoc.DocumentElement.RemoveChild(recordToRemove)
                remXMLdoc.Save(Application.StartupPath() & My.Settings.AirClassFile)
            Else
                ' This branch is reached when the entry disappeared from the file between the
                ' existence check and this reload.
                MessageBox.Show("Current record already deleted!", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            MessageBox.Show("Record deleted!", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            flgAirClass = False
        Catch ex As XmlException

            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SMTP is checked before Fill_Form runs, so it stays selected when the stored email
        ' default matches none of the three cases there.
        rbSMTP.Checked = True

        txtKg.Focus()
        ' Fill_Form runs before Get_Languages. The stored culture text is therefore placed in
        ' cmbLanguage before the culture list is added.
        Fill_Form()
        Get_Languages()
        tbSettings.SelectedIndex = 0
        ToolTip1.SetToolTip(btnBrowseLogo, "Browse Logo")
        tbEmailOptions.SelectedIndex = 0

    End Sub

    Private Sub Save_Record()
        Try

            ' Reloads the settings file, so values are written into a fresh copy of the document.
            ' Nothing reaches disk until the Save call at the end.
            If Not loadUserSettings() Then
                MessageBox.Show("Can't load user settings file.", ApplicationName, MessageBoxButtons.OK)
                Exit Sub
            End If

            ' Each setting is the first element with that tag name. If a tag is missing, Item(0)
            ' gives Nothing, and the exception is reported by the catch below as "Information not
            ' saved".
            With oXmlUserSettings
                .GetElementsByTagName("Updates_DownloadFolder").Item(0).InnerText = txtDownloadLocation.Text
                .GetElementsByTagName("Baggage").Item(0).Attributes("kgs").InnerText = txtKg.Text
                .GetElementsByTagName("Baggage").Item(0).Attributes("pcs").InnerText = txtPCs.Text

                ' GeneralPSFFlag "0" means the PSF is set per airline and stored in the air class
                ' file. "1" means one general amount is kept as the Commission element's text.
                ' Fill_Form reads the flag with the same meaning.
                If chkAirlinePSF.Checked Then
                    .GetElementsByTagName("Commission").Item(0).Attributes("GeneralPSFFlag").InnerText = "0"
                    If Not loadAirClassFile() Then
                        MessageBox.Show("Can't load air class file.", ApplicationName, MessageBoxButtons.OK)
                        Exit Sub
                    End If
                    ' Only the COMMISSION of the first ITEM for the selected carrier is set. A
                    ' carrier with several classes keeps the other values.
                    oXmlAirClass.SelectSingleNode("//ITEM[CXR=" & XPathText(ddlAirline.Text) & "]/COMMISSION").InnerText = txtPSFAmount.Text

                    ' The air class file is saved before the user settings file. A failure on a
                    ' later line therefore leaves this commission written while the other settings
                    ' are not.
                    oXmlAirClass.Save(Application.StartupPath() & My.Settings.AirClassFile)
                Else
                    .GetElementsByTagName("Commission").Item(0).Attributes("GeneralPSFFlag").InnerText = "1"
                    .GetElementsByTagName("Commission").Item(0).InnerText = txtPSFAmount.Text
                End If
                .GetElementsByTagName("Insurance").Item(0).InnerText = txtInsurance.Text
                .GetElementsByTagName("PSF_Text").Item(0).InnerText = txtPSF.Text
                .GetElementsByTagName("PSF_Display_Position").Item(0).InnerText = IIf(rblPSF_AfterTax.Checked, "AT", "BT")
                If rbKgs.Checked = True Then
                    ' Setting the Baggage element's InnerText replaces only its text. The kgs and
                    ' pcs attributes stay on the element.
                    .GetElementsByTagName("Baggage").Item(0).InnerText = "kgs"
                Else
                    .GetElementsByTagName("Baggage").Item(0).InnerText = "pcs"
                End If
                .GetElementsByTagName("Baggage").Item(0).Attributes("kgs").Value = txtKg.Text
                .GetElementsByTagName("Baggage").Item(0).Attributes("pcs").Value = txtPCs.Text
                .GetElementsByTagName("Name").Item(0).InnerText = txtAgentName.Text
                .GetElementsByTagName("Address").Item(0).InnerText = txtAddress.Text
                .GetElementsByTagName("Tel").Item(0).InnerText = txtPhone.Text
                .GetElementsByTagName("Image_Path").Item(0).InnerText = txtAgencyLogo.Text
                .GetElementsByTagName("Image_Width").Item(0).InnerText = txtLogoWidth.Text
                .GetElementsByTagName("CurCode").Item(0).InnerText = txtCurCode.Text
                ' The nested IIf picks SMTP, then Outlook, and falls back to Lotus Notes when
                ' neither of those buttons is checked.
                .GetElementsByTagName("EmailSettings").Item(0).Attributes("Default").InnerText = IIf(rbSMTP.Checked, EmailOptions.SMTP, IIf(rbOutlook.Checked, EmailOptions.Outlook, EmailOptions.LotusNotes))
                .GetElementsByTagName("EmailUserID").Item(0).InnerText = txtEmail.Text
                .GetElementsByTagName("EmailFrom").Item(0).InnerText = txtEmailFrom.Text
                .GetElementsByTagName("SMTP").Item(0).InnerText = txtSMTP.Text
                .GetElementsByTagName("Port").Item(0).InnerText = IIf(String.IsNullOrEmpty(txtPort.Text), "", txtPort.Text)
                ' The Boolean is stored as 1 or 0. Fill_Form reads it back with CInt and treats
                ' any nonzero value as checked.
                .GetElementsByTagName("SSLEnabled").Item(0).InnerText = IIf(chkSSLEnabled.Checked, 1, 0)
                ' When the save-password box is unchecked, Encrypt("") is stored in place of the
                ' typed password. On the next load the password comes back empty and the box
                ' unchecked. The Lotus and SMS passwords follow the same rule.
                .GetElementsByTagName("EmailPassword").Item(0).InnerText = IIf(chkEmailPassword.Checked, clsBusiness.Encrypt(txtEmailPwd.Text), clsBusiness.Encrypt(""))
                .GetElementsByTagName("Lotus_Database").Item(0).InnerText = txtLotusDatabase.Text.Trim()
                .GetElementsByTagName("Lotus_Server").Item(0).InnerText = txtLotusServer.Text.Trim()
                .GetElementsByTagName("Lotus_Password").Item(0).InnerText = IIf(chkLotusSavePassword.Checked, clsBusiness.Encrypt(txtLotusPassword.Text), clsBusiness.Encrypt(""))
                .GetElementsByTagName("SMSUserID").Item(0).InnerText = txtSMSID.Text
                .GetElementsByTagName("PersonalMsg").Item(0).InnerText = txtPersonalMsg.Text
                .GetElementsByTagName("SMSPassword").Item(0).InnerText = IIf(chkSMSPassword.Checked, clsBusiness.Encrypt(txtSMSPwd.Text), clsBusiness.Encrypt(""))

                .Save(UserSettingsFilePath)
            End With

            MessageBox.Show("Settings saved.", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Form1_Load is called directly with Nothing for both sender and e before this form
            ' closes.
            Form1.Form1_Load(Nothing, Nothing)
            Me.Close()
        Catch ex As XmlException
            MessageBox.Show("Information not saved." & vbCrLf & ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            MessageBox.Show("Information not saved." & vbCrLf & ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub Fill_Form()
        ' With Resume Next, a line that fails is skipped and loading goes on. A failure can be a
        ' missing tag, a non-numeric value in CInt, or an empty Port in a numeric control. The
        ' control for that line keeps whatever it showed before.
        On Error Resume Next
        ' Both files must load before any control is filled. The Cancel button reuses this method
        ' to throw away unsaved edits.
        If Not loadUserSettings() Then
            MessageBox.Show("Can't load user settings file.", ApplicationName, MessageBoxButtons.OK)
            Exit Sub
        End If

        If Not loadAirClassFile() Then
            MessageBox.Show("Can't load air class file.", ApplicationName, MessageBoxButtons.OK)
            Exit Sub
        End If

        With oXmlUserSettings
            grpDisplay.Enabled = True
            grpAgent.Enabled = True
            grpEmail.Enabled = True
            grpSMS.Enabled = True
            txtDownloadLocation.Text = .GetElementsByTagName("Updates_DownloadFolder").Item(0).InnerText
            ' Only the exact text "kgs" selects kilograms. Any other value, empty included,
            ' selects pieces.
            If .GetElementsByTagName("Baggage").Item(0).InnerText = "kgs" Then
                rbKgs.Checked = True
            Else
                rbPcs.Checked = True
            End If
            txtKg.Value = CInt(.GetElementsByTagName("Baggage").Item(0).Attributes("kgs").Value)
            txtPCs.Value = CInt(.GetElementsByTagName("Baggage").Item(0).Attributes("pcs").Value)

            ' A flag of "1" means a general PSF, whose amount is loaded here. Any other flag value
            ' checks the per-airline box and leaves the amount as it was.
            If .GetElementsByTagName("Commission").Item(0).Attributes("GeneralPSFFlag").InnerText = "1" Then
                chkAirlinePSF.Checked = False
                txtPSFAmount.Value = CInt(.GetElementsByTagName("Commission").Item(0).InnerText)
            Else
                chkAirlinePSF.Checked = True
            End If

            txtInsurance.Value = CInt(.GetElementsByTagName("Insurance").Item(0).InnerText)
            txtPSF.Text = .GetElementsByTagName("PSF_Text").Item(0).InnerText

            ' Only "AT" selects after tax. Any other value selects before tax.
            If .GetElementsByTagName("PSF_Display_Position").Item(0).InnerText = "AT" Then
                rblPSF_AfterTax.Checked = True
            Else
                rblPSF_BeforeTax.Checked = True
            End If

            ' Curr_Culture is read here but is not among the elements Save_Record writes.
            cmbLanguage.Text = .GetElementsByTagName("Curr_Culture").Item(0).InnerText

            txtAgentName.Text = .GetElementsByTagName("Name").Item(0).InnerText
            txtAddress.Text = .GetElementsByTagName("Address").Item(0).InnerText
            txtPhone.Text = .GetElementsByTagName("Tel").Item(0).InnerText
            txtAgencyLogo.Text = .GetElementsByTagName("Image_Path").Item(0).InnerText
            txtLogoWidth.Text = .GetElementsByTagName("Image_Width").Item(0).InnerText
            txtCurCode.Text = .GetElementsByTagName("CurCode").Item(0).InnerText
            Select Case .GetElementsByTagName("EmailSettings").Item(0).Attributes("Default").InnerText
                Case EmailOptions.SMTP : rbSMTP.Checked = True
                Case EmailOptions.Outlook : rbOutlook.Checked = True
                Case EmailOptions.LotusNotes : rbLotusNotes.Checked = True
            End Select
            txtEmail.Text = .GetElementsByTagName("EmailUserID").Item(0).InnerText
            txtEmailFrom.Text = .GetElementsByTagName("EmailFrom").Item(0).InnerText
            ' Each decrypted password is copied into its confirm box, so the confirm validators
            ' pass until the user edits one of the pair.
            txtEmailPwd.Text = clsBusiness.Decrypt(.GetElementsByTagName("EmailPassword").Item(0).InnerText)
            txtConfEmailPwd.Text = txtEmailPwd.Text
            txtSMTP.Text = .GetElementsByTagName("SMTP").Item(0).InnerText
            txtPort.Value = .GetElementsByTagName("Port").Item(0).InnerText
            chkSSLEnabled.Checked = IIf(CInt(.GetElementsByTagName("SSLEnabled").Item(0).InnerText) = 0, False, True)
            ' These checkbox assignments also raise CheckedChanged. Loading therefore enables or
            ' disables each password pair as well.
            chkEmailPassword.Checked = IIf(txtEmailPwd.Text = "", False, True)

            txtLotusDatabase.Text = .GetElementsByTagName("Lotus_Database").Item(0).InnerText
            txtLotusServer.Text = .GetElementsByTagName("Lotus_Server").Item(0).InnerText
            txtLotusPassword.Text = clsBusiness.Decrypt(.GetElementsByTagName("Lotus_Password").Item(0).InnerText)
            txtConfLotusPassword.Text = txtLotusPassword.Text
            chkLotusSavePassword.Checked = IIf(txtLotusPassword.Text = "", False, True)

            txtSMSID.Text = .GetElementsByTagName("SMSUserID").Item(0).InnerText
            ' An empty stored SMS password skips Decrypt and gives an empty box.
            txtSMSPwd.Text = IIf(.GetElementsByTagName("SMSPassword").Item(0).InnerText = "", "", clsBusiness.Decrypt(.GetElementsByTagName("SMSPassword").Item(0).InnerText))
            txtConfSMSPwd.Text = txtSMSPwd.Text
            txtPersonalMsg.Text = .GetElementsByTagName("PersonalMsg").Item(0).InnerText
            chkSMSPassword.Checked = IIf(txtSMSPwd.Text = "", False, True)

        End With
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            ' The toolbar items are told apart by their Name property, so renaming btnSave or
            ' btnCancel would stop them from working.
            Case "btnSave" : Call Save_Record()
            Case "btnCancel" : Fill_Form()
        End Select
    End Sub

    ''' <summary>
    ''' Validated fires only after Validating has passed, so the sender address copies only an email
    ''' that passed the check.
    ''' </summary>
    Private Sub txtEmail_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.Validated
        txtEmailFrom.Text = txtEmail.Text
    End Sub
    ''' <summary>
    ''' One handler checks both address boxes. Setting Cancel keeps focus in the box until its text
    ''' passes Email_Validation.
    ''' </summary>
    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmailFrom.Validating, txtEmail.Validating
        Dim objTextBox As TextBox = DirectCast(sender, TextBox)
        Dim objBusiness As Business_Layer = New Business_Layer

        If Not objBusiness.Email_Validation(objTextBox.Text) Then
            e.Cancel = True
            ErrorProvider1.SetError(objTextBox, "Invalid email address.")
            objTextBox.SelectAll()
        Else
            ' ErrorProvider1.Clear removes every error icon on the form, including those set by
            ' the password checks.
            ErrorProvider1.Clear()
        End If
    End Sub

    Private Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAirlinePSF.GotFocus, txtPSF.GotFocus, _
    txtPSFAmount.GotFocus, txtLogoWidth.GotFocus, txtCurCode.GotFocus, btnBrowseLogo.GotFocus, txtAgencyLogo.GotFocus, txtPhone.GotFocus, _
    txtAddress.GotFocus, txtAgentName.GotFocus, chkSSLEnabled.GotFocus, txtPort.GotFocus, txtSMTP.GotFocus, txtConfEmailPwd.GotFocus, _
    txtEmailPwd.GotFocus, txtEmailFrom.GotFocus, txtEmail.GotFocus, chkEmailPassword.GotFocus, txtConfSMSPwd.GotFocus, _
    txtPersonalMsg.GotFocus, chkSMSPassword.GotFocus, txtSMSPwd.GotFocus, txtSMSID.GotFocus, _
    ddlClassName.GotFocus, ddlClassCode.GotFocus, ddlAirlineInfo.GotFocus
        ' The status label shows the control's Tag text. A control with no Tag blanks the label.
        ' The MouseDown handler below does the same for the same controls.
        Dim tmpCon As Control = DirectCast(sender, Control)
        lblStatus.Visible = True
        lblStatus.Text = CType(tmpCon.Tag, String)
    End Sub
    Private Sub Control_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles chkAirlinePSF.MouseDown, txtPSF.MouseDown, _
    txtPSFAmount.MouseDown, txtLogoWidth.MouseDown, txtCurCode.MouseDown, btnBrowseLogo.MouseDown, txtAgencyLogo.MouseDown, txtPhone.MouseDown, _
    txtAddress.MouseDown, txtAgentName.MouseDown, chkSSLEnabled.MouseDown, txtPort.MouseDown, txtSMTP.MouseDown, txtConfEmailPwd.MouseDown, _
    txtEmailPwd.MouseDown, txtEmailFrom.MouseDown, txtEmail.MouseDown, chkEmailPassword.MouseDown, txtConfSMSPwd.MouseDown, _
    txtPersonalMsg.MouseDown, chkSMSPassword.MouseDown, txtSMSPwd.MouseDown, txtSMSID.MouseDown, _
    ddlClassName.MouseDown, ddlClassCode.MouseDown, ddlAirlineInfo.MouseDown

        Dim tmpCon As Control = DirectCast(sender, Control)
        lblStatus.Visible = True
        lblStatus.Text = CType(tmpCon.Tag, String)
    End Sub
    Private Sub txtConfEmailPwd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtConfEmailPwd.Validating
        ' A mismatch keeps focus in the confirm box until it matches the password above it.
        If txtConfEmailPwd.Text <> txtEmailPwd.Text Then
            ErrorProvider1.SetError(txtConfEmailPwd, "Password don't match.")
            e.Cancel = True
        Else
            ErrorProvider1.Clear()
        End If
    End Sub
    Private Sub txtConfSMSPwd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtConfSMSPwd.Validating
        If txtConfSMSPwd.Text <> txtSMSPwd.Text Then
            ErrorProvider1.SetError(txtConfSMSPwd, "Password don't match.")
            e.Cancel = True
        Else
            ErrorProvider1.Clear()
        End If
    End Sub
    Private Sub btnBrowseLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseLogo.Click
        Dim oOFile As New OpenFileDialog
        oOFile.Title = "Select Agency Logo."
        oOFile.InitialDirectory = "c:\"
        oOFile.Filter = "JPEG(*.jpg)|*.jpg|Bitmap(*.bmp)|*.bmp|GIF(*.gif)|*.gif"
        ' FilterIndex counts from 1, so JPEG is the filter offered first.
        oOFile.FilterIndex = 1
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        oOFile.RestoreDirectory = True

        If oOFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only the chosen path is kept. Save_Record later stores it as Image_Path.
            txtAgencyLogo.Text = oOFile.FileName
        End If

    End Sub

    ''' <summary>
    ''' Disabling the pair does not clear its text. Save_Record still stores an empty password while
    ''' the box is unchecked.
    ''' </summary>
    Private Sub chkEmailPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmailPassword.CheckedChanged
        If chkEmailPassword.Checked Then
            txtEmailPwd.Enabled = True
            txtConfEmailPwd.Enabled = True
        Else
            txtEmailPwd.Enabled = False
            txtConfEmailPwd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same enable and disable rule as the email pair, for the SMS password and its confirm box.
    ''' </summary>
    Private Sub chkSMSPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSMSPassword.CheckedChanged
        If chkSMSPassword.Checked Then
            txtSMSPwd.Enabled = True
            txtConfSMSPwd.Enabled = True
        Else
            txtSMSPwd.Enabled = False
            txtConfSMSPwd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule again for the Lotus password and its confirm box.
    ''' </summary>
    Private Sub chkLotusSavePassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLotusSavePassword.CheckedChanged
        If chkLotusSavePassword.Checked Then
            txtLotusPassword.Enabled = True
            txtConfLotusPassword.Enabled = True
        Else
            txtLotusPassword.Enabled = False
            txtConfLotusPassword.Enabled = False
        End If
    End Sub
End Class
