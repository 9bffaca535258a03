Imports System.Resources
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Email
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Email))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkAttachment = New System.Windows.Forms.CheckBox
        Me.txtBCC = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCC = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTo = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnSendMail = New System.Windows.Forms.ToolStripButton
        Me.btnGroupEmail = New System.Windows.Forms.ToolStripButton
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblEmailStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.prgEmail = New System.Windows.Forms.ToolStripProgressBar
        Me.grpGroupPax = New System.Windows.Forms.GroupBox
        Me.dgPaxName = New System.Windows.Forms.DataGridView
        Me.srno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PaxName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TicketNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EmailSent = New System.Windows.Forms.DataGridViewImageColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtEmailHdr = New System.Windows.Forms.TextBox
        Me.txtEmailFooter = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.grpGroupPax.SuspendLayout()
        CType(Me.dgPaxName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkAttachment)
        Me.GroupBox3.Controls.Add(Me.txtBCC)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtCC)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtTo)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(14, 28)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(593, 123)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Addresses (Use comma"","" as separator.)"
        '
        'chkAttachment
        '
        Me.chkAttachment.AutoSize = True
        Me.chkAttachment.Location = New System.Drawing.Point(58, 103)
        Me.chkAttachment.Name = "chkAttachment"
        Me.chkAttachment.Size = New System.Drawing.Size(198, 17)
        Me.chkAttachment.TabIndex = 6
        Me.chkAttachment.Tag = "Sends itinerary as attachment. "
        Me.chkAttachment.Text = "Email itinerary as attachment."
        Me.chkAttachment.UseVisualStyleBackColor = True
        '
        'txtBCC
        '
        Me.txtBCC.Location = New System.Drawing.Point(58, 75)
        Me.txtBCC.Multiline = True
        Me.txtBCC.Name = "txtBCC"
        Me.txtBCC.Size = New System.Drawing.Size(523, 20)
        Me.txtBCC.TabIndex = 5
        Me.txtBCC.Tag = "Blind Carbon Copy; email address(es) added here will be invisible to other recip" & _
            "ients."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "BCC:"
        '
        'txtCC
        '
        Me.txtCC.Location = New System.Drawing.Point(58, 48)
        Me.txtCC.Multiline = True
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(523, 20)
        Me.txtCC.TabIndex = 3
        Me.txtCC.Tag = "Carbon copy; secondary recipients."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "CC:"
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(58, 20)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(523, 21)
        Me.txtTo.TabIndex = 1
        Me.txtTo.Tag = "Enter e-mail address(es). Indicates primary recipients."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "To:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSendMail, Me.btnGroupEmail})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(618, 25)
        Me.ToolStrip1.TabIndex = 17
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnSendMail
        '
        Me.btnSendMail.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnSendMail.Image = CType(resources.GetObject("btnSendMail.Image"), System.Drawing.Image)
        Me.btnSendMail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSendMail.Name = "btnSendMail"
        Me.btnSendMail.Size = New System.Drawing.Size(91, 22)
        Me.btnSendMail.Text = "Send Email"
        Me.btnSendMail.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnSendMail.ToolTipText = "Email Itinerary."
        '
        'btnGroupEmail
        '
        Me.btnGroupEmail.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.btnGroupEmail.Image = CType(resources.GetObject("btnGroupEmail.Image"), System.Drawing.Image)
        Me.btnGroupEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGroupEmail.Name = "btnGroupEmail"
        Me.btnGroupEmail.Size = New System.Drawing.Size(97, 22)
        Me.btnGroupEmail.Text = "Group Email"
        Me.btnGroupEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnGroupEmail.ToolTipText = "Email individual ticket in Group."
        Me.btnGroupEmail.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.lblEmailStatus, Me.ToolStripSeparator2, Me.prgEmail})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 488)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(618, 23)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.Stretch = False
        Me.StatusStrip1.TabIndex = 18
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(48, 18)
        Me.lblStatus.Text = "lblStatus"
        '
        'lblEmailStatus
        '
        Me.lblEmailStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblEmailStatus.Name = "lblEmailStatus"
        Me.lblEmailStatus.Size = New System.Drawing.Size(72, 18)
        Me.lblEmailStatus.Text = "lblEmailStatus"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        Me.ToolStripSeparator2.Visible = False
        '
        'prgEmail
        '
        Me.prgEmail.Name = "prgEmail"
        Me.prgEmail.Size = New System.Drawing.Size(117, 17)
        Me.prgEmail.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'grpGroupPax
        '
        Me.grpGroupPax.Controls.Add(Me.dgPaxName)
        Me.grpGroupPax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGroupPax.Location = New System.Drawing.Point(13, 289)
        Me.grpGroupPax.Name = "grpGroupPax"
        Me.grpGroupPax.Size = New System.Drawing.Size(593, 193)
        Me.grpGroupPax.TabIndex = 17
        Me.grpGroupPax.TabStop = False
        Me.grpGroupPax.Text = "Group: Passengers"
        '
        'dgPaxName
        '
        Me.dgPaxName.AllowUserToAddRows = False
        Me.dgPaxName.AllowUserToDeleteRows = False
        Me.dgPaxName.AllowUserToResizeColumns = False
        Me.dgPaxName.AllowUserToResizeRows = False
        Me.dgPaxName.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPaxName.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.srno, Me.PaxName, Me.TicketNo, Me.EmailSent})
        Me.dgPaxName.Location = New System.Drawing.Point(10, 20)
        Me.dgPaxName.Name = "dgPaxName"
        Me.dgPaxName.ReadOnly = True
        Me.dgPaxName.Size = New System.Drawing.Size(571, 167)
        Me.dgPaxName.TabIndex = 2
        '
        'srno
        '
        Me.srno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.srno.HeaderText = "SrNo"
        Me.srno.Name = "srno"
        Me.srno.ReadOnly = True
        Me.srno.Width = 60
        '
        'PaxName
        '
        Me.PaxName.HeaderText = "PaxName"
        Me.PaxName.Name = "PaxName"
        Me.PaxName.ReadOnly = True
        Me.PaxName.Width = 200
        '
        'TicketNo
        '
        Me.TicketNo.HeaderText = "TicketNo"
        Me.TicketNo.Name = "TicketNo"
        Me.TicketNo.ReadOnly = True
        Me.TicketNo.Width = 110
        '
        'EmailSent
        '
        Me.EmailSent.HeaderText = "Email"
        Me.EmailSent.Image = CType(resources.GetObject("EmailSent.Image"), System.Drawing.Image)
        Me.EmailSent.Name = "EmailSent"
        Me.EmailSent.ReadOnly = True
        Me.EmailSent.Visible = False
        Me.EmailSent.Width = 50
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtEmailFooter)
        Me.GroupBox1.Controls.Add(Me.txtEmailHdr)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 157)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(593, 126)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Header and Footer Text"
        '
        'txtEmailHdr
        '
        Me.txtEmailHdr.Location = New System.Drawing.Point(58, 20)
        Me.txtEmailHdr.Multiline = True
        Me.txtEmailHdr.Name = "txtEmailHdr"
        Me.txtEmailHdr.Size = New System.Drawing.Size(523, 43)
        Me.txtEmailHdr.TabIndex = 6
        Me.txtEmailHdr.Tag = "Blind Carbon Copy; email address(es) added here will be invisible to other recip" & _
            "ients."
        '
        'txtEmailFooter
        '
        Me.txtEmailFooter.Location = New System.Drawing.Point(58, 70)
        Me.txtEmailFooter.Multiline = True
        Me.txtEmailFooter.Name = "txtEmailFooter"
        Me.txtEmailFooter.Size = New System.Drawing.Size(523, 43)
        Me.txtEmailFooter.TabIndex = 7
        Me.txtEmailFooter.Tag = "Blind Carbon Copy; email address(es) added here will be invisible to other recip" & _
            "ients."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Header:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Footer:"
        '
        'Email
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(618, 511)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.grpGroupPax)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Email"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Email"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.grpGroupPax.ResumeLayout(False)
        CType(Me.dgPaxName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSendMail As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBCC As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents prgEmail As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblEmailStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnGroupEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents grpGroupPax As System.Windows.Forms.GroupBox
    Friend WithEvents dgPaxName As System.Windows.Forms.DataGridView
    Friend WithEvents srno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PaxName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TicketNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EmailSent As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents chkAttachment As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEmailFooter As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailHdr As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label


End Class
