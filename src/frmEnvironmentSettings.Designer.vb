<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnvironmentSettings
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlSettings As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblExit As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlSettings = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.lblExit = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Size = New System.Drawing.Size(420, 32)
        Me.lblTitle.Text = "Environment Settings"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.pnlSettings.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlSettings.Location = New System.Drawing.Point(12, 40)
        Me.pnlSettings.Size = New System.Drawing.Size(396, 290)
        Me.lblUpdate.Location = New System.Drawing.Point(228, 336)
        Me.lblUpdate.Size = New System.Drawing.Size(90, 26)
        Me.lblUpdate.Text = "Save [Ctrl+S]"
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblExit.Location = New System.Drawing.Point(324, 336)
        Me.lblExit.Size = New System.Drawing.Size(84, 26)
        Me.lblExit.Text = "Exit [Esc]"
        Me.lblExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ClientSize = New System.Drawing.Size(420, 372)
        Me.Controls.Add(Me.lblExit)
        Me.Controls.Add(Me.lblUpdate)
        Me.Controls.Add(Me.pnlSettings)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Environment Settings"
        Me.ResumeLayout(False)
    End Sub
End Class
