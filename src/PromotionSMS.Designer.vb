<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PromotionSMS
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PromotionSMS))
        Me.PromotionMsg = New System.Windows.Forms.GroupBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.txtMsg = New System.Windows.Forms.TextBox()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbSendIndivisual = New System.Windows.Forms.RadioButton()
        Me.rbSendToList = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.sendIndivisual = New System.Windows.Forms.GroupBox()
        Me.txtSmsTo = New System.Windows.Forms.MaskedTextBox()
        Me.SendToList = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ddlClientCategory = New System.Windows.Forms.ComboBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.BtnClientContact = New System.Windows.Forms.ToolStripButton()
        Me.PromotionMsg.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.sendIndivisual.SuspendLayout()
        Me.SendToList.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PromotionMsg
        '
        Me.PromotionMsg.Controls.Add(Me.btnClear)
        Me.PromotionMsg.Controls.Add(Me.txtMsg)
        Me.PromotionMsg.Controls.Add(Me.btnSend)
        Me.PromotionMsg.Enabled = False
        Me.PromotionMsg.Location = New System.Drawing.Point(12, 408)
        Me.PromotionMsg.Name = "PromotionMsg"
        Me.PromotionMsg.Size = New System.Drawing.Size(421, 172)
        Me.PromotionMsg.TabIndex = 0
        Me.PromotionMsg.TabStop = False
        Me.PromotionMsg.Text = "Promotion SMS Text"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(91, 143)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 5
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'txtMsg
        '
        Me.txtMsg.Location = New System.Drawing.Point(9, 19)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(401, 118)
        Me.txtMsg.TabIndex = 4
        '
        'btnSend
        '
        Me.btnSend.Location = New System.Drawing.Point(10, 143)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 23)
        Me.btnSend.TabIndex = 0
        Me.btnSend.Text = "Send"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "To:"
        '
        'rbSendIndivisual
        '
        Me.rbSendIndivisual.AutoSize = True
        Me.rbSendIndivisual.Location = New System.Drawing.Point(11, 19)
        Me.rbSendIndivisual.Name = "rbSendIndivisual"
        Me.rbSendIndivisual.Size = New System.Drawing.Size(97, 17)
        Me.rbSendIndivisual.TabIndex = 6
        Me.rbSendIndivisual.TabStop = True
        Me.rbSendIndivisual.Text = "Send Indivisual"
        Me.rbSendIndivisual.UseVisualStyleBackColor = True
        '
        'rbSendToList
        '
        Me.rbSendToList.AutoSize = True
        Me.rbSendToList.Location = New System.Drawing.Point(112, 19)
        Me.rbSendToList.Name = "rbSendToList"
        Me.rbSendToList.Size = New System.Drawing.Size(85, 17)
        Me.rbSendToList.TabIndex = 7
        Me.rbSendToList.TabStop = True
        Me.rbSendToList.Text = "Send To List"
        Me.rbSendToList.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbSendIndivisual)
        Me.GroupBox2.Controls.Add(Me.rbSendToList)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 35)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(204, 47)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Send SMS"
        '
        'sendIndivisual
        '
        Me.sendIndivisual.Controls.Add(Me.txtSmsTo)
        Me.sendIndivisual.Controls.Add(Me.Label1)
        Me.sendIndivisual.Enabled = False
        Me.sendIndivisual.Location = New System.Drawing.Point(245, 35)
        Me.sendIndivisual.Name = "sendIndivisual"
        Me.sendIndivisual.Size = New System.Drawing.Size(188, 47)
        Me.sendIndivisual.TabIndex = 10
        Me.sendIndivisual.TabStop = False
        Me.sendIndivisual.Text = "Send Indivisual"
        '
        'txtSmsTo
        '
        Me.txtSmsTo.Location = New System.Drawing.Point(42, 18)
        Me.txtSmsTo.Mask = "00000000000"
        Me.txtSmsTo.Name = "txtSmsTo"
        Me.txtSmsTo.Size = New System.Drawing.Size(135, 20)
        Me.txtSmsTo.TabIndex = 4
        '
        'SendToList
        '
        Me.SendToList.Controls.Add(Me.Label2)
        Me.SendToList.Controls.Add(Me.ddlClientCategory)
        Me.SendToList.Controls.Add(Me.DataGridView1)
        Me.SendToList.Enabled = False
        Me.SendToList.Location = New System.Drawing.Point(12, 88)
        Me.SendToList.Name = "SendToList"
        Me.SendToList.Size = New System.Drawing.Size(421, 314)
        Me.SendToList.TabIndex = 11
        Me.SendToList.TabStop = False
        Me.SendToList.Text = "Send To List"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Client Category"
        '
        'ddlClientCategory
        '
        Me.ddlClientCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlClientCategory.FormattingEnabled = True
        Me.ddlClientCategory.Location = New System.Drawing.Point(91, 33)
        Me.ddlClientCategory.Name = "ddlClientCategory"
        Me.ddlClientCategory.Size = New System.Drawing.Size(121, 21)
        Me.ddlClientCategory.TabIndex = 1
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(10, 75)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(400, 219)
        Me.DataGridView1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnClientContact})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(441, 25)
        Me.ToolStrip1.TabIndex = 12
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BtnClientContact
        '
        Me.BtnClientContact.Image = CType(resources.GetObject("BtnClientContact.Image"), System.Drawing.Image)
        Me.BtnClientContact.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnClientContact.Name = "BtnClientContact"
        Me.BtnClientContact.Size = New System.Drawing.Size(140, 22)
        Me.BtnClientContact.Text = "Add Client Contacts"
        Me.BtnClientContact.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'PromotionSMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(441, 605)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.sendIndivisual)
        Me.Controls.Add(Me.SendToList)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PromotionMsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PromotionSMS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Promotion SMS"
        Me.PromotionMsg.ResumeLayout(False)
        Me.PromotionMsg.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.sendIndivisual.ResumeLayout(False)
        Me.sendIndivisual.PerformLayout()
        Me.SendToList.ResumeLayout(False)
        Me.SendToList.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PromotionMsg As System.Windows.Forms.GroupBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents rbSendToList As System.Windows.Forms.RadioButton
    Friend WithEvents rbSendIndivisual As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents SendToList As System.Windows.Forms.GroupBox
    Friend WithEvents sendIndivisual As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ddlClientCategory As System.Windows.Forms.ComboBox
    Friend WithEvents txtSmsTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnClientContact As System.Windows.Forms.ToolStripButton
End Class
