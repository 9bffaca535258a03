<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMS
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMS))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkFareInSMS = New System.Windows.Forms.CheckBox
        Me.txtGTID = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnLogin = New System.Windows.Forms.Button
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnSendSMS = New System.Windows.Forms.ToolStripButton
        Me.btnRemindReport = New System.Windows.Forms.ToolStripButton
        Me.btnPromotion = New System.Windows.Forms.ToolStripButton
        Me.btnSMSReport = New System.Windows.Forms.ToolStripButton
        Me.grpSMS = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtHadderMsg = New System.Windows.Forms.TextBox
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.ddlCountry = New System.Windows.Forms.ComboBox
        Me.txtPersonalMsg = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSMSText = New System.Windows.Forms.TextBox
        Me.txtSMSTo = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpReminder = New System.Windows.Forms.GroupBox
        Me.dtReminderTime = New System.Windows.Forms.DateTimePicker
        Me.dtReminderDate = New System.Windows.Forms.DateTimePicker
        Me.lblAddReminder = New System.Windows.Forms.Label
        Me.chkAddReminder = New System.Windows.Forms.CheckBox
        Me.sstSettings = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblMsgCount = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblQuotaAssigned = New System.Windows.Forms.ToolStripStatusLabel
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblQuotaUsed = New System.Windows.Forms.ToolStripStatusLabel
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.grpSMS.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReminder.SuspendLayout()
        Me.sstSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtGTID)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.btnLogin)
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.txtUserID)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(487, 83)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "User Authentication"
        '
        'chkFareInSMS
        '
        Me.chkFareInSMS.AutoSize = True
        Me.chkFareInSMS.Location = New System.Drawing.Point(21, 193)
        Me.chkFareInSMS.Name = "chkFareInSMS"
        Me.chkFareInSMS.Size = New System.Drawing.Size(157, 17)
        Me.chkFareInSMS.TabIndex = 11
        Me.chkFareInSMS.Text = "Fare amount display in SMS"
        Me.chkFareInSMS.UseVisualStyleBackColor = True
        '
        'txtGTID
        '
        Me.txtGTID.AutoCompleteCustomSource.AddRange(New String() {"sample.user@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtGTID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtGTID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtGTID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGTID.Location = New System.Drawing.Point(265, 50)
        Me.txtGTID.Name = "txtGTID"
        Me.txtGTID.ReadOnly = True
        Me.txtGTID.Size = New System.Drawing.Size(46, 21)
        Me.txtGTID.TabIndex = 2
        Me.txtGTID.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(210, 54)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "GTID:"
        Me.Label8.Visible = False
        '
        'btnLogin
        '
        Me.btnLogin.Location = New System.Drawing.Point(324, 49)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(134, 23)
        Me.btnLogin.TabIndex = 3
        Me.btnLogin.Text = "Login"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.AutoCompleteCustomSource.AddRange(New String() {"sample.user@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtPassword.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPassword.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(324, 22)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(134, 21)
        Me.txtPassword.TabIndex = 1
        '
        'txtUserID
        '
        Me.txtUserID.AutoCompleteCustomSource.AddRange(New String() {"sample.user@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtUserID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtUserID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtUserID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.Location = New System.Drawing.Point(105, 22)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(134, 21)
        Me.txtUserID.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(249, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Password:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "UID/MobileNo:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSendSMS, Me.btnRemindReport, Me.btnPromotion, Me.btnSMSReport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(511, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnSendSMS
        '
        Me.btnSendSMS.Enabled = False
        Me.btnSendSMS.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnSendSMS.Image = CType(resources.GetObject("btnSendSMS.Image"), System.Drawing.Image)
        Me.btnSendSMS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSendSMS.Name = "btnSendSMS"
        Me.btnSendSMS.Size = New System.Drawing.Size(85, 22)
        Me.btnSendSMS.Text = "Send SMS"
        Me.btnSendSMS.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnRemindReport
        '
        Me.btnRemindReport.Enabled = False
        Me.btnRemindReport.Image = CType(resources.GetObject("btnRemindReport.Image"), System.Drawing.Image)
        Me.btnRemindReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRemindReport.Name = "btnRemindReport"
        Me.btnRemindReport.Size = New System.Drawing.Size(124, 22)
        Me.btnRemindReport.Text = "Reminder Report"
        Me.btnRemindReport.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnPromotion
        '
        Me.btnPromotion.Enabled = False
        Me.btnPromotion.Image = CType(resources.GetObject("btnPromotion.Image"), System.Drawing.Image)
        Me.btnPromotion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPromotion.Name = "btnPromotion"
        Me.btnPromotion.Size = New System.Drawing.Size(114, 22)
        Me.btnPromotion.Text = "Promotion SMS"
        Me.btnPromotion.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnSMSReport
        '
        Me.btnSMSReport.Enabled = False
        Me.btnSMSReport.Image = CType(resources.GetObject("btnSMSReport.Image"), System.Drawing.Image)
        Me.btnSMSReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSMSReport.Name = "btnSMSReport"
        Me.btnSMSReport.Size = New System.Drawing.Size(133, 22)
        Me.btnSMSReport.Text = "SMS Usage Report"
        Me.btnSMSReport.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'grpSMS
        '
        Me.grpSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSMS.Controls.Add(Me.Label9)
        Me.grpSMS.Controls.Add(Me.txtHadderMsg)
        Me.grpSMS.Controls.Add(Me.txtCountryCode)
        Me.grpSMS.Controls.Add(Me.ddlCountry)
        Me.grpSMS.Controls.Add(Me.txtPersonalMsg)
        Me.grpSMS.Controls.Add(Me.Label5)
        Me.grpSMS.Controls.Add(Me.Label3)
        Me.grpSMS.Controls.Add(Me.txtSMSText)
        Me.grpSMS.Controls.Add(Me.txtSMSTo)
        Me.grpSMS.Controls.Add(Me.Label4)
        Me.grpSMS.Enabled = False
        Me.grpSMS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSMS.Location = New System.Drawing.Point(12, 221)
        Me.grpSMS.Name = "grpSMS"
        Me.grpSMS.Size = New System.Drawing.Size(487, 300)
        Me.grpSMS.TabIndex = 2
        Me.grpSMS.TabStop = False
        Me.grpSMS.Text = "SMS Message"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Header Msg:"
        '
        'txtHadderMsg
        '
        Me.txtHadderMsg.Location = New System.Drawing.Point(105, 53)
        Me.txtHadderMsg.Multiline = True
        Me.txtHadderMsg.Name = "txtHadderMsg"
        Me.txtHadderMsg.Size = New System.Drawing.Size(353, 50)
        Me.txtHadderMsg.TabIndex = 4
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCountryCode.AutoCompleteCustomSource.AddRange(New String() {"sample.user@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtCountryCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCountryCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCountryCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountryCode.Location = New System.Drawing.Point(224, 24)
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(54, 21)
        Me.txtCountryCode.TabIndex = 2
        '
        'ddlCountry
        '
        Me.ddlCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCountry.FormattingEnabled = True
        Me.ddlCountry.Location = New System.Drawing.Point(105, 24)
        Me.ddlCountry.Name = "ddlCountry"
        Me.ddlCountry.Size = New System.Drawing.Size(113, 21)
        Me.ddlCountry.TabIndex = 1
        '
        'txtPersonalMsg
        '
        Me.txtPersonalMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPersonalMsg.AutoCompleteCustomSource.AddRange(New String() {"sample.user@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtPersonalMsg.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPersonalMsg.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPersonalMsg.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPersonalMsg.Location = New System.Drawing.Point(105, 242)
        Me.txtPersonalMsg.Multiline = True
        Me.txtPersonalMsg.Name = "txtPersonalMsg"
        Me.txtPersonalMsg.Size = New System.Drawing.Size(353, 50)
        Me.txtPersonalMsg.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 245)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Footer Msg:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Preview:"
        '
        'txtSMSText
        '
        Me.txtSMSText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSMSText.AutoCompleteCustomSource.AddRange(New String() {"sample.user@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtSMSText.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSMSText.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSMSText.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMSText.Location = New System.Drawing.Point(105, 109)
        Me.txtSMSText.Multiline = True
        Me.txtSMSText.Name = "txtSMSText"
        Me.txtSMSText.ReadOnly = True
        Me.txtSMSText.Size = New System.Drawing.Size(353, 125)
        Me.txtSMSText.TabIndex = 5
        '
        'txtSMSTo
        '
        Me.txtSMSTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSMSTo.AutoCompleteCustomSource.AddRange(New String() {"sample.user@mail.example", "abc2asdlfasd", "zebara", "cartoon", "great liberty"})
        Me.txtSMSTo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtSMSTo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSMSTo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMSTo.Location = New System.Drawing.Point(284, 24)
        Me.txtSMSTo.Name = "txtSMSTo"
        Me.txtSMSTo.Size = New System.Drawing.Size(174, 21)
        Me.txtSMSTo.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(38, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "SMS To:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'grpReminder
        '
        Me.grpReminder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpReminder.Controls.Add(Me.dtReminderTime)
        Me.grpReminder.Controls.Add(Me.dtReminderDate)
        Me.grpReminder.Controls.Add(Me.lblAddReminder)
        Me.grpReminder.Controls.Add(Me.chkAddReminder)
        Me.grpReminder.Enabled = False
        Me.grpReminder.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpReminder.Location = New System.Drawing.Point(12, 117)
        Me.grpReminder.Name = "grpReminder"
        Me.grpReminder.Size = New System.Drawing.Size(487, 64)
        Me.grpReminder.TabIndex = 1
        Me.grpReminder.TabStop = False
        Me.grpReminder.Text = "SMS Reminder"
        '
        'dtReminderTime
        '
        Me.dtReminderTime.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.dtReminderTime.CustomFormat = "HH:mm"
        Me.dtReminderTime.Enabled = False
        Me.dtReminderTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtReminderTime.Location = New System.Drawing.Point(393, 24)
        Me.dtReminderTime.Name = "dtReminderTime"
        Me.dtReminderTime.ShowUpDown = True
        Me.dtReminderTime.Size = New System.Drawing.Size(65, 21)
        Me.dtReminderTime.TabIndex = 3
        '
        'dtReminderDate
        '
        Me.dtReminderDate.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.dtReminderDate.CustomFormat = ""
        Me.dtReminderDate.Enabled = False
        Me.dtReminderDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtReminderDate.Location = New System.Drawing.Point(284, 24)
        Me.dtReminderDate.Name = "dtReminderDate"
        Me.dtReminderDate.Size = New System.Drawing.Size(103, 21)
        Me.dtReminderDate.TabIndex = 2
        '
        'lblAddReminder
        '
        Me.lblAddReminder.AutoSize = True
        Me.lblAddReminder.Enabled = False
        Me.lblAddReminder.Location = New System.Drawing.Point(168, 28)
        Me.lblAddReminder.Name = "lblAddReminder"
        Me.lblAddReminder.Size = New System.Drawing.Size(110, 13)
        Me.lblAddReminder.TabIndex = 1
        Me.lblAddReminder.Text = "Send reminder on"
        '
        'chkAddReminder
        '
        Me.chkAddReminder.AutoSize = True
        Me.chkAddReminder.Location = New System.Drawing.Point(9, 26)
        Me.chkAddReminder.Name = "chkAddReminder"
        Me.chkAddReminder.Size = New System.Drawing.Size(107, 17)
        Me.chkAddReminder.TabIndex = 0
        Me.chkAddReminder.Text = "Add Reminder"
        Me.chkAddReminder.UseVisualStyleBackColor = True
        '
        'sstSettings
        '
        Me.sstSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblMsgCount, Me.ToolStripSeparator2, Me.ToolStripStatusLabel5, Me.lblQuotaAssigned, Me.toolStripSeparator, Me.ToolStripStatusLabel7, Me.lblQuotaUsed})
        Me.sstSettings.Location = New System.Drawing.Point(0, 534)
        Me.sstSettings.Name = "sstSettings"
        Me.sstSettings.Size = New System.Drawing.Size(511, 23)
        Me.sstSettings.SizingGrip = False
        Me.sstSettings.TabIndex = 29
        Me.sstSettings.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(77, 18)
        Me.ToolStripStatusLabel1.Text = "Msg Count:"
        '
        'lblMsgCount
        '
        Me.lblMsgCount.BackColor = System.Drawing.Color.Transparent
        Me.lblMsgCount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblMsgCount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgCount.LinkColor = System.Drawing.Color.White
        Me.lblMsgCount.Name = "lblMsgCount"
        Me.lblMsgCount.Size = New System.Drawing.Size(15, 18)
        Me.lblMsgCount.Text = "0"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(92, 18)
        Me.ToolStripStatusLabel5.Text = "QuotaAssign:"
        '
        'lblQuotaAssigned
        '
        Me.lblQuotaAssigned.BackColor = System.Drawing.Color.Transparent
        Me.lblQuotaAssigned.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuotaAssigned.Name = "lblQuotaAssigned"
        Me.lblQuotaAssigned.Size = New System.Drawing.Size(15, 18)
        Me.lblQuotaAssigned.Text = "0"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(74, 18)
        Me.ToolStripStatusLabel7.Text = "QuotaLeft:"
        '
        'lblQuotaUsed
        '
        Me.lblQuotaUsed.BackColor = System.Drawing.Color.Transparent
        Me.lblQuotaUsed.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuotaUsed.Name = "lblQuotaUsed"
        Me.lblQuotaUsed.Size = New System.Drawing.Size(15, 18)
        Me.lblQuotaUsed.Text = "0"
        '
        'SMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(511, 557)
        Me.Controls.Add(Me.chkFareInSMS)
        Me.Controls.Add(Me.sstSettings)
        Me.Controls.Add(Me.grpReminder)
        Me.Controls.Add(Me.grpSMS)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SMS"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.grpSMS.ResumeLayout(False)
        Me.grpSMS.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReminder.ResumeLayout(False)
        Me.grpReminder.PerformLayout()
        Me.sstSettings.ResumeLayout(False)
        Me.sstSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSendSMS As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents grpSMS As System.Windows.Forms.GroupBox
    Friend WithEvents txtSMSTo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSMSText As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPersonalMsg As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents grpReminder As System.Windows.Forms.GroupBox
    Friend WithEvents chkAddReminder As System.Windows.Forms.CheckBox
    Friend WithEvents lblAddReminder As System.Windows.Forms.Label
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents dtReminderDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtReminderTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents sstSettings As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblMsgCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblQuotaAssigned As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblQuotaUsed As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnRemindReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtGTID As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ddlCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtHadderMsg As System.Windows.Forms.TextBox
    Friend WithEvents btnPromotion As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSMSReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkFareInSMS As System.Windows.Forms.CheckBox
End Class
