Partial Class Settings
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Settings))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.sstSettings = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnsave1 = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbSettings = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.grpDisplay = New System.Windows.Forms.GroupBox()
        Me.rblPSF_AfterTax = New System.Windows.Forms.RadioButton()
        Me.rblPSF_BeforeTax = New System.Windows.Forms.RadioButton()
        Me.chkAirlinePSF = New System.Windows.Forms.CheckBox()
        Me.ddlAirline = New System.Windows.Forms.ComboBox()
        Me.txtPSF = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPSFAmount = New C1.Win.C1Input.C1NumericEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpUpdates = New System.Windows.Forms.GroupBox()
        Me.btnSetAppUpdatePath = New System.Windows.Forms.Button()
        Me.txtDownloadLocation = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpAgent = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtLogoWidth = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCurCode = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnBrowseLogo = New System.Windows.Forms.Button()
        Me.txtAgencyLogo = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAgentName = New System.Windows.Forms.TextBox()
        Me.lblAddReminder = New System.Windows.Forms.Label()
        Me.C1DockingTabPage5 = New C1.Win.C1Command.C1DockingTabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDeleteAirData = New System.Windows.Forms.Button()
        Me.txtClassCode = New System.Windows.Forms.TextBox()
        Me.txtClassName = New System.Windows.Forms.TextBox()
        Me.btnCancelAirData = New System.Windows.Forms.Button()
        Me.txtAirlineInfo = New System.Windows.Forms.TextBox()
        Me.btnSaveAirData = New System.Windows.Forms.Button()
        Me.btnAddAirData = New System.Windows.Forms.Button()
        Me.ddlClassName = New System.Windows.Forms.ComboBox()
        Me.ddlClassCode = New System.Windows.Forms.ComboBox()
        Me.ddlAirlineInfo = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.C1DockingTabPage4 = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpEmail = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tbEmailOptions = New C1.Win.C1Command.C1DockingTab()
        Me.tpSMTP = New C1.Win.C1Command.C1DockingTabPage()
        Me.chkSSLEnabled = New System.Windows.Forms.CheckBox()
        Me.txtPort = New C1.Win.C1Input.C1NumericEdit()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtSMTP = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtConfEmailPwd = New System.Windows.Forms.TextBox()
        Me.txtEmailPwd = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEmailFrom = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkEmailPassword = New System.Windows.Forms.CheckBox()
        Me.tpLotusNotes = New C1.Win.C1Command.C1DockingTabPage()
        Me.txtConfLotusPassword = New System.Windows.Forms.TextBox()
        Me.txtLotusPassword = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtLotusDatabase = New System.Windows.Forms.TextBox()
        Me.txtLotusServer = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.chkLotusSavePassword = New System.Windows.Forms.CheckBox()
        Me.rbLotusNotes = New System.Windows.Forms.RadioButton()
        Me.rbOutlook = New System.Windows.Forms.RadioButton()
        Me.rbSMTP = New System.Windows.Forms.RadioButton()
        Me.C1DockingTabPage3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpSMS = New System.Windows.Forms.GroupBox()
        Me.txtConfSMSPwd = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPersonalMsg = New System.Windows.Forms.TextBox()
        Me.chkSMSPassword = New System.Windows.Forms.CheckBox()
        Me.txtSMSPwd = New System.Windows.Forms.TextBox()
        Me.txtSMSID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbKgs = New System.Windows.Forms.RadioButton()
        Me.rbPcs = New System.Windows.Forms.RadioButton()
        Me.txtKg = New C1.Win.C1Input.C1NumericEdit()
        Me.txtPCs = New C1.Win.C1Input.C1NumericEdit()
        Me.txtInsurance = New C1.Win.C1Input.C1NumericEdit()
        Me.Label13 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.sstSettings.SuspendLayout()
        CType(Me.tbSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbSettings.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpDisplay.SuspendLayout()
        CType(Me.txtPSFAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUpdates.SuspendLayout()
        Me.C1DockingTabPage2.SuspendLayout()
        Me.grpAgent.SuspendLayout()
        Me.C1DockingTabPage5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.C1DockingTabPage4.SuspendLayout()
        Me.grpEmail.SuspendLayout()
        CType(Me.tbEmailOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbEmailOptions.SuspendLayout()
        Me.tpSMTP.SuspendLayout()
        CType(Me.txtPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpLotusNotes.SuspendLayout()
        Me.C1DockingTabPage3.SuspendLayout()
        Me.grpSMS.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.txtKg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPCs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsurance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSave, Me.btnCancel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(548, 25)
        Me.ToolStrip1.TabIndex = 26
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnSave
        '
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(56, 22)
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnSave.ToolTipText = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(66, 22)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnCancel.ToolTipText = "Cancel"
        '
        'sstSettings
        '
        Me.sstSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.sstSettings.Location = New System.Drawing.Point(0, 513)
        Me.sstSettings.Name = "sstSettings"
        Me.sstSettings.Size = New System.Drawing.Size(548, 22)
        Me.sstSettings.SizingGrip = False
        Me.sstSettings.TabIndex = 27
        Me.sstSettings.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(111, 17)
        Me.lblStatus.Tag = ""
        Me.lblStatus.Text = "ToolStripStatusLabel1"
        '
        'btnsave1
        '
        Me.btnsave1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnsave1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnsave1.Name = "btnsave1"
        Me.btnsave1.Size = New System.Drawing.Size(56, 22)
        Me.btnsave1.Text = "Save"
        Me.btnsave1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnCancel1
        '
        Me.btnCancel1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnCancel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel1.Name = "btnCancel1"
        Me.btnCancel1.Size = New System.Drawing.Size(66, 22)
        Me.btnCancel1.Text = "Cancel"
        Me.btnCancel1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'tbSettings
        '
        Me.tbSettings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tbSettings.Controls.Add(Me.C1DockingTabPage1)
        Me.tbSettings.Controls.Add(Me.C1DockingTabPage2)
        Me.tbSettings.Controls.Add(Me.C1DockingTabPage5)
        Me.tbSettings.Controls.Add(Me.C1DockingTabPage4)
        Me.tbSettings.Controls.Add(Me.C1DockingTabPage3)
        Me.tbSettings.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbSettings.Location = New System.Drawing.Point(12, 28)
        Me.tbSettings.Name = "tbSettings"
        Me.tbSettings.SelectedIndex = 5
        Me.tbSettings.SelectedTabBold = True
        Me.tbSettings.ShowSingleTab = False
        Me.tbSettings.Size = New System.Drawing.Size(527, 472)
        Me.tbSettings.TabIndex = 30
        Me.tbSettings.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tbSettings.TabSizeMode = CType(1, C1.Win.C1Command.TabSizeModeEnum)
        Me.tbSettings.TabsSpacing = 0
        Me.tbSettings.TabStyle = CType(1, C1.Win.C1Command.TabStyleEnum)
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Controls.Add(Me.GroupBox2)
        Me.C1DockingTabPage1.Controls.Add(Me.grpDisplay)
        Me.C1DockingTabPage1.Controls.Add(Me.grpUpdates)
        Me.C1DockingTabPage1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(2, 26)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(521, 442)
        Me.C1DockingTabPage1.TabIndex = 0
        Me.C1DockingTabPage1.Text = "Application Settings"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbLanguage)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(13, 204)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(494, 60)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Language"
        Me.GroupBox2.Visible = False
        '
        'cmbLanguage
        '
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(105, 20)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(270, 21)
        Me.cmbLanguage.TabIndex = 0
        '
        'grpDisplay
        '
        Me.grpDisplay.Controls.Add(Me.rblPSF_AfterTax)
        Me.grpDisplay.Controls.Add(Me.rblPSF_BeforeTax)
        Me.grpDisplay.Controls.Add(Me.chkAirlinePSF)
        Me.grpDisplay.Controls.Add(Me.ddlAirline)
        Me.grpDisplay.Controls.Add(Me.txtPSF)
        Me.grpDisplay.Controls.Add(Me.Label10)
        Me.grpDisplay.Controls.Add(Me.txtPSFAmount)
        Me.grpDisplay.Controls.Add(Me.Label1)
        Me.grpDisplay.Controls.Add(Me.Panel1)
        Me.grpDisplay.Enabled = False
        Me.grpDisplay.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDisplay.Location = New System.Drawing.Point(13, 84)
        Me.grpDisplay.Name = "grpDisplay"
        Me.grpDisplay.Size = New System.Drawing.Size(494, 114)
        Me.grpDisplay.TabIndex = 30
        Me.grpDisplay.TabStop = False
        Me.grpDisplay.Text = "Display"
        '
        'rblPSF_AfterTax
        '
        Me.rblPSF_AfterTax.AutoSize = True
        Me.rblPSF_AfterTax.Checked = True
        Me.rblPSF_AfterTax.Location = New System.Drawing.Point(310, 75)
        Me.rblPSF_AfterTax.Name = "rblPSF_AfterTax"
        Me.rblPSF_AfterTax.Size = New System.Drawing.Size(78, 17)
        Me.rblPSF_AfterTax.TabIndex = 19
        Me.rblPSF_AfterTax.TabStop = True
        Me.rblPSF_AfterTax.Text = "After Tax"
        Me.rblPSF_AfterTax.UseVisualStyleBackColor = True
        '
        'rblPSF_BeforeTax
        '
        Me.rblPSF_BeforeTax.AutoSize = True
        Me.rblPSF_BeforeTax.Location = New System.Drawing.Point(396, 75)
        Me.rblPSF_BeforeTax.Name = "rblPSF_BeforeTax"
        Me.rblPSF_BeforeTax.Size = New System.Drawing.Size(88, 17)
        Me.rblPSF_BeforeTax.TabIndex = 20
        Me.rblPSF_BeforeTax.Text = "Before Tax"
        Me.rblPSF_BeforeTax.UseVisualStyleBackColor = True
        '
        'chkAirlinePSF
        '
        Me.chkAirlinePSF.AutoSize = True
        Me.chkAirlinePSF.Location = New System.Drawing.Point(85, 51)
        Me.chkAirlinePSF.Name = "chkAirlinePSF"
        Me.chkAirlinePSF.Size = New System.Drawing.Size(141, 17)
        Me.chkAirlinePSF.TabIndex = 3
        Me.chkAirlinePSF.Tag = "Check this box to use specific PSF for specific Airline."
        Me.chkAirlinePSF.Text = "Specific PSF/Airline:"
        Me.chkAirlinePSF.UseVisualStyleBackColor = True
        '
        'ddlAirline
        '
        Me.ddlAirline.Enabled = False
        Me.ddlAirline.FormattingEnabled = True
        Me.ddlAirline.Location = New System.Drawing.Point(235, 48)
        Me.ddlAirline.Name = "ddlAirline"
        Me.ddlAirline.Size = New System.Drawing.Size(70, 21)
        Me.ddlAirline.TabIndex = 4
        '
        'txtPSF
        '
        Me.txtPSF.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtPSF.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPSF.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPSF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPSF.Location = New System.Drawing.Point(105, 73)
        Me.txtPSF.Name = "txtPSF"
        Me.txtPSF.Size = New System.Drawing.Size(200, 21)
        Me.txtPSF.TabIndex = 7
        Me.txtPSF.Tag = "Customized text to be displayed as service fee."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(41, 77)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "PSF Text:"
        '
        'txtPSFAmount
        '
        Me.txtPSFAmount.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtPSFAmount.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtPSFAmount.DisplayFormat.NullText = "0"
        Me.txtPSFAmount.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtPSFAmount.EditFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtPSFAmount.ErrorInfo.ErrorMessage = "Value should be between 0-100"
        Me.txtPSFAmount.ErrorInfo.ErrorMessageCaption = "Boomerang"
        Me.txtPSFAmount.ErrorInfo.ErrorProvider = Me.ErrorProvider1
        Me.txtPSFAmount.ErrorInfo.ShowErrorMessage = False
        Me.txtPSFAmount.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtPSFAmount.Location = New System.Drawing.Point(401, 48)
        Me.txtPSFAmount.MaxLength = 2
        Me.txtPSFAmount.Name = "txtPSFAmount"
        Me.txtPSFAmount.NullText = "0"
        Me.txtPSFAmount.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(0, Decimal), CType(100, Decimal), True, True)})
        Me.txtPSFAmount.Size = New System.Drawing.Size(70, 21)
        Me.txtPSFAmount.TabIndex = 6
        Me.txtPSFAmount.Tag = "Service Fee charged in percent of Basic Fare. Value should be between 0-100."
        Me.txtPSFAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPSFAmount.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(336, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "PSF (%):"
        '
        'grpUpdates
        '
        Me.grpUpdates.Controls.Add(Me.btnSetAppUpdatePath)
        Me.grpUpdates.Controls.Add(Me.txtDownloadLocation)
        Me.grpUpdates.Controls.Add(Me.Label23)
        Me.grpUpdates.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpUpdates.Location = New System.Drawing.Point(13, 18)
        Me.grpUpdates.Name = "grpUpdates"
        Me.grpUpdates.Size = New System.Drawing.Size(494, 60)
        Me.grpUpdates.TabIndex = 29
        Me.grpUpdates.TabStop = False
        Me.grpUpdates.Text = "Application Updates"
        '
        'btnSetAppUpdatePath
        '
        Me.btnSetAppUpdatePath.Location = New System.Drawing.Point(396, 19)
        Me.btnSetAppUpdatePath.Name = "btnSetAppUpdatePath"
        Me.btnSetAppUpdatePath.Size = New System.Drawing.Size(75, 23)
        Me.btnSetAppUpdatePath.TabIndex = 20
        Me.btnSetAppUpdatePath.Text = "Browse"
        Me.btnSetAppUpdatePath.UseVisualStyleBackColor = True
        '
        'txtDownloadLocation
        '
        Me.txtDownloadLocation.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtDownloadLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtDownloadLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDownloadLocation.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDownloadLocation.Location = New System.Drawing.Point(105, 20)
        Me.txtDownloadLocation.Name = "txtDownloadLocation"
        Me.txtDownloadLocation.Size = New System.Drawing.Size(285, 21)
        Me.txtDownloadLocation.TabIndex = 7
        Me.txtDownloadLocation.Tag = "Customized text to be displayed as service fee."
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(44, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(59, 13)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "Location:"
        '
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.Controls.Add(Me.grpAgent)
        Me.C1DockingTabPage2.Location = New System.Drawing.Point(2, 26)
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Size = New System.Drawing.Size(521, 442)
        Me.C1DockingTabPage2.TabIndex = 1
        Me.C1DockingTabPage2.Text = "Agency Info"
        '
        'grpAgent
        '
        Me.grpAgent.Controls.Add(Me.Label19)
        Me.grpAgent.Controls.Add(Me.txtLogoWidth)
        Me.grpAgent.Controls.Add(Me.Label2)
        Me.grpAgent.Controls.Add(Me.txtCurCode)
        Me.grpAgent.Controls.Add(Me.Label20)
        Me.grpAgent.Controls.Add(Me.btnBrowseLogo)
        Me.grpAgent.Controls.Add(Me.txtAgencyLogo)
        Me.grpAgent.Controls.Add(Me.Label21)
        Me.grpAgent.Controls.Add(Me.txtPhone)
        Me.grpAgent.Controls.Add(Me.Label18)
        Me.grpAgent.Controls.Add(Me.txtAddress)
        Me.grpAgent.Controls.Add(Me.Label16)
        Me.grpAgent.Controls.Add(Me.txtAgentName)
        Me.grpAgent.Controls.Add(Me.lblAddReminder)
        Me.grpAgent.Enabled = False
        Me.grpAgent.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAgent.Location = New System.Drawing.Point(13, 18)
        Me.grpAgent.Name = "grpAgent"
        Me.grpAgent.Size = New System.Drawing.Size(494, 156)
        Me.grpAgent.TabIndex = 3
        Me.grpAgent.TabStop = False
        Me.grpAgent.Text = "Agent Information"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(413, 99)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "(%)"
        '
        'txtLogoWidth
        '
        Me.txtLogoWidth.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtLogoWidth.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLogoWidth.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLogoWidth.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogoWidth.Location = New System.Drawing.Point(337, 95)
        Me.txtLogoWidth.Name = "txtLogoWidth"
        Me.txtLogoWidth.Size = New System.Drawing.Size(70, 21)
        Me.txtLogoWidth.TabIndex = 5
        Me.txtLogoWidth.Tag = "Enter the desired image size in percent of the total page width. Enter 100 for Im" & _
            "age to be used as banner."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(56, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Crncy:"
        '
        'txtCurCode
        '
        Me.txtCurCode.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtCurCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCurCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCurCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurCode.Location = New System.Drawing.Point(105, 120)
        Me.txtCurCode.Name = "txtCurCode"
        Me.txtCurCode.Size = New System.Drawing.Size(149, 21)
        Me.txtCurCode.TabIndex = 6
        Me.txtCurCode.Tag = "Enter currency code. As defined in your AAT table."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(299, 99)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "Size:"
        '
        'btnBrowseLogo
        '
        Me.btnBrowseLogo.BackColor = System.Drawing.Color.Transparent
        Me.btnBrowseLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnBrowseLogo.FlatAppearance.BorderSize = 0
        Me.btnBrowseLogo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowseLogo.ForeColor = System.Drawing.Color.Transparent
        Me.btnBrowseLogo.Image = My.Resources.Resources.pictures_32x32
        Me.btnBrowseLogo.Location = New System.Drawing.Point(254, 92)
        Me.btnBrowseLogo.Name = "btnBrowseLogo"
        Me.btnBrowseLogo.Size = New System.Drawing.Size(26, 26)
        Me.btnBrowseLogo.TabIndex = 4
        Me.btnBrowseLogo.Tag = "Browse Agency Logo."
        Me.btnBrowseLogo.UseVisualStyleBackColor = False
        '
        'txtAgencyLogo
        '
        Me.txtAgencyLogo.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtAgencyLogo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtAgencyLogo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAgencyLogo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgencyLogo.Location = New System.Drawing.Point(105, 95)
        Me.txtAgencyLogo.Name = "txtAgencyLogo"
        Me.txtAgencyLogo.Size = New System.Drawing.Size(149, 21)
        Me.txtAgencyLogo.TabIndex = 3
        Me.txtAgencyLogo.Tag = "Enter the location of Agency Logo or browse."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(17, 99)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(85, 13)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "Agency Logo:"
        '
        'txtPhone
        '
        Me.txtPhone.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtPhone.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPhone.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPhone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(337, 20)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(134, 21)
        Me.txtPhone.TabIndex = 1
        Me.txtPhone.Tag = "Enter Agency phone number."
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(288, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "Phone:"
        '
        'txtAddress
        '
        Me.txtAddress.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtAddress.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtAddress.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAddress.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(105, 45)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(366, 45)
        Me.txtAddress.TabIndex = 2
        Me.txtAddress.Tag = "Agency address."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(45, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 13)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Address:"
        '
        'txtAgentName
        '
        Me.txtAgentName.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtAgentName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgentName.Location = New System.Drawing.Point(105, 20)
        Me.txtAgentName.Name = "txtAgentName"
        Me.txtAgentName.Size = New System.Drawing.Size(149, 21)
        Me.txtAgentName.TabIndex = 0
        Me.txtAgentName.Tag = "Enter Agent name, leave it blank for default."
        '
        'lblAddReminder
        '
        Me.lblAddReminder.AutoSize = True
        Me.lblAddReminder.Location = New System.Drawing.Point(58, 24)
        Me.lblAddReminder.Name = "lblAddReminder"
        Me.lblAddReminder.Size = New System.Drawing.Size(45, 13)
        Me.lblAddReminder.TabIndex = 6
        Me.lblAddReminder.Text = "Name:"
        '
        'C1DockingTabPage5
        '
        Me.C1DockingTabPage5.Controls.Add(Me.GroupBox1)
        Me.C1DockingTabPage5.Location = New System.Drawing.Point(2, 26)
        Me.C1DockingTabPage5.Name = "C1DockingTabPage5"
        Me.C1DockingTabPage5.Size = New System.Drawing.Size(521, 442)
        Me.C1DockingTabPage5.TabIndex = 4
        Me.C1DockingTabPage5.Text = "Airline"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnDeleteAirData)
        Me.GroupBox1.Controls.Add(Me.txtClassCode)
        Me.GroupBox1.Controls.Add(Me.txtClassName)
        Me.GroupBox1.Controls.Add(Me.btnCancelAirData)
        Me.GroupBox1.Controls.Add(Me.txtAirlineInfo)
        Me.GroupBox1.Controls.Add(Me.btnSaveAirData)
        Me.GroupBox1.Controls.Add(Me.btnAddAirData)
        Me.GroupBox1.Controls.Add(Me.ddlClassName)
        Me.GroupBox1.Controls.Add(Me.ddlClassCode)
        Me.GroupBox1.Controls.Add(Me.ddlAirlineInfo)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(494, 123)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Airline Classes"
        '
        'btnDeleteAirData
        '
        Me.btnDeleteAirData.Location = New System.Drawing.Point(331, 85)
        Me.btnDeleteAirData.Name = "btnDeleteAirData"
        Me.btnDeleteAirData.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteAirData.TabIndex = 9
        Me.btnDeleteAirData.Text = "Delete"
        Me.btnDeleteAirData.UseVisualStyleBackColor = True
        '
        'txtClassCode
        '
        Me.txtClassCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtClassCode.Location = New System.Drawing.Point(370, 17)
        Me.txtClassCode.MaxLength = 2
        Me.txtClassCode.Name = "txtClassCode"
        Me.txtClassCode.Size = New System.Drawing.Size(35, 21)
        Me.txtClassCode.TabIndex = 4
        Me.txtClassCode.Visible = False
        '
        'txtClassName
        '
        Me.txtClassName.Location = New System.Drawing.Point(405, 17)
        Me.txtClassName.Name = "txtClassName"
        Me.txtClassName.Size = New System.Drawing.Size(35, 21)
        Me.txtClassName.TabIndex = 5
        Me.txtClassName.Visible = False
        '
        'btnCancelAirData
        '
        Me.btnCancelAirData.Location = New System.Drawing.Point(169, 85)
        Me.btnCancelAirData.Name = "btnCancelAirData"
        Me.btnCancelAirData.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelAirData.TabIndex = 7
        Me.btnCancelAirData.Text = "Cancel"
        Me.btnCancelAirData.UseVisualStyleBackColor = True
        '
        'txtAirlineInfo
        '
        Me.txtAirlineInfo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAirlineInfo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAirlineInfo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAirlineInfo.Location = New System.Drawing.Point(335, 17)
        Me.txtAirlineInfo.MaxLength = 3
        Me.txtAirlineInfo.Name = "txtAirlineInfo"
        Me.txtAirlineInfo.Size = New System.Drawing.Size(35, 21)
        Me.txtAirlineInfo.TabIndex = 3
        Me.txtAirlineInfo.Visible = False
        '
        'btnSaveAirData
        '
        Me.btnSaveAirData.Enabled = False
        Me.btnSaveAirData.Location = New System.Drawing.Point(250, 85)
        Me.btnSaveAirData.Name = "btnSaveAirData"
        Me.btnSaveAirData.Size = New System.Drawing.Size(75, 23)
        Me.btnSaveAirData.TabIndex = 8
        Me.btnSaveAirData.Text = "Save"
        Me.btnSaveAirData.UseVisualStyleBackColor = True
        '
        'btnAddAirData
        '
        Me.btnAddAirData.Location = New System.Drawing.Point(88, 85)
        Me.btnAddAirData.Name = "btnAddAirData"
        Me.btnAddAirData.Size = New System.Drawing.Size(75, 23)
        Me.btnAddAirData.TabIndex = 6
        Me.btnAddAirData.Text = "Add"
        Me.btnAddAirData.UseVisualStyleBackColor = True
        '
        'ddlClassName
        '
        Me.ddlClassName.FormattingEnabled = True
        Me.ddlClassName.Location = New System.Drawing.Point(336, 42)
        Me.ddlClassName.Name = "ddlClassName"
        Me.ddlClassName.Size = New System.Drawing.Size(134, 21)
        Me.ddlClassName.TabIndex = 2
        Me.ddlClassName.Tag = "Class names."
        '
        'ddlClassCode
        '
        Me.ddlClassCode.FormattingEnabled = True
        Me.ddlClassCode.Location = New System.Drawing.Point(105, 42)
        Me.ddlClassCode.Name = "ddlClassCode"
        Me.ddlClassCode.Size = New System.Drawing.Size(134, 21)
        Me.ddlClassCode.TabIndex = 1
        Me.ddlClassCode.Tag = "Select airline class codes."
        '
        'ddlAirlineInfo
        '
        Me.ddlAirlineInfo.FormattingEnabled = True
        Me.ddlAirlineInfo.Location = New System.Drawing.Point(105, 17)
        Me.ddlAirlineInfo.Name = "ddlAirlineInfo"
        Me.ddlAirlineInfo.Size = New System.Drawing.Size(134, 21)
        Me.ddlAirlineInfo.TabIndex = 0
        Me.ddlAirlineInfo.Tag = "Select Airline."
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(250, 46)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 13)
        Me.Label28.TabIndex = 11
        Me.Label28.Text = "Class Name:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(26, 46)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(77, 13)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Class Code:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(55, 21)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(48, 13)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "Airline:"
        '
        'C1DockingTabPage4
        '
        Me.C1DockingTabPage4.Controls.Add(Me.grpEmail)
        Me.C1DockingTabPage4.Location = New System.Drawing.Point(2, 26)
        Me.C1DockingTabPage4.Name = "C1DockingTabPage4"
        Me.C1DockingTabPage4.Size = New System.Drawing.Size(521, 442)
        Me.C1DockingTabPage4.TabIndex = 3
        Me.C1DockingTabPage4.Text = "Email Settings"
        '
        'grpEmail
        '
        Me.grpEmail.Controls.Add(Me.Label22)
        Me.grpEmail.Controls.Add(Me.tbEmailOptions)
        Me.grpEmail.Controls.Add(Me.rbLotusNotes)
        Me.grpEmail.Controls.Add(Me.rbOutlook)
        Me.grpEmail.Controls.Add(Me.rbSMTP)
        Me.grpEmail.Enabled = False
        Me.grpEmail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEmail.Location = New System.Drawing.Point(13, 18)
        Me.grpEmail.Name = "grpEmail"
        Me.grpEmail.Size = New System.Drawing.Size(494, 190)
        Me.grpEmail.TabIndex = 4
        Me.grpEmail.TabStop = False
        Me.grpEmail.Text = "Email"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(14, 21)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(88, 13)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "Default Email:"
        '
        'tbEmailOptions
        '
        Me.tbEmailOptions.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tbEmailOptions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbEmailOptions.Controls.Add(Me.tpSMTP)
        Me.tbEmailOptions.Controls.Add(Me.tpLotusNotes)
        Me.tbEmailOptions.Location = New System.Drawing.Point(13, 45)
        Me.tbEmailOptions.Name = "tbEmailOptions"
        Me.tbEmailOptions.SelectedIndex = 2
        Me.tbEmailOptions.SelectedTabBold = True
        Me.tbEmailOptions.ShowSingleTab = False
        Me.tbEmailOptions.Size = New System.Drawing.Size(475, 138)
        Me.tbEmailOptions.TabIndex = 25
        Me.tbEmailOptions.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tbEmailOptions.TabSizeMode = CType(1, C1.Win.C1Command.TabSizeModeEnum)
        Me.tbEmailOptions.TabsSpacing = 0
        '
        'tpSMTP
        '
        Me.tpSMTP.Controls.Add(Me.chkSSLEnabled)
        Me.tpSMTP.Controls.Add(Me.txtPort)
        Me.tpSMTP.Controls.Add(Me.Label12)
        Me.tpSMTP.Controls.Add(Me.txtSMTP)
        Me.tpSMTP.Controls.Add(Me.Label11)
        Me.tpSMTP.Controls.Add(Me.txtConfEmailPwd)
        Me.tpSMTP.Controls.Add(Me.txtEmailPwd)
        Me.tpSMTP.Controls.Add(Me.Label8)
        Me.tpSMTP.Controls.Add(Me.Label9)
        Me.tpSMTP.Controls.Add(Me.txtEmailFrom)
        Me.tpSMTP.Controls.Add(Me.txtEmail)
        Me.tpSMTP.Controls.Add(Me.Label6)
        Me.tpSMTP.Controls.Add(Me.Label7)
        Me.tpSMTP.Controls.Add(Me.chkEmailPassword)
        Me.tpSMTP.Location = New System.Drawing.Point(0, 25)
        Me.tpSMTP.Name = "tpSMTP"
        Me.tpSMTP.Size = New System.Drawing.Size(475, 113)
        Me.tpSMTP.TabIndex = 0
        Me.tpSMTP.Text = "SMTP"
        '
        'chkSSLEnabled
        '
        Me.chkSSLEnabled.AutoSize = True
        Me.chkSSLEnabled.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSSLEnabled.Location = New System.Drawing.Point(246, 61)
        Me.chkSSLEnabled.Name = "chkSSLEnabled"
        Me.chkSSLEnabled.Size = New System.Drawing.Size(97, 17)
        Me.chkSSLEnabled.TabIndex = 26
        Me.chkSSLEnabled.Tag = "Check this box if your SMTP server uses SSL. if you are unsure then leave it unch" & _
            "ecked."
        Me.chkSSLEnabled.Text = "SSL Enabled"
        Me.chkSSLEnabled.UseVisualStyleBackColor = True
        '
        'txtPort
        '
        Me.txtPort.DataType = GetType(Integer)
        Me.txtPort.DisplayFormat.EmptyAsNull = False
        Me.txtPort.DisplayFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtPort.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtPort.EditFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtPort.EmptyAsNull = True
        Me.txtPort.ErrorInfo.ErrorMessage = "Invalid value."
        Me.txtPort.ErrorInfo.ErrorProvider = Me.ErrorProvider1
        Me.txtPort.ErrorInfo.ShowErrorMessage = False
        Me.txtPort.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtPort.Location = New System.Drawing.Point(83, 84)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(Nothing, CType(9999, Long), True, True)})
        Me.txtPort.Size = New System.Drawing.Size(134, 21)
        Me.txtPort.TabIndex = 27
        Me.txtPort.Tag = "Enter the port given by your email provider. Only numeric input upto 4 digits all" & _
            "owed."
        Me.txtPort.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(46, 88)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Port:"
        '
        'txtSMTP
        '
        Me.txtSMTP.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtSMTP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSMTP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSMTP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTP.Location = New System.Drawing.Point(83, 59)
        Me.txtSMTP.Name = "txtSMTP"
        Me.txtSMTP.Size = New System.Drawing.Size(134, 21)
        Me.txtSMTP.TabIndex = 25
        Me.txtSMTP.Tag = "SMTP server address. Use help file or contact tech staff."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(38, 63)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 13)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "SMTP:"
        '
        'txtConfEmailPwd
        '
        Me.txtConfEmailPwd.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtConfEmailPwd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtConfEmailPwd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtConfEmailPwd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfEmailPwd.Location = New System.Drawing.Point(315, 34)
        Me.txtConfEmailPwd.MaxLength = 15
        Me.txtConfEmailPwd.Name = "txtConfEmailPwd"
        Me.txtConfEmailPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfEmailPwd.Size = New System.Drawing.Size(134, 21)
        Me.txtConfEmailPwd.TabIndex = 24
        Me.txtConfEmailPwd.Tag = "Confirm email password."
        '
        'txtEmailPwd
        '
        Me.txtEmailPwd.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtEmailPwd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtEmailPwd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtEmailPwd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailPwd.Location = New System.Drawing.Point(83, 34)
        Me.txtEmailPwd.MaxLength = 15
        Me.txtEmailPwd.Name = "txtEmailPwd"
        Me.txtEmailPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEmailPwd.Size = New System.Drawing.Size(134, 21)
        Me.txtEmailPwd.TabIndex = 23
        Me.txtEmailPwd.Tag = "Email password."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(228, 38)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Confirm Pwd:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Password:"
        '
        'txtEmailFrom
        '
        Me.txtEmailFrom.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtEmailFrom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailFrom.Location = New System.Drawing.Point(315, 9)
        Me.txtEmailFrom.Name = "txtEmailFrom"
        Me.txtEmailFrom.Size = New System.Drawing.Size(134, 21)
        Me.txtEmailFrom.TabIndex = 22
        Me.txtEmailFrom.Tag = "Email address that will be displayed."
        '
        'txtEmail
        '
        Me.txtEmail.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(83, 9)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(134, 21)
        Me.txtEmail.TabIndex = 21
        Me.txtEmail.Tag = "Email address required for authentication."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(241, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Email Disp:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 13)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Email Addr:"
        '
        'chkEmailPassword
        '
        Me.chkEmailPassword.AutoSize = True
        Me.chkEmailPassword.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEmailPassword.Checked = True
        Me.chkEmailPassword.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmailPassword.Location = New System.Drawing.Point(230, 86)
        Me.chkEmailPassword.Name = "chkEmailPassword"
        Me.chkEmailPassword.Size = New System.Drawing.Size(113, 17)
        Me.chkEmailPassword.TabIndex = 28
        Me.chkEmailPassword.Tag = "Save password in file."
        Me.chkEmailPassword.Text = "Save Password"
        Me.chkEmailPassword.UseVisualStyleBackColor = True
        '
        'tpLotusNotes
        '
        Me.tpLotusNotes.Controls.Add(Me.txtConfLotusPassword)
        Me.tpLotusNotes.Controls.Add(Me.txtLotusPassword)
        Me.tpLotusNotes.Controls.Add(Me.Label24)
        Me.tpLotusNotes.Controls.Add(Me.Label25)
        Me.tpLotusNotes.Controls.Add(Me.txtLotusDatabase)
        Me.tpLotusNotes.Controls.Add(Me.txtLotusServer)
        Me.tpLotusNotes.Controls.Add(Me.Label26)
        Me.tpLotusNotes.Controls.Add(Me.Label27)
        Me.tpLotusNotes.Controls.Add(Me.chkLotusSavePassword)
        Me.tpLotusNotes.Location = New System.Drawing.Point(0, 25)
        Me.tpLotusNotes.Name = "tpLotusNotes"
        Me.tpLotusNotes.Size = New System.Drawing.Size(475, 113)
        Me.tpLotusNotes.TabIndex = 2
        Me.tpLotusNotes.Text = "LotusNotes"
        '
        'txtConfLotusPassword
        '
        Me.txtConfLotusPassword.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtConfLotusPassword.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtConfLotusPassword.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtConfLotusPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfLotusPassword.Location = New System.Drawing.Point(315, 34)
        Me.txtConfLotusPassword.MaxLength = 15
        Me.txtConfLotusPassword.Name = "txtConfLotusPassword"
        Me.txtConfLotusPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfLotusPassword.Size = New System.Drawing.Size(134, 21)
        Me.txtConfLotusPassword.TabIndex = 38
        Me.txtConfLotusPassword.Tag = "Confirm email password."
        '
        'txtLotusPassword
        '
        Me.txtLotusPassword.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtLotusPassword.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLotusPassword.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLotusPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLotusPassword.Location = New System.Drawing.Point(83, 34)
        Me.txtLotusPassword.MaxLength = 15
        Me.txtLotusPassword.Name = "txtLotusPassword"
        Me.txtLotusPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtLotusPassword.Size = New System.Drawing.Size(134, 21)
        Me.txtLotusPassword.TabIndex = 37
        Me.txtLotusPassword.Tag = "Email password."
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(228, 38)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(85, 13)
        Me.Label24.TabIndex = 46
        Me.Label24.Text = "Confirm Pwd:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(15, 38)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(66, 13)
        Me.Label25.TabIndex = 45
        Me.Label25.Text = "Password:"
        '
        'txtLotusDatabase
        '
        Me.txtLotusDatabase.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtLotusDatabase.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLotusDatabase.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLotusDatabase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLotusDatabase.Location = New System.Drawing.Point(315, 9)
        Me.txtLotusDatabase.Name = "txtLotusDatabase"
        Me.txtLotusDatabase.Size = New System.Drawing.Size(134, 21)
        Me.txtLotusDatabase.TabIndex = 36
        Me.txtLotusDatabase.Tag = "Email address that will be displayed."
        '
        'txtLotusServer
        '
        Me.txtLotusServer.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtLotusServer.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLotusServer.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLotusServer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLotusServer.Location = New System.Drawing.Point(83, 9)
        Me.txtLotusServer.Name = "txtLotusServer"
        Me.txtLotusServer.Size = New System.Drawing.Size(134, 21)
        Me.txtLotusServer.TabIndex = 35
        Me.txtLotusServer.Tag = "Email address required for authentication."
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(247, 13)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(66, 13)
        Me.Label26.TabIndex = 44
        Me.Label26.Text = "Database:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(30, 13)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(51, 13)
        Me.Label27.TabIndex = 43
        Me.Label27.Text = "Server:"
        '
        'chkLotusSavePassword
        '
        Me.chkLotusSavePassword.AutoSize = True
        Me.chkLotusSavePassword.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLotusSavePassword.Checked = True
        Me.chkLotusSavePassword.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLotusSavePassword.Location = New System.Drawing.Point(237, 61)
        Me.chkLotusSavePassword.Name = "chkLotusSavePassword"
        Me.chkLotusSavePassword.Size = New System.Drawing.Size(113, 17)
        Me.chkLotusSavePassword.TabIndex = 42
        Me.chkLotusSavePassword.Tag = "Save password in file."
        Me.chkLotusSavePassword.Text = "Save Password"
        Me.chkLotusSavePassword.UseVisualStyleBackColor = True
        '
        'rbLotusNotes
        '
        Me.rbLotusNotes.AutoSize = True
        Me.rbLotusNotes.Location = New System.Drawing.Point(246, 19)
        Me.rbLotusNotes.Name = "rbLotusNotes"
        Me.rbLotusNotes.Size = New System.Drawing.Size(91, 17)
        Me.rbLotusNotes.TabIndex = 23
        Me.rbLotusNotes.TabStop = True
        Me.rbLotusNotes.Tag = "Set your default emailing option."
        Me.rbLotusNotes.Text = "Lotus Notes"
        Me.rbLotusNotes.UseVisualStyleBackColor = True
        '
        'rbOutlook
        '
        Me.rbOutlook.AutoSize = True
        Me.rbOutlook.Location = New System.Drawing.Point(171, 19)
        Me.rbOutlook.Name = "rbOutlook"
        Me.rbOutlook.Size = New System.Drawing.Size(69, 17)
        Me.rbOutlook.TabIndex = 22
        Me.rbOutlook.TabStop = True
        Me.rbOutlook.Tag = "Set your default emailing option."
        Me.rbOutlook.Text = "Outlook"
        Me.rbOutlook.UseVisualStyleBackColor = True
        '
        'rbSMTP
        '
        Me.rbSMTP.AutoSize = True
        Me.rbSMTP.Location = New System.Drawing.Point(108, 19)
        Me.rbSMTP.Name = "rbSMTP"
        Me.rbSMTP.Size = New System.Drawing.Size(56, 17)
        Me.rbSMTP.TabIndex = 21
        Me.rbSMTP.TabStop = True
        Me.rbSMTP.Tag = "Set your default emailing option."
        Me.rbSMTP.Text = "SMTP"
        Me.rbSMTP.UseVisualStyleBackColor = True
        '
        'C1DockingTabPage3
        '
        Me.C1DockingTabPage3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.C1DockingTabPage3.Controls.Add(Me.grpSMS)
        Me.C1DockingTabPage3.Location = New System.Drawing.Point(2, 26)
        Me.C1DockingTabPage3.Name = "C1DockingTabPage3"
        Me.C1DockingTabPage3.Size = New System.Drawing.Size(521, 442)
        Me.C1DockingTabPage3.TabIndex = 2
        Me.C1DockingTabPage3.Text = "SMS"
        '
        'grpSMS
        '
        Me.grpSMS.Controls.Add(Me.txtConfSMSPwd)
        Me.grpSMS.Controls.Add(Me.Label17)
        Me.grpSMS.Controls.Add(Me.Label5)
        Me.grpSMS.Controls.Add(Me.txtPersonalMsg)
        Me.grpSMS.Controls.Add(Me.chkSMSPassword)
        Me.grpSMS.Controls.Add(Me.txtSMSPwd)
        Me.grpSMS.Controls.Add(Me.txtSMSID)
        Me.grpSMS.Controls.Add(Me.Label3)
        Me.grpSMS.Controls.Add(Me.Label4)
        Me.grpSMS.Enabled = False
        Me.grpSMS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSMS.Location = New System.Drawing.Point(13, 18)
        Me.grpSMS.Name = "grpSMS"
        Me.grpSMS.Size = New System.Drawing.Size(494, 123)
        Me.grpSMS.TabIndex = 5
        Me.grpSMS.TabStop = False
        Me.grpSMS.Text = "SMS"
        '
        'txtConfSMSPwd
        '
        Me.txtConfSMSPwd.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtConfSMSPwd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtConfSMSPwd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtConfSMSPwd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfSMSPwd.Location = New System.Drawing.Point(337, 41)
        Me.txtConfSMSPwd.Name = "txtConfSMSPwd"
        Me.txtConfSMSPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfSMSPwd.Size = New System.Drawing.Size(134, 21)
        Me.txtConfSMSPwd.TabIndex = 3
        Me.txtConfSMSPwd.Tag = "Enter SMS password provided by Galileo."
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(250, 45)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(85, 13)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "Confirm Pwd:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Personal Msg:"
        '
        'txtPersonalMsg
        '
        Me.txtPersonalMsg.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtPersonalMsg.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPersonalMsg.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPersonalMsg.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPersonalMsg.Location = New System.Drawing.Point(105, 67)
        Me.txtPersonalMsg.MaxLength = 49
        Me.txtPersonalMsg.Multiline = True
        Me.txtPersonalMsg.Name = "txtPersonalMsg"
        Me.txtPersonalMsg.Size = New System.Drawing.Size(366, 45)
        Me.txtPersonalMsg.TabIndex = 4
        Me.txtPersonalMsg.Tag = "This message will be used every time SMS is send. 49 characters can be entered."
        '
        'chkSMSPassword
        '
        Me.chkSMSPassword.AutoSize = True
        Me.chkSMSPassword.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSMSPassword.Checked = True
        Me.chkSMSPassword.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSMSPassword.Location = New System.Drawing.Point(252, 19)
        Me.chkSMSPassword.Name = "chkSMSPassword"
        Me.chkSMSPassword.Size = New System.Drawing.Size(113, 17)
        Me.chkSMSPassword.TabIndex = 1
        Me.chkSMSPassword.Tag = "Save SMS password in file."
        Me.chkSMSPassword.Text = "Save Password"
        Me.chkSMSPassword.UseVisualStyleBackColor = True
        '
        'txtSMSPwd
        '
        Me.txtSMSPwd.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtSMSPwd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSMSPwd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSMSPwd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMSPwd.Location = New System.Drawing.Point(105, 42)
        Me.txtSMSPwd.Name = "txtSMSPwd"
        Me.txtSMSPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSMSPwd.Size = New System.Drawing.Size(134, 21)
        Me.txtSMSPwd.TabIndex = 2
        Me.txtSMSPwd.Tag = "Enter SMS password provided by Galileo."
        '
        'txtSMSID
        '
        Me.txtSMSID.AutoCompleteCustomSource.AddRange(New String() {"agent@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtSMSID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSMSID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSMSID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMSID.Location = New System.Drawing.Point(105, 17)
        Me.txtSMSID.Name = "txtSMSID"
        Me.txtSMSID.Size = New System.Drawing.Size(134, 21)
        Me.txtSMSID.TabIndex = 0
        Me.txtSMSID.Tag = "Enter UserID provided by Galileo."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(37, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Password:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "UID/MobileNo:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtInsurance)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.rbKgs)
        Me.Panel1.Controls.Add(Me.rbPcs)
        Me.Panel1.Controls.Add(Me.txtKg)
        Me.Panel1.Controls.Add(Me.txtPCs)
        Me.Panel1.Location = New System.Drawing.Point(6, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(482, 25)
        Me.Panel1.TabIndex = 23
        '
        'rbKgs
        '
        Me.rbKgs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbKgs.AutoSize = True
        Me.rbKgs.Checked = True
        Me.rbKgs.Location = New System.Drawing.Point(52, 4)
        Me.rbKgs.Name = "rbKgs"
        Me.rbKgs.Size = New System.Drawing.Size(45, 17)
        Me.rbKgs.TabIndex = 26
        Me.rbKgs.TabStop = True
        Me.rbKgs.Text = "Kg:"
        Me.rbKgs.UseVisualStyleBackColor = True
        '
        'rbPcs
        '
        Me.rbPcs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbPcs.AutoSize = True
        Me.rbPcs.Checked = True
        Me.rbPcs.Location = New System.Drawing.Point(178, 4)
        Me.rbPcs.Name = "rbPcs"
        Me.rbPcs.Size = New System.Drawing.Size(49, 17)
        Me.rbPcs.TabIndex = 25
        Me.rbPcs.TabStop = True
        Me.rbPcs.Text = "Pcs:"
        Me.rbPcs.UseVisualStyleBackColor = True
        '
        'txtKg
        '
        Me.txtKg.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtKg.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtKg.DisplayFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtKg.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtKg.EditFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtKg.ErrorInfo.ErrorMessage = "Invalid value"
        Me.txtKg.ErrorInfo.ErrorMessageCaption = "Boomerang"
        Me.txtKg.ErrorInfo.ErrorProvider = Me.ErrorProvider1
        Me.txtKg.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtKg.Location = New System.Drawing.Point(99, 2)
        Me.txtKg.Name = "txtKg"
        Me.txtKg.NullText = "0.00"
        Me.txtKg.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(0, Decimal), Nothing, True, True)})
        Me.txtKg.Size = New System.Drawing.Size(70, 21)
        Me.txtKg.TabIndex = 23
        Me.txtKg.Tag = "Baggage information in Kg(s)."
        Me.txtKg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKg.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'txtPCs
        '
        Me.txtPCs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPCs.DataType = GetType(Integer)
        Me.txtPCs.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtPCs.DisplayFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtPCs.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtPCs.EditFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtPCs.ErrorInfo.ErrorMessage = "Invalid value."
        Me.txtPCs.ErrorInfo.ErrorMessageCaption = "Boomerang"
        Me.txtPCs.ErrorInfo.ErrorProvider = Me.ErrorProvider1
        Me.txtPCs.ErrorInfo.ShowErrorMessage = False
        Me.txtPCs.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtPCs.Location = New System.Drawing.Point(229, 2)
        Me.txtPCs.MaxLength = 1
        Me.txtPCs.Name = "txtPCs"
        Me.txtPCs.NullText = "0.00"
        Me.txtPCs.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(0, Long), CType(9, Long), True, True)})
        Me.txtPCs.Size = New System.Drawing.Size(70, 21)
        Me.txtPCs.TabIndex = 24
        Me.txtPCs.Tag = "Baggage information in Pc(s). 1 Pc = 23 kg(approx)"
        Me.txtPCs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPCs.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'txtInsurance
        '
        Me.txtInsurance.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtInsurance.DataType = GetType(Integer)
        Me.txtInsurance.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtInsurance.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtInsurance.DisplayFormat.NullText = "0"
        Me.txtInsurance.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtInsurance.EditFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtInsurance.ErrorInfo.ErrorMessage = "Invalid value."
        Me.txtInsurance.ErrorInfo.ErrorMessageCaption = "Boomerang"
        Me.txtInsurance.ErrorInfo.ErrorProvider = Me.ErrorProvider1
        Me.txtInsurance.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtInsurance.Location = New System.Drawing.Point(395, 2)
        Me.txtInsurance.Name = "txtInsurance"
        Me.txtInsurance.NullText = "0"
        Me.txtInsurance.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(0, Long), Nothing, True, True)})
        Me.txtInsurance.Size = New System.Drawing.Size(70, 21)
        Me.txtInsurance.TabIndex = 27
        Me.txtInsurance.Tag = "Insurance amount."
        Me.txtInsurance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInsurance.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(320, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Insurance:"
        '
        'Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(548, 535)
        Me.Controls.Add(Me.tbSettings)
        Me.Controls.Add(Me.sstSettings)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Settings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.sstSettings.ResumeLayout(False)
        Me.sstSettings.PerformLayout()
        CType(Me.tbSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbSettings.ResumeLayout(False)
        Me.C1DockingTabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.grpDisplay.ResumeLayout(False)
        Me.grpDisplay.PerformLayout()
        CType(Me.txtPSFAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUpdates.ResumeLayout(False)
        Me.grpUpdates.PerformLayout()
        Me.C1DockingTabPage2.ResumeLayout(False)
        Me.grpAgent.ResumeLayout(False)
        Me.grpAgent.PerformLayout()
        Me.C1DockingTabPage5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.C1DockingTabPage4.ResumeLayout(False)
        Me.grpEmail.ResumeLayout(False)
        Me.grpEmail.PerformLayout()
        CType(Me.tbEmailOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbEmailOptions.ResumeLayout(False)
        Me.tpSMTP.ResumeLayout(False)
        Me.tpSMTP.PerformLayout()
        CType(Me.txtPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpLotusNotes.ResumeLayout(False)
        Me.tpLotusNotes.PerformLayout()
        Me.C1DockingTabPage3.ResumeLayout(False)
        Me.grpSMS.ResumeLayout(False)
        Me.grpSMS.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtKg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPCs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsurance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
