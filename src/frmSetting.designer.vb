<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetting))
        Me.pnlDefaultSettings = New System.Windows.Forms.Panel
        Me.txtReportMailID = New System.Windows.Forms.TextBox
        Me.lblReportMailID = New System.Windows.Forms.Label
        Me.cmdGetOutletID = New System.Windows.Forms.Button
        Me.lblDefaultSettingTitle = New System.Windows.Forms.Label
        Me.cmdUpdateDefaultSetting = New System.Windows.Forms.Button
        Me.txtOutletID = New System.Windows.Forms.TextBox
        Me.txtOutlet = New System.Windows.Forms.TextBox
        Me.lblOutlet = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblOutletID = New System.Windows.Forms.Label
        Me.pnlLocalSettings = New System.Windows.Forms.Panel
        Me.lblLocationCaption = New System.Windows.Forms.Label
        Me.txtSearchLocation = New System.Windows.Forms.TextBox
        Me.lblShowContact = New System.Windows.Forms.Label
        Me.cmbShowContactID = New System.Windows.Forms.ComboBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblLocalSettingTitle = New System.Windows.Forms.Label
        Me.cmdUpdateLocalSettings = New System.Windows.Forms.Button
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblManageUserInfo = New System.Windows.Forms.Label
        Me.lblExit = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.ttSettings = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.pnlDefaultSettings.SuspendLayout()
        Me.pnlLocalSettings.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlDefaultSettings
        '
        Me.pnlDefaultSettings.Controls.Add(Me.txtReportMailID)
        Me.pnlDefaultSettings.Controls.Add(Me.lblReportMailID)
        Me.pnlDefaultSettings.Controls.Add(Me.cmdGetOutletID)
        Me.pnlDefaultSettings.Controls.Add(Me.lblDefaultSettingTitle)
        Me.pnlDefaultSettings.Controls.Add(Me.cmdUpdateDefaultSetting)
        Me.pnlDefaultSettings.Controls.Add(Me.txtOutletID)
        Me.pnlDefaultSettings.Controls.Add(Me.txtOutlet)
        Me.pnlDefaultSettings.Controls.Add(Me.lblOutlet)
        Me.pnlDefaultSettings.Controls.Add(Me.txtAddress)
        Me.pnlDefaultSettings.Controls.Add(Me.lblAddress)
        Me.pnlDefaultSettings.Controls.Add(Me.lblOutletID)
        Me.pnlDefaultSettings.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlDefaultSettings.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pnlDefaultSettings.Location = New System.Drawing.Point(23, 70)
        Me.pnlDefaultSettings.Name = "pnlDefaultSettings"
        Me.pnlDefaultSettings.Size = New System.Drawing.Size(500, 550)
        Me.pnlDefaultSettings.TabIndex = 0
        '
        'txtReportMailID
        '
        Me.txtReportMailID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReportMailID.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportMailID.Location = New System.Drawing.Point(154, 196)
        Me.txtReportMailID.MaxLength = 200
        Me.txtReportMailID.Name = "txtReportMailID"
        Me.txtReportMailID.Size = New System.Drawing.Size(314, 25)
        Me.txtReportMailID.TabIndex = 8
        '
        'lblReportMailID
        '
        Me.lblReportMailID.Location = New System.Drawing.Point(32, 195)
        Me.lblReportMailID.Name = "lblReportMailID"
        Me.lblReportMailID.Size = New System.Drawing.Size(120, 26)
        Me.lblReportMailID.TabIndex = 7
        Me.lblReportMailID.Text = "&Report EmailID"
        Me.lblReportMailID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdGetOutletID
        '
        Me.cmdGetOutletID.BackColor = System.Drawing.Color.Transparent
        Me.cmdGetOutletID.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdGetOutletID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGetOutletID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetOutletID.Location = New System.Drawing.Point(330, 71)
        Me.cmdGetOutletID.Name = "cmdGetOutletID"
        Me.cmdGetOutletID.Size = New System.Drawing.Size(139, 25)
        Me.cmdGetOutletID.TabIndex = 2
        Me.cmdGetOutletID.Text = "&Get Outlet ID "
        Me.ttSettings.SetToolTip(Me.cmdGetOutletID, "Get Outlet ID [Ctrl + O]")
        Me.cmdGetOutletID.UseVisualStyleBackColor = False
        Me.cmdGetOutletID.Visible = False
        '
        'lblDefaultSettingTitle
        '
        Me.lblDefaultSettingTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblDefaultSettingTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDefaultSettingTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultSettingTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblDefaultSettingTitle.Name = "lblDefaultSettingTitle"
        Me.lblDefaultSettingTitle.Size = New System.Drawing.Size(500, 37)
        Me.lblDefaultSettingTitle.TabIndex = 0
        Me.lblDefaultSettingTitle.Text = "Default Settings"
        Me.lblDefaultSettingTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdUpdateDefaultSetting
        '
        Me.cmdUpdateDefaultSetting.BackColor = System.Drawing.Color.Transparent
        Me.cmdUpdateDefaultSetting.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdUpdateDefaultSetting.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdUpdateDefaultSetting.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpdateDefaultSetting.Location = New System.Drawing.Point(328, 484)
        Me.cmdUpdateDefaultSetting.Name = "cmdUpdateDefaultSetting"
        Me.cmdUpdateDefaultSetting.Size = New System.Drawing.Size(157, 47)
        Me.cmdUpdateDefaultSetting.TabIndex = 10
        Me.cmdUpdateDefaultSetting.Text = "Update"
        Me.ttSettings.SetToolTip(Me.cmdUpdateDefaultSetting, "Update Default Settings [Ctrl + D]")
        Me.cmdUpdateDefaultSetting.UseVisualStyleBackColor = False
        '
        'txtOutletID
        '
        Me.txtOutletID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOutletID.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutletID.Location = New System.Drawing.Point(154, 71)
        Me.txtOutletID.MaxLength = 60
        Me.txtOutletID.Name = "txtOutletID"
        Me.txtOutletID.Size = New System.Drawing.Size(172, 25)
        Me.txtOutletID.TabIndex = 1
        Me.txtOutletID.Visible = False
        '
        'txtOutlet
        '
        Me.txtOutlet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOutlet.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutlet.Location = New System.Drawing.Point(154, 101)
        Me.txtOutlet.MaxLength = 20
        Me.txtOutlet.Name = "txtOutlet"
        Me.txtOutlet.Size = New System.Drawing.Size(314, 25)
        Me.txtOutlet.TabIndex = 4
        '
        'lblOutlet
        '
        Me.lblOutlet.Location = New System.Drawing.Point(32, 100)
        Me.lblOutlet.Name = "lblOutlet"
        Me.lblOutlet.Size = New System.Drawing.Size(120, 26)
        Me.lblOutlet.TabIndex = 3
        Me.lblOutlet.Text = "&Outlet"
        Me.lblOutlet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddress
        '
        Me.txtAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddress.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(154, 131)
        Me.txtAddress.MaxLength = 100
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(314, 59)
        Me.txtAddress.TabIndex = 6
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(88, 131)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(64, 26)
        Me.lblAddress.TabIndex = 5
        Me.lblAddress.Text = "&Address"
        Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOutletID
        '
        Me.lblOutletID.Location = New System.Drawing.Point(36, 72)
        Me.lblOutletID.Name = "lblOutletID"
        Me.lblOutletID.Size = New System.Drawing.Size(116, 23)
        Me.lblOutletID.TabIndex = 0
        Me.lblOutletID.Text = "O&utlet ID"
        Me.lblOutletID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOutletID.Visible = False
        '
        'pnlLocalSettings
        '
        Me.pnlLocalSettings.Controls.Add(Me.lblLocationCaption)
        Me.pnlLocalSettings.Controls.Add(Me.txtSearchLocation)
        Me.pnlLocalSettings.Controls.Add(Me.lblShowContact)
        Me.pnlLocalSettings.Controls.Add(Me.cmbShowContactID)
        Me.pnlLocalSettings.Controls.Add(Me.lblLocation)
        Me.pnlLocalSettings.Controls.Add(Me.lblLocalSettingTitle)
        Me.pnlLocalSettings.Controls.Add(Me.cmdUpdateLocalSettings)
        Me.pnlLocalSettings.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlLocalSettings.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pnlLocalSettings.Location = New System.Drawing.Point(529, 70)
        Me.pnlLocalSettings.Name = "pnlLocalSettings"
        Me.pnlLocalSettings.Size = New System.Drawing.Size(480, 550)
        Me.pnlLocalSettings.TabIndex = 1
        '
        'lblLocationCaption
        '
        Me.lblLocationCaption.Location = New System.Drawing.Point(20, 100)
        Me.lblLocationCaption.Name = "lblLocationCaption"
        Me.lblLocationCaption.Size = New System.Drawing.Size(125, 26)
        Me.lblLocationCaption.TabIndex = 0
        Me.lblLocationCaption.Text = "&Location"
        Me.lblLocationCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSearchLocation
        '
        Me.txtSearchLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchLocation.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchLocation.Location = New System.Drawing.Point(148, 101)
        Me.txtSearchLocation.MaxLength = 20
        Me.txtSearchLocation.Name = "txtSearchLocation"
        Me.txtSearchLocation.Size = New System.Drawing.Size(67, 25)
        Me.txtSearchLocation.TabIndex = 1
        '
        'lblShowContact
        '
        Me.lblShowContact.Location = New System.Drawing.Point(20, 131)
        Me.lblShowContact.Name = "lblShowContact"
        Me.lblShowContact.Size = New System.Drawing.Size(125, 26)
        Me.lblShowContact.TabIndex = 3
        Me.lblShowContact.Text = "&Show Contact AS"
        Me.lblShowContact.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblShowContact.Visible = False
        '
        'cmbShowContactID
        '
        Me.cmbShowContactID.BackColor = System.Drawing.Color.White
        Me.cmbShowContactID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShowContactID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbShowContactID.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbShowContactID.ForeColor = System.Drawing.Color.Black
        Me.cmbShowContactID.FormattingEnabled = True
        Me.cmbShowContactID.Items.AddRange(New Object() {"Personal Name", "Company Name"})
        Me.cmbShowContactID.Location = New System.Drawing.Point(148, 130)
        Me.cmbShowContactID.Name = "cmbShowContactID"
        Me.cmbShowContactID.Size = New System.Drawing.Size(202, 28)
        Me.cmbShowContactID.TabIndex = 4
        Me.cmbShowContactID.Visible = False
        '
        'lblLocation
        '
        Me.lblLocation.BackColor = System.Drawing.Color.White
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLocation.Location = New System.Drawing.Point(218, 100)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(239, 26)
        Me.lblLocation.TabIndex = 2
        Me.lblLocation.Text = "Default Location"
        Me.lblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttSettings.SetToolTip(Me.lblLocation, "Set Location [Ctrl + F5]")
        '
        'lblLocalSettingTitle
        '
        Me.lblLocalSettingTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblLocalSettingTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLocalSettingTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalSettingTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblLocalSettingTitle.Name = "lblLocalSettingTitle"
        Me.lblLocalSettingTitle.Size = New System.Drawing.Size(480, 37)
        Me.lblLocalSettingTitle.TabIndex = 0
        Me.lblLocalSettingTitle.Text = "Local Settings"
        Me.lblLocalSettingTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdUpdateLocalSettings
        '
        Me.cmdUpdateLocalSettings.BackColor = System.Drawing.Color.Transparent
        Me.cmdUpdateLocalSettings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdUpdateLocalSettings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdUpdateLocalSettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpdateLocalSettings.Location = New System.Drawing.Point(309, 484)
        Me.cmdUpdateLocalSettings.Name = "cmdUpdateLocalSettings"
        Me.cmdUpdateLocalSettings.Size = New System.Drawing.Size(157, 47)
        Me.cmdUpdateLocalSettings.TabIndex = 5
        Me.cmdUpdateLocalSettings.Text = "Update"
        Me.ttSettings.SetToolTip(Me.cmdUpdateLocalSettings, "Update Local Settings [Ctrl + L]")
        Me.cmdUpdateLocalSettings.UseVisualStyleBackColor = False
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblManageUserInfo)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 1
        '
        'lblManageUserInfo
        '
        Me.lblManageUserInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblManageUserInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblManageUserInfo.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblManageUserInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblManageUserInfo.Image = My.Resources.Resources.MemberLogin
        Me.lblManageUserInfo.Location = New System.Drawing.Point(948, 0)
        Me.lblManageUserInfo.Name = "lblManageUserInfo"
        Me.lblManageUserInfo.Size = New System.Drawing.Size(70, 70)
        Me.lblManageUserInfo.TabIndex = 2
        Me.lblManageUserInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttSettings.SetToolTip(Me.lblManageUserInfo, "Manage Users [F8]")
        '
        'lblExit
        '
        Me.lblExit.BackColor = System.Drawing.Color.Transparent
        Me.lblExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExit.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblExit.Image = My.Resources.Resources._Exit
        Me.lblExit.Location = New System.Drawing.Point(0, 0)
        Me.lblExit.Name = "lblExit"
        Me.lblExit.Size = New System.Drawing.Size(70, 70)
        Me.lblExit.TabIndex = 0
        Me.lblExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttSettings.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(358, 24)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(366, 27)
        Me.lblStatus.TabIndex = 1
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(504, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Settings [Configuration]"
        '
        'ttSettings
        '
        Me.ttSettings.IsBalloon = True
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.picLogo)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1018, 64)
        Me.pnlTop.TabIndex = 2
        '
        'picLogo
        '
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Right
        Me.picLogo.Location = New System.Drawing.Point(918, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(100, 64)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 103
        Me.picLogo.TabStop = False
        '
        'frmSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlLocalSettings)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlDefaultSettings)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSetting"
        Me.Text = "Settings [Configuration]"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlDefaultSettings.ResumeLayout(False)
        Me.pnlDefaultSettings.PerformLayout()
        Me.pnlLocalSettings.ResumeLayout(False)
        Me.pnlLocalSettings.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlDefaultSettings As System.Windows.Forms.Panel
    Friend WithEvents pnlLocalSettings As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtOutletID As System.Windows.Forms.TextBox
    Friend WithEvents txtOutlet As System.Windows.Forms.TextBox
    Friend WithEvents lblOutlet As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblOutletID As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDefaultSettingTitle As System.Windows.Forms.Label
    Friend WithEvents cmdUpdateDefaultSetting As System.Windows.Forms.Button
    Friend WithEvents cmdUpdateLocalSettings As System.Windows.Forms.Button
    Friend WithEvents lblLocalSettingTitle As System.Windows.Forms.Label
    Friend WithEvents ttSettings As System.Windows.Forms.ToolTip
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents cmdGetOutletID As System.Windows.Forms.Button
    Friend WithEvents cmbShowContactID As System.Windows.Forms.ComboBox
    Friend WithEvents lblShowContact As System.Windows.Forms.Label
    Friend WithEvents txtSearchLocation As System.Windows.Forms.TextBox
    Friend WithEvents lblLocationCaption As System.Windows.Forms.Label
    Friend WithEvents txtReportMailID As System.Windows.Forms.TextBox
    Friend WithEvents lblReportMailID As System.Windows.Forms.Label
    Friend WithEvents lblManageUserInfo As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
End Class
