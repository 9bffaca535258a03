Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.backgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.btnEmail = New System.Windows.Forms.ToolStripButton()
        Me.btnSMS = New System.Windows.Forms.ToolStripButton()
        Me.BtnClientContact = New System.Windows.Forms.ToolStripButton()
        Me.btnSettings = New System.Windows.Forms.ToolStripButton()
        Me.btnUpdate = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnAbout = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.grpPNR = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPNR = New System.Windows.Forms.Label()
        Me.grpPax = New System.Windows.Forms.GroupBox()
        Me.ddlPsgrName = New System.Windows.Forms.ComboBox()
        Me.grpTicket = New System.Windows.Forms.GroupBox()
        Me.chkTicketNo = New System.Windows.Forms.CheckBox()
        Me.ddlTicketNo = New System.Windows.Forms.ComboBox()
        Me.grpFares = New System.Windows.Forms.GroupBox()
        Me.lblBasicFare = New System.Windows.Forms.Label()
        Me.txtBasicFare = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTotalTaxes = New System.Windows.Forms.TextBox()
        Me.lblPSF = New System.Windows.Forms.Label()
        Me.txtPSF = New System.Windows.Forms.TextBox()
        Me.lblPSFAmt = New System.Windows.Forms.Label()
        Me.txtPSFAmt = New C1.Win.C1Input.C1NumericEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtInsurance = New C1.Win.C1Input.C1NumericEdit()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.txtTotalFare = New System.Windows.Forms.TextBox()
        Me.clbFares = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCurrency = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtExchangeRate = New System.Windows.Forms.TextBox()
        Me.chkCurrConvert = New System.Windows.Forms.CheckBox()
        Me.grpPrint = New System.Windows.Forms.GroupBox()
        Me.rblETicket = New System.Windows.Forms.RadioButton()
        Me.rblItinerary = New System.Windows.Forms.RadioButton()
        Me.rblGroup = New System.Windows.Forms.RadioButton()
        Me.chkFare = New System.Windows.Forms.CheckBox()
        Me.chkTaxes = New System.Windows.Forms.CheckBox()
        Me.chkPSF = New System.Windows.Forms.CheckBox()
        Me.chkInsurance = New System.Windows.Forms.CheckBox()
        Me.chkEndorsement = New System.Windows.Forms.CheckBox()
        Me.chkRI = New System.Windows.Forms.CheckBox()
        Me.chkClassCode = New System.Windows.Forms.CheckBox()
        Me.chkCPN_Status = New System.Windows.Forms.CheckBox()
        Me.grpSegmentType = New System.Windows.Forms.GroupBox()
        Me.chkAirTypeSegment = New System.Windows.Forms.CheckBox()
        Me.chkHotelTypeSegment = New System.Windows.Forms.CheckBox()
        Me.chkCarTypeSegment = New System.Windows.Forms.CheckBox()
        Me.grpCPNStatus = New System.Windows.Forms.GroupBox()
        Me.clbCPNStatus = New System.Windows.Forms.CheckedListBox()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnTermsCondition = New System.Windows.Forms.Button()
        Me.grpDisplay = New System.Windows.Forms.GroupBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.pcbAd_Banner = New System.Windows.Forms.PictureBox()
        Me.grpHeaderInfoLabels = New System.Windows.Forms.GroupBox()
        Me.lblPassenger = New System.Windows.Forms.Label()
        Me.lblTicketNo = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblIssuingAgent = New System.Windows.Forms.Label()
        Me.lblIATA = New System.Windows.Forms.Label()
        Me.lblGalileoPNR = New System.Windows.Forms.Label()
        Me.lblTourCode = New System.Windows.Forms.Label()
        Me.lblFreqFlyerNo = New System.Windows.Forms.Label()
        Me.lblFormofPmt = New System.Windows.Forms.Label()
        Me.lblFOID = New System.Windows.Forms.Label()
        Me.lblAirline = New System.Windows.Forms.Label()
        Me.lblAirlineBookingRef = New System.Windows.Forms.Label()
        Me.grpUpdatePanel = New System.Windows.Forms.GroupBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.grpPNR.SuspendLayout()
        Me.grpPax.SuspendLayout()
        Me.grpTicket.SuspendLayout()
        Me.grpFares.SuspendLayout()
        CType(Me.txtPSFAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsurance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.grpPrint.SuspendLayout()
        Me.grpSegmentType.SuspendLayout()
        Me.grpCPNStatus.SuspendLayout()
        Me.grpDisplay.SuspendLayout()
        CType(Me.pcbAd_Banner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHeaderInfoLabels.SuspendLayout()
        Me.grpUpdatePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'backgroundWorker1
        '
        Me.backgroundWorker1.WorkerReportsProgress = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnPrint, Me.btnCopy, Me.btnEmail, Me.btnSMS, Me.BtnClientContact, Me.btnSettings, Me.btnUpdate, Me.btnHelp, Me.btnAbout, Me.btnClose})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1000, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnRefresh
        '
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "Refresh"
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Text = "Print"
        '
        'btnCopy
        '
        Me.btnCopy.Enabled = False
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Text = "Copy"
        '
        'btnEmail
        '
        Me.btnEmail.Enabled = False
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Text = "E-mail"
        '
        'btnSMS
        '
        Me.btnSMS.Enabled = False
        Me.btnSMS.Name = "btnSMS"
        Me.btnSMS.Text = "SMS"
        '
        'BtnClientContact
        '
        Me.BtnClientContact.Name = "BtnClientContact"
        Me.BtnClientContact.Text = "Client Contacts"
        '
        'btnSettings
        '
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Text = "Settings"
        '
        'btnUpdate
        '
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Text = "Update"
        '
        'btnHelp
        '
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Text = "Help"
        '
        'btnAbout
        '
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Text = "About"
        '
        'btnClose
        '
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        '
        'grpPNR
        '
        Me.grpPNR.Controls.Add(Me.Label1)
        Me.grpPNR.Controls.Add(Me.lblPNR)
        Me.grpPNR.Location = New System.Drawing.Point(4, 28)
        Me.grpPNR.Name = "grpPNR"
        Me.grpPNR.Size = New System.Drawing.Size(330, 40)
        Me.grpPNR.TabIndex = 1
        Me.grpPNR.Text = "PNR"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 18)
        Me.Label1.Text = "Galileo PNR:"
        '
        'lblPNR
        '
        Me.lblPNR.Location = New System.Drawing.Point(90, 17)
        Me.lblPNR.Name = "lblPNR"
        Me.lblPNR.Size = New System.Drawing.Size(120, 18)
        '
        'grpPax
        '
        Me.grpPax.Controls.Add(Me.ddlPsgrName)
        Me.grpPax.Location = New System.Drawing.Point(4, 70)
        Me.grpPax.Name = "grpPax"
        Me.grpPax.Size = New System.Drawing.Size(330, 45)
        Me.grpPax.TabIndex = 2
        Me.grpPax.Text = "Passenger"
        '
        'ddlPsgrName
        '
        Me.ddlPsgrName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlPsgrName.Location = New System.Drawing.Point(8, 17)
        Me.ddlPsgrName.Name = "ddlPsgrName"
        Me.ddlPsgrName.Size = New System.Drawing.Size(314, 21)
        Me.ddlPsgrName.TabIndex = 0
        '
        'grpTicket
        '
        Me.grpTicket.Controls.Add(Me.chkTicketNo)
        Me.grpTicket.Controls.Add(Me.ddlTicketNo)
        Me.grpTicket.Location = New System.Drawing.Point(4, 117)
        Me.grpTicket.Name = "grpTicket"
        Me.grpTicket.Size = New System.Drawing.Size(330, 45)
        Me.grpTicket.TabIndex = 3
        Me.grpTicket.Text = "Ticket"
        '
        'chkTicketNo
        '
        Me.chkTicketNo.Checked = True
        Me.chkTicketNo.Location = New System.Drawing.Point(8, 15)
        Me.chkTicketNo.Name = "chkTicketNo"
        Me.chkTicketNo.TabIndex = 0
        Me.chkTicketNo.Text = "Ticket No"
        '
        'ddlTicketNo
        '
        Me.ddlTicketNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlTicketNo.Location = New System.Drawing.Point(112, 17)
        Me.ddlTicketNo.Name = "ddlTicketNo"
        Me.ddlTicketNo.Size = New System.Drawing.Size(210, 21)
        Me.ddlTicketNo.TabIndex = 1
        '
        'grpFares
        '
        Me.grpFares.Controls.Add(Me.lblBasicFare)
        Me.grpFares.Controls.Add(Me.txtBasicFare)
        Me.grpFares.Controls.Add(Me.Label5)
        Me.grpFares.Controls.Add(Me.txtTotalTaxes)
        Me.grpFares.Controls.Add(Me.lblPSF)
        Me.grpFares.Controls.Add(Me.txtPSF)
        Me.grpFares.Controls.Add(Me.lblPSFAmt)
        Me.grpFares.Controls.Add(Me.txtPSFAmt)
        Me.grpFares.Controls.Add(Me.Label4)
        Me.grpFares.Controls.Add(Me.txtInsurance)
        Me.grpFares.Controls.Add(Me.lblTotal)
        Me.grpFares.Controls.Add(Me.txtTotalFare)
        Me.grpFares.Controls.Add(Me.clbFares)
        Me.grpFares.Controls.Add(Me.GroupBox1)
        Me.grpFares.Location = New System.Drawing.Point(4, 164)
        Me.grpFares.Name = "grpFares"
        Me.grpFares.Size = New System.Drawing.Size(330, 200)
        Me.grpFares.TabIndex = 4
        Me.grpFares.Text = "Fares"
        '
        'lblBasicFare
        '
        Me.lblBasicFare.Location = New System.Drawing.Point(8, 20)
        Me.lblBasicFare.Name = "lblBasicFare"
        Me.lblBasicFare.Size = New System.Drawing.Size(80, 18)
        Me.lblBasicFare.Text = "Basic Fare:"
        '
        'txtBasicFare
        '
        Me.txtBasicFare.Location = New System.Drawing.Point(90, 17)
        Me.txtBasicFare.Name = "txtBasicFare"
        Me.txtBasicFare.ReadOnly = True
        Me.txtBasicFare.Size = New System.Drawing.Size(80, 20)
        Me.txtBasicFare.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 18)
        Me.Label5.Text = "Taxes:"
        '
        'txtTotalTaxes
        '
        Me.txtTotalTaxes.Location = New System.Drawing.Point(90, 41)
        Me.txtTotalTaxes.Name = "txtTotalTaxes"
        Me.txtTotalTaxes.ReadOnly = True
        Me.txtTotalTaxes.Size = New System.Drawing.Size(80, 20)
        Me.txtTotalTaxes.TabIndex = 1
        '
        'lblPSF
        '
        Me.lblPSF.Location = New System.Drawing.Point(8, 68)
        Me.lblPSF.Name = "lblPSF"
        Me.lblPSF.Size = New System.Drawing.Size(80, 18)
        Me.lblPSF.Text = "PSF %:"
        '
        'txtPSF
        '
        Me.txtPSF.Location = New System.Drawing.Point(90, 65)
        Me.txtPSF.Name = "txtPSF"
        Me.txtPSF.Size = New System.Drawing.Size(80, 20)
        Me.txtPSF.TabIndex = 2
        '
        'lblPSFAmt
        '
        Me.lblPSFAmt.Location = New System.Drawing.Point(8, 92)
        Me.lblPSFAmt.Name = "lblPSFAmt"
        Me.lblPSFAmt.Size = New System.Drawing.Size(80, 18)
        Me.lblPSFAmt.Text = "PSF Amount:"
        '
        'txtPSFAmt
        '
        Me.txtPSFAmt.Location = New System.Drawing.Point(90, 89)
        Me.txtPSFAmt.Name = "txtPSFAmt"
        Me.txtPSFAmt.Size = New System.Drawing.Size(80, 20)
        Me.txtPSFAmt.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 18)
        Me.Label4.Text = "Insurance:"
        '
        'txtInsurance
        '
        Me.txtInsurance.Enabled = False
        Me.txtInsurance.Location = New System.Drawing.Point(90, 113)
        Me.txtInsurance.Name = "txtInsurance"
        Me.txtInsurance.Size = New System.Drawing.Size(80, 20)
        Me.txtInsurance.TabIndex = 4
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(8, 140)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(80, 18)
        Me.lblTotal.Text = "Total:"
        '
        'txtTotalFare
        '
        Me.txtTotalFare.Location = New System.Drawing.Point(90, 137)
        Me.txtTotalFare.Name = "txtTotalFare"
        Me.txtTotalFare.ReadOnly = True
        Me.txtTotalFare.Size = New System.Drawing.Size(80, 20)
        Me.txtTotalFare.TabIndex = 5
        '
        'clbFares
        '
        Me.clbFares.CheckOnClick = True
        Me.clbFares.Location = New System.Drawing.Point(180, 17)
        Me.clbFares.Name = "clbFares"
        Me.clbFares.Size = New System.Drawing.Size(142, 94)
        Me.clbFares.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtCurrency)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtExchangeRate)
        Me.GroupBox1.Controls.Add(Me.chkCurrConvert)
        Me.GroupBox1.Location = New System.Drawing.Point(180, 113)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(142, 82)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.Text = "Currency"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 18)
        Me.Label7.Text = "Code:"
        '
        'txtCurrency
        '
        Me.txtCurrency.Location = New System.Drawing.Point(64, 15)
        Me.txtCurrency.MaxLength = 3
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(70, 20)
        Me.txtCurrency.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 18)
        Me.Label6.Text = "Rate:"
        '
        'txtExchangeRate
        '
        Me.txtExchangeRate.Location = New System.Drawing.Point(64, 37)
        Me.txtExchangeRate.Name = "txtExchangeRate"
        Me.txtExchangeRate.Size = New System.Drawing.Size(70, 20)
        Me.txtExchangeRate.TabIndex = 1
        '
        'chkCurrConvert
        '
        Me.chkCurrConvert.Location = New System.Drawing.Point(6, 58)
        Me.chkCurrConvert.Name = "chkCurrConvert"
        Me.chkCurrConvert.Size = New System.Drawing.Size(128, 20)
        Me.chkCurrConvert.TabIndex = 2
        Me.chkCurrConvert.Text = "Convert"
        '
        'grpPrint
        '
        Me.grpPrint.Controls.Add(Me.rblETicket)
        Me.grpPrint.Controls.Add(Me.rblItinerary)
        Me.grpPrint.Controls.Add(Me.rblGroup)
        Me.grpPrint.Controls.Add(Me.chkFare)
        Me.grpPrint.Controls.Add(Me.chkTaxes)
        Me.grpPrint.Controls.Add(Me.chkPSF)
        Me.grpPrint.Controls.Add(Me.chkInsurance)
        Me.grpPrint.Controls.Add(Me.chkEndorsement)
        Me.grpPrint.Controls.Add(Me.chkRI)
        Me.grpPrint.Controls.Add(Me.chkClassCode)
        Me.grpPrint.Controls.Add(Me.chkCPN_Status)
        Me.grpPrint.Controls.Add(Me.grpSegmentType)
        Me.grpPrint.Controls.Add(Me.grpCPNStatus)
        Me.grpPrint.Controls.Add(Me.btnPreview)
        Me.grpPrint.Controls.Add(Me.btnTermsCondition)
        Me.grpPrint.Location = New System.Drawing.Point(4, 366)
        Me.grpPrint.Name = "grpPrint"
        Me.grpPrint.Size = New System.Drawing.Size(330, 265)
        Me.grpPrint.TabIndex = 5
        Me.grpPrint.Text = "Print Options"
        '
        'rblETicket
        '
        Me.rblETicket.Checked = True
        Me.rblETicket.Location = New System.Drawing.Point(8, 18)
        Me.rblETicket.Name = "rblETicket"
        Me.rblETicket.TabIndex = 0
        Me.rblETicket.Text = "E-Ticket"
        '
        'rblItinerary
        '
        Me.rblItinerary.Location = New System.Drawing.Point(112, 18)
        Me.rblItinerary.Name = "rblItinerary"
        Me.rblItinerary.TabIndex = 1
        Me.rblItinerary.Text = "Itinerary"
        '
        'rblGroup
        '
        Me.rblGroup.Enabled = False
        Me.rblGroup.Location = New System.Drawing.Point(216, 18)
        Me.rblGroup.Name = "rblGroup"
        Me.rblGroup.TabIndex = 2
        Me.rblGroup.Text = "Group"
        '
        'chkFare
        '
        Me.chkFare.Checked = True
        Me.chkFare.Location = New System.Drawing.Point(8, 44)
        Me.chkFare.Name = "chkFare"
        Me.chkFare.TabIndex = 3
        Me.chkFare.Text = "Fare"
        '
        'chkTaxes
        '
        Me.chkTaxes.Checked = True
        Me.chkTaxes.Location = New System.Drawing.Point(112, 44)
        Me.chkTaxes.Name = "chkTaxes"
        Me.chkTaxes.TabIndex = 4
        Me.chkTaxes.Text = "Taxes"
        '
        'chkPSF
        '
        Me.chkPSF.Checked = True
        Me.chkPSF.Location = New System.Drawing.Point(216, 44)
        Me.chkPSF.Name = "chkPSF"
        Me.chkPSF.TabIndex = 5
        Me.chkPSF.Text = "PSF"
        '
        'chkInsurance
        '
        Me.chkInsurance.Location = New System.Drawing.Point(8, 68)
        Me.chkInsurance.Name = "chkInsurance"
        Me.chkInsurance.TabIndex = 6
        Me.chkInsurance.Text = "Insurance"
        '
        'chkEndorsement
        '
        Me.chkEndorsement.Checked = True
        Me.chkEndorsement.Location = New System.Drawing.Point(112, 68)
        Me.chkEndorsement.Name = "chkEndorsement"
        Me.chkEndorsement.TabIndex = 7
        Me.chkEndorsement.Text = "Endorsement"
        '
        'chkRI
        '
        Me.chkRI.Location = New System.Drawing.Point(216, 68)
        Me.chkRI.Name = "chkRI"
        Me.chkRI.TabIndex = 8
        Me.chkRI.Text = "Remarks"
        '
        'chkClassCode
        '
        Me.chkClassCode.Checked = True
        Me.chkClassCode.Location = New System.Drawing.Point(8, 92)
        Me.chkClassCode.Name = "chkClassCode"
        Me.chkClassCode.TabIndex = 9
        Me.chkClassCode.Text = "Class Code"
        '
        'chkCPN_Status
        '
        Me.chkCPN_Status.Checked = True
        Me.chkCPN_Status.Location = New System.Drawing.Point(112, 92)
        Me.chkCPN_Status.Name = "chkCPN_Status"
        Me.chkCPN_Status.TabIndex = 10
        Me.chkCPN_Status.Text = "Coupon Status"
        '
        'grpSegmentType
        '
        Me.grpSegmentType.Controls.Add(Me.chkAirTypeSegment)
        Me.grpSegmentType.Controls.Add(Me.chkHotelTypeSegment)
        Me.grpSegmentType.Controls.Add(Me.chkCarTypeSegment)
        Me.grpSegmentType.Location = New System.Drawing.Point(8, 120)
        Me.grpSegmentType.Name = "grpSegmentType"
        Me.grpSegmentType.Size = New System.Drawing.Size(150, 95)
        Me.grpSegmentType.TabIndex = 11
        Me.grpSegmentType.Text = "Segments"
        '
        'chkAirTypeSegment
        '
        Me.chkAirTypeSegment.Checked = True
        Me.chkAirTypeSegment.Location = New System.Drawing.Point(8, 18)
        Me.chkAirTypeSegment.Name = "chkAirTypeSegment"
        Me.chkAirTypeSegment.TabIndex = 0
        Me.chkAirTypeSegment.Text = "Air"
        '
        'chkHotelTypeSegment
        '
        Me.chkHotelTypeSegment.Checked = True
        Me.chkHotelTypeSegment.Location = New System.Drawing.Point(8, 42)
        Me.chkHotelTypeSegment.Name = "chkHotelTypeSegment"
        Me.chkHotelTypeSegment.TabIndex = 1
        Me.chkHotelTypeSegment.Text = "Hotel"
        '
        'chkCarTypeSegment
        '
        Me.chkCarTypeSegment.Checked = True
        Me.chkCarTypeSegment.Location = New System.Drawing.Point(8, 66)
        Me.chkCarTypeSegment.Name = "chkCarTypeSegment"
        Me.chkCarTypeSegment.TabIndex = 2
        Me.chkCarTypeSegment.Text = "Car"
        '
        'grpCPNStatus
        '
        Me.grpCPNStatus.Controls.Add(Me.clbCPNStatus)
        Me.grpCPNStatus.Location = New System.Drawing.Point(166, 120)
        Me.grpCPNStatus.Name = "grpCPNStatus"
        Me.grpCPNStatus.Size = New System.Drawing.Size(156, 95)
        Me.grpCPNStatus.TabIndex = 12
        Me.grpCPNStatus.Text = "Coupon Status"
        '
        'clbCPNStatus
        '
        Me.clbCPNStatus.CheckOnClick = True
        Me.clbCPNStatus.Items.AddRange(New Object() {"OPEN", "ARPT", "CKIN", "LFTD", "USED", "EXCH", "RFND", "VOID", "SUSP", "PRTD", "CLSD"})
        Me.clbCPNStatus.Location = New System.Drawing.Point(6, 18)
        Me.clbCPNStatus.Name = "clbCPNStatus"
        Me.clbCPNStatus.Size = New System.Drawing.Size(144, 70)
        Me.clbCPNStatus.TabIndex = 0
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(8, 225)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(150, 30)
        Me.btnPreview.TabIndex = 13
        Me.btnPreview.Text = "Preview"
        '
        'btnTermsCondition
        '
        Me.btnTermsCondition.Location = New System.Drawing.Point(166, 225)
        Me.btnTermsCondition.Name = "btnTermsCondition"
        Me.btnTermsCondition.Size = New System.Drawing.Size(156, 30)
        Me.btnTermsCondition.TabIndex = 14
        Me.btnTermsCondition.Text = "Terms && Conditions"
        '
        'grpDisplay
        '
        Me.grpDisplay.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDisplay.Controls.Add(Me.WebBrowser1)
        Me.grpDisplay.Controls.Add(Me.pcbAd_Banner)
        Me.grpDisplay.Location = New System.Drawing.Point(340, 28)
        Me.grpDisplay.Name = "grpDisplay"
        Me.grpDisplay.Size = New System.Drawing.Size(656, 668)
        Me.grpDisplay.TabIndex = 6
        Me.grpDisplay.Text = "Preview"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(3, 16)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(650, 559)
        Me.WebBrowser1.TabIndex = 0
        '
        'pcbAd_Banner
        '
        Me.pcbAd_Banner.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pcbAd_Banner.Location = New System.Drawing.Point(3, 575)
        Me.pcbAd_Banner.Name = "pcbAd_Banner"
        Me.pcbAd_Banner.Size = New System.Drawing.Size(650, 90)
        Me.pcbAd_Banner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pcbAd_Banner.TabIndex = 1
        '
        'grpHeaderInfoLabels
        '
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblPassenger)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblTicketNo)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblDate)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblIssuingAgent)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblIATA)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblGalileoPNR)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblTourCode)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblFreqFlyerNo)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblFormofPmt)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblFOID)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblAirline)
        Me.grpHeaderInfoLabels.Controls.Add(Me.lblAirlineBookingRef)
        Me.grpHeaderInfoLabels.Name = "grpHeaderInfoLabels"
        Me.grpHeaderInfoLabels.TabIndex = 7
        Me.grpHeaderInfoLabels.Visible = False
        '
        'lblPassenger
        '
        Me.lblPassenger.Name = "lblPassenger"
        '
        'lblTicketNo
        '
        Me.lblTicketNo.Name = "lblTicketNo"
        '
        'lblDate
        '
        Me.lblDate.Name = "lblDate"
        '
        'lblIssuingAgent
        '
        Me.lblIssuingAgent.Name = "lblIssuingAgent"
        '
        'lblIATA
        '
        Me.lblIATA.Name = "lblIATA"
        '
        'lblGalileoPNR
        '
        Me.lblGalileoPNR.Name = "lblGalileoPNR"
        '
        'lblTourCode
        '
        Me.lblTourCode.Name = "lblTourCode"
        '
        'lblFreqFlyerNo
        '
        Me.lblFreqFlyerNo.Name = "lblFreqFlyerNo"
        '
        'lblFormofPmt
        '
        Me.lblFormofPmt.Name = "lblFormofPmt"
        '
        'lblFOID
        '
        Me.lblFOID.Name = "lblFOID"
        '
        'lblAirline
        '
        Me.lblAirline.Name = "lblAirline"
        '
        'lblAirlineBookingRef
        '
        Me.lblAirlineBookingRef.Name = "lblAirlineBookingRef"
        '
        'grpUpdatePanel
        '
        Me.grpUpdatePanel.Controls.Add(Me.ProgressBar1)
        Me.grpUpdatePanel.Location = New System.Drawing.Point(350, 320)
        Me.grpUpdatePanel.Name = "grpUpdatePanel"
        Me.grpUpdatePanel.Size = New System.Drawing.Size(300, 60)
        Me.grpUpdatePanel.TabIndex = 8
        Me.grpUpdatePanel.Text = "Downloading update..."
        Me.grpUpdatePanel.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 24)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(280, 23)
        Me.ProgressBar1.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.grpUpdatePanel)
        Me.Controls.Add(Me.grpDisplay)
        Me.Controls.Add(Me.grpPrint)
        Me.Controls.Add(Me.grpFares)
        Me.Controls.Add(Me.grpTicket)
        Me.Controls.Add(Me.grpPax)
        Me.Controls.Add(Me.grpPNR)
        Me.Controls.Add(Me.grpHeaderInfoLabels)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Form1"
        Me.Text = "Boomerang"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.grpPNR.ResumeLayout(False)
        Me.grpPax.ResumeLayout(False)
        Me.grpTicket.ResumeLayout(False)
        Me.grpFares.ResumeLayout(False)
        Me.grpFares.PerformLayout()
        CType(Me.txtPSFAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsurance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpPrint.ResumeLayout(False)
        Me.grpSegmentType.ResumeLayout(False)
        Me.grpCPNStatus.ResumeLayout(False)
        Me.grpDisplay.ResumeLayout(False)
        CType(Me.pcbAd_Banner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHeaderInfoLabels.ResumeLayout(False)
        Me.grpUpdatePanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents grpDisplay As System.Windows.Forms.GroupBox
    Friend WithEvents grpPNR As System.Windows.Forms.GroupBox
    Friend WithEvents lblPNR As System.Windows.Forms.Label
    Friend WithEvents grpTicket As System.Windows.Forms.GroupBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents grpPax As System.Windows.Forms.GroupBox
    Friend WithEvents ddlTicketNo As System.Windows.Forms.ComboBox
    Friend WithEvents ddlPsgrName As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpHeaderInfoLabels As System.Windows.Forms.GroupBox
    Friend WithEvents lblFormofPmt As System.Windows.Forms.Label
    Friend WithEvents lblFreqFlyerNo As System.Windows.Forms.Label
    Friend WithEvents lblFOID As System.Windows.Forms.Label
    Friend WithEvents lblAirlineBookingRef As System.Windows.Forms.Label
    Friend WithEvents lblTourCode As System.Windows.Forms.Label
    Friend WithEvents lblGalileoPNR As System.Windows.Forms.Label
    Friend WithEvents lblTicketNo As System.Windows.Forms.Label
    Friend WithEvents lblAirline As System.Windows.Forms.Label
    Friend WithEvents lblPassenger As System.Windows.Forms.Label
    Friend WithEvents lblIATA As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblIssuingAgent As System.Windows.Forms.Label
    Friend WithEvents grpFares As System.Windows.Forms.GroupBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lblPSFAmt As System.Windows.Forms.Label
    Friend WithEvents txtBasicFare As System.Windows.Forms.TextBox
    Friend WithEvents clbFares As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblBasicFare As System.Windows.Forms.Label
    Friend WithEvents lblPSF As System.Windows.Forms.Label
    Friend WithEvents txtTotalFare As System.Windows.Forms.TextBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents txtPSF As System.Windows.Forms.TextBox
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents rblItinerary As System.Windows.Forms.RadioButton
    Friend WithEvents chkRI As System.Windows.Forms.CheckBox
    Friend WithEvents rblETicket As System.Windows.Forms.RadioButton
    Friend WithEvents chkFare As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxes As System.Windows.Forms.CheckBox
    Friend WithEvents grpPrint As System.Windows.Forms.GroupBox
    Friend WithEvents chkEndorsement As System.Windows.Forms.CheckBox
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkInsurance As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSMS As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtPSFAmt As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtInsurance As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTotalTaxes As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtExchangeRate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCurrency As System.Windows.Forms.TextBox
    Friend WithEvents chkCurrConvert As System.Windows.Forms.CheckBox
End Class
