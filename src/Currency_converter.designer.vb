<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Currency_converter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Currency_converter))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblCurrentCurrency = New System.Windows.Forms.Label
        Me.lblPNR = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtTotalTaxes = New System.Windows.Forms.TextBox
        Me.txtBasicFare = New System.Windows.Forms.TextBox
        Me.lblBasicFare = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCurrentCurrency)
        Me.GroupBox1.Controls.Add(Me.lblPNR)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 44)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(313, 73)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Currency Information"
        '
        'lblCurrentCurrency
        '
        Me.lblCurrentCurrency.AutoSize = True
        Me.lblCurrentCurrency.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentCurrency.Location = New System.Drawing.Point(155, 30)
        Me.lblCurrentCurrency.Name = "lblCurrentCurrency"
        Me.lblCurrentCurrency.Size = New System.Drawing.Size(127, 13)
        Me.lblCurrentCurrency.TabIndex = 9
        Me.lblCurrentCurrency.Text = "[lblCurrentCurrency]"
        Me.lblCurrentCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPNR
        '
        Me.lblPNR.AutoSize = True
        Me.lblPNR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPNR.Location = New System.Drawing.Point(36, 30)
        Me.lblPNR.Name = "lblPNR"
        Me.lblPNR.Size = New System.Drawing.Size(113, 13)
        Me.lblPNR.TabIndex = 8
        Me.lblPNR.Text = "Current Currency:"
        Me.lblPNR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtTotalTaxes)
        Me.GroupBox2.Controls.Add(Me.txtBasicFare)
        Me.GroupBox2.Controls.Add(Me.lblBasicFare)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 129)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(313, 94)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Currency Conversion"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(52, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Exchange Rate:"
        '
        'txtTotalTaxes
        '
        Me.txtTotalTaxes.Location = New System.Drawing.Point(155, 56)
        Me.txtTotalTaxes.Name = "txtTotalTaxes"
        Me.txtTotalTaxes.Size = New System.Drawing.Size(132, 21)
        Me.txtTotalTaxes.TabIndex = 24
        Me.txtTotalTaxes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBasicFare
        '
        Me.txtBasicFare.Location = New System.Drawing.Point(155, 29)
        Me.txtBasicFare.MaxLength = 3
        Me.txtBasicFare.Name = "txtBasicFare"
        Me.txtBasicFare.Size = New System.Drawing.Size(132, 21)
        Me.txtBasicFare.TabIndex = 20
        Me.txtBasicFare.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBasicFare
        '
        Me.lblBasicFare.AutoSize = True
        Me.lblBasicFare.Location = New System.Drawing.Point(25, 33)
        Me.lblBasicFare.Name = "lblBasicFare"
        Me.lblBasicFare.Size = New System.Drawing.Size(124, 13)
        Me.lblBasicFare.TabIndex = 22
        Me.lblBasicFare.Text = "Exchange Currency:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(37, 235)
        Me.ToolStrip1.TabIndex = 27
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(34, 36)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'Currency_converter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(341, 235)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Currency_converter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Currency Converter"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTotalTaxes As System.Windows.Forms.TextBox
    Friend WithEvents txtBasicFare As System.Windows.Forms.TextBox
    Friend WithEvents lblBasicFare As System.Windows.Forms.Label
    Friend WithEvents lblPNR As System.Windows.Forms.Label
    Friend WithEvents lblCurrentCurrency As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
End Class
