<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReminderReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReminderReport))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ddlStatus_reminder = New System.Windows.Forms.ToolStripSplitButton()
        Me.mnuActive = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInactive = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBoth = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblStatus = New System.Windows.Forms.ToolStripLabel()
        Me.dgReminderReport = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgReminderReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ddlStatus_reminder, Me.lblStatus})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(509, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ddlStatus_reminder
        '
        Me.ddlStatus_reminder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ddlStatus_reminder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuActive, Me.mnuInactive, Me.mnuBoth})
        Me.ddlStatus_reminder.Image = CType(resources.GetObject("ddlStatus_reminder.Image"), System.Drawing.Image)
        Me.ddlStatus_reminder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ddlStatus_reminder.Name = "ddlStatus_reminder"
        Me.ddlStatus_reminder.Size = New System.Drawing.Size(119, 22)
        Me.ddlStatus_reminder.Text = "Show Reminders"
        '
        'mnuActive
        '
        Me.mnuActive.CheckOnClick = True
        Me.mnuActive.Name = "mnuActive"
        Me.mnuActive.Size = New System.Drawing.Size(124, 22)
        Me.mnuActive.Text = "Sent"
        '
        'mnuInactive
        '
        Me.mnuInactive.CheckOnClick = True
        Me.mnuInactive.Name = "mnuInactive"
        Me.mnuInactive.Size = New System.Drawing.Size(124, 22)
        Me.mnuInactive.Text = "Unsent"
        '
        'mnuBoth
        '
        Me.mnuBoth.CheckOnClick = True
        Me.mnuBoth.Name = "mnuBoth"
        Me.mnuBoth.Size = New System.Drawing.Size(124, 22)
        Me.mnuBoth.Text = "Both"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(43, 22)
        Me.lblStatus.Text = "Status"
        '
        'dgReminderReport
        '
        Me.dgReminderReport.AllowUserToAddRows = False
        Me.dgReminderReport.AllowUserToDeleteRows = False
        Me.dgReminderReport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgReminderReport.Location = New System.Drawing.Point(0, 28)
        Me.dgReminderReport.Name = "dgReminderReport"
        Me.dgReminderReport.ReadOnly = True
        Me.dgReminderReport.Size = New System.Drawing.Size(509, 442)
        Me.dgReminderReport.TabIndex = 5
        '
        'ReminderReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(509, 482)
        Me.Controls.Add(Me.dgReminderReport)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReminderReport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ReminderReport"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgReminderReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents dgReminderReport As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ddlStatus_reminder As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuActive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInactive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBoth As System.Windows.Forms.ToolStripMenuItem
End Class
