<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDashBoard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDashBoard))
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblRefresh = New System.Windows.Forms.Label
        Me.lblSettings = New System.Windows.Forms.Label
        Me.lblExit = New System.Windows.Forms.Label
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.picLoadAccount = New System.Windows.Forms.PictureBox
        Me.picLoadUOM = New System.Windows.Forms.PictureBox
        Me.picHelp = New System.Windows.Forms.PictureBox
        Me.picLoadLocation = New System.Windows.Forms.PictureBox
        Me.picLoadContactManager = New System.Windows.Forms.PictureBox
        Me.lblSourceLocation = New System.Windows.Forms.Label
        Me.ttDashboard = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblLoadBOM = New System.Windows.Forms.Label
        Me.lblLoadManageStockLevels = New System.Windows.Forms.Label
        Me.lblLoadManageItems = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblLoadStockAnalysis = New System.Windows.Forms.Label
        Me.lblLoadSTNReport = New System.Windows.Forms.Label
        Me.lblLoadPurchaseReport = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblLoadStockAudit = New System.Windows.Forms.Label
        Me.lblLoadSTN = New System.Windows.Forms.Label
        Me.lblLoadPurchaseForm = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lblLoadingCaption = New System.Windows.Forms.Label
        Me.lblSuspenseItems = New System.Windows.Forms.Label
        Me.lblNonMovingItems = New System.Windows.Forms.Label
        Me.lblExpiryItems = New System.Windows.Forms.Label
        Me.lblReorderLevel = New System.Windows.Forms.Label
        Me.lblMinimumLevel = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblTodaysDate = New System.Windows.Forms.Label
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.pnlFooter.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.picLoadAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoadUOM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoadLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoadContactManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblRefresh)
        Me.pnlFooter.Controls.Add(Me.lblSettings)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 626)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1030, 70)
        Me.pnlFooter.TabIndex = 3
        '
        'lblRefresh
        '
        Me.lblRefresh.BackColor = System.Drawing.Color.Transparent
        Me.lblRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblRefresh.Image = Global.QuareVik.My.Resources.Resources.Refresh
        Me.lblRefresh.Location = New System.Drawing.Point(890, 0)
        Me.lblRefresh.Name = "lblRefresh"
        Me.lblRefresh.Size = New System.Drawing.Size(70, 70)
        Me.lblRefresh.TabIndex = 3
        Me.lblRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttDashboard.SetToolTip(Me.lblRefresh, "Refresh [F5]")
        '
        'lblSettings
        '
        Me.lblSettings.BackColor = System.Drawing.Color.Transparent
        Me.lblSettings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSettings.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblSettings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblSettings.Image = Global.QuareVik.My.Resources.Resources.Configuration
        Me.lblSettings.Location = New System.Drawing.Point(960, 0)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.Size = New System.Drawing.Size(70, 70)
        Me.lblSettings.TabIndex = 1
        Me.lblSettings.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttDashboard.SetToolTip(Me.lblSettings, "Settings [F12]")
        '
        'lblExit
        '
        Me.lblExit.BackColor = System.Drawing.Color.Transparent
        Me.lblExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExit.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblExit.Image = Global.QuareVik.My.Resources.Resources._Exit
        Me.lblExit.Location = New System.Drawing.Point(0, 0)
        Me.lblExit.Name = "lblExit"
        Me.lblExit.Size = New System.Drawing.Size(70, 70)
        Me.lblExit.TabIndex = 0
        Me.lblExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttDashboard.SetToolTip(Me.lblExit, "Close Application [Ctrl + Q]")
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.picLoadAccount)
        Me.pnlMain.Controls.Add(Me.picLoadUOM)
        Me.pnlMain.Controls.Add(Me.picHelp)
        Me.pnlMain.Controls.Add(Me.picLoadLocation)
        Me.pnlMain.Controls.Add(Me.picLoadContactManager)
        Me.pnlMain.Location = New System.Drawing.Point(520, 505)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(449, 101)
        Me.pnlMain.TabIndex = 4
        '
        'picLoadAccount
        '
        Me.picLoadAccount.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLoadAccount.Dock = System.Windows.Forms.DockStyle.Left
        Me.picLoadAccount.Image = Global.QuareVik.My.Resources.Resources.Calculator
        Me.picLoadAccount.Location = New System.Drawing.Point(210, 0)
        Me.picLoadAccount.Name = "picLoadAccount"
        Me.picLoadAccount.Size = New System.Drawing.Size(70, 101)
        Me.picLoadAccount.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLoadAccount.TabIndex = 121
        Me.picLoadAccount.TabStop = False
        Me.ttDashboard.SetToolTip(Me.picLoadAccount, "Accounts")
        '
        'picLoadUOM
        '
        Me.picLoadUOM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLoadUOM.Dock = System.Windows.Forms.DockStyle.Left
        Me.picLoadUOM.Image = Global.QuareVik.My.Resources.Resources.UOM
        Me.picLoadUOM.Location = New System.Drawing.Point(140, 0)
        Me.picLoadUOM.Name = "picLoadUOM"
        Me.picLoadUOM.Size = New System.Drawing.Size(70, 101)
        Me.picLoadUOM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLoadUOM.TabIndex = 122
        Me.picLoadUOM.TabStop = False
        Me.ttDashboard.SetToolTip(Me.picLoadUOM, "UOM")
        '
        'picHelp
        '
        Me.picHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picHelp.Dock = System.Windows.Forms.DockStyle.Right
        Me.picHelp.Image = Global.QuareVik.My.Resources.Resources.Help
        Me.picHelp.Location = New System.Drawing.Point(379, 0)
        Me.picHelp.Name = "picHelp"
        Me.picHelp.Size = New System.Drawing.Size(70, 101)
        Me.picHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picHelp.TabIndex = 120
        Me.picHelp.TabStop = False
        '
        'picLoadLocation
        '
        Me.picLoadLocation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLoadLocation.Dock = System.Windows.Forms.DockStyle.Left
        Me.picLoadLocation.Image = Global.QuareVik.My.Resources.Resources.Location1
        Me.picLoadLocation.Location = New System.Drawing.Point(70, 0)
        Me.picLoadLocation.Name = "picLoadLocation"
        Me.picLoadLocation.Size = New System.Drawing.Size(70, 101)
        Me.picLoadLocation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLoadLocation.TabIndex = 119
        Me.picLoadLocation.TabStop = False
        Me.ttDashboard.SetToolTip(Me.picLoadLocation, "Location Details")
        '
        'picLoadContactManager
        '
        Me.picLoadContactManager.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLoadContactManager.Dock = System.Windows.Forms.DockStyle.Left
        Me.picLoadContactManager.Image = Global.QuareVik.My.Resources.Resources.AddressBook
        Me.picLoadContactManager.Location = New System.Drawing.Point(0, 0)
        Me.picLoadContactManager.Name = "picLoadContactManager"
        Me.picLoadContactManager.Size = New System.Drawing.Size(70, 101)
        Me.picLoadContactManager.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLoadContactManager.TabIndex = 118
        Me.picLoadContactManager.TabStop = False
        Me.ttDashboard.SetToolTip(Me.picLoadContactManager, "Contacts Manager Details")
        '
        'lblSourceLocation
        '
        Me.lblSourceLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.lblSourceLocation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSourceLocation.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourceLocation.ForeColor = System.Drawing.Color.White
        Me.lblSourceLocation.Location = New System.Drawing.Point(520, 85)
        Me.lblSourceLocation.Name = "lblSourceLocation"
        Me.lblSourceLocation.Size = New System.Drawing.Size(216, 74)
        Me.lblSourceLocation.TabIndex = 106
        Me.lblSourceLocation.Text = "...."
        Me.lblSourceLocation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttDashboard.IsBalloon = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblLoadBOM)
        Me.Panel1.Controls.Add(Me.lblLoadManageStockLevels)
        Me.Panel1.Controls.Add(Me.lblLoadManageItems)
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Location = New System.Drawing.Point(287, 226)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(216, 380)
        Me.Panel1.TabIndex = 106
        '
        'lblLoadBOM
        '
        Me.lblLoadBOM.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.lblLoadBOM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoadBOM.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadBOM.Location = New System.Drawing.Point(18, 298)
        Me.lblLoadBOM.Name = "lblLoadBOM"
        Me.lblLoadBOM.Size = New System.Drawing.Size(180, 50)
        Me.lblLoadBOM.TabIndex = 119
        Me.lblLoadBOM.Text = "Bill of Material [BOM]"
        Me.lblLoadBOM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLoadManageStockLevels
        '
        Me.lblLoadManageStockLevels.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.lblLoadManageStockLevels.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoadManageStockLevels.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadManageStockLevels.Location = New System.Drawing.Point(18, 243)
        Me.lblLoadManageStockLevels.Name = "lblLoadManageStockLevels"
        Me.lblLoadManageStockLevels.Size = New System.Drawing.Size(180, 50)
        Me.lblLoadManageStockLevels.TabIndex = 118
        Me.lblLoadManageStockLevels.Text = "Manage Stock Levels"
        Me.lblLoadManageStockLevels.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLoadManageItems
        '
        Me.lblLoadManageItems.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.lblLoadManageItems.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoadManageItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadManageItems.Location = New System.Drawing.Point(18, 188)
        Me.lblLoadManageItems.Name = "lblLoadManageItems"
        Me.lblLoadManageItems.Size = New System.Drawing.Size(180, 50)
        Me.lblLoadManageItems.TabIndex = 117
        Me.lblLoadManageItems.Text = "Manage Items"
        Me.lblLoadManageItems.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Global.QuareVik.My.Resources.Resources.goods
        Me.PictureBox4.Location = New System.Drawing.Point(49, 8)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(119, 97)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 114
        Me.PictureBox4.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblLoadStockAnalysis)
        Me.Panel2.Controls.Add(Me.lblLoadSTNReport)
        Me.Panel2.Controls.Add(Me.lblLoadPurchaseReport)
        Me.Panel2.Controls.Add(Me.PictureBox3)
        Me.Panel2.Location = New System.Drawing.Point(753, 130)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(216, 349)
        Me.Panel2.TabIndex = 107
        '
        'lblLoadStockAnalysis
        '
        Me.lblLoadStockAnalysis.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.lblLoadStockAnalysis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoadStockAnalysis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadStockAnalysis.Location = New System.Drawing.Point(18, 157)
        Me.lblLoadStockAnalysis.Name = "lblLoadStockAnalysis"
        Me.lblLoadStockAnalysis.Size = New System.Drawing.Size(180, 50)
        Me.lblLoadStockAnalysis.TabIndex = 122
        Me.lblLoadStockAnalysis.Text = "Stock Analysis"
        Me.lblLoadStockAnalysis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLoadSTNReport
        '
        Me.lblLoadSTNReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.lblLoadSTNReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoadSTNReport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadSTNReport.Location = New System.Drawing.Point(18, 269)
        Me.lblLoadSTNReport.Name = "lblLoadSTNReport"
        Me.lblLoadSTNReport.Size = New System.Drawing.Size(180, 50)
        Me.lblLoadSTNReport.TabIndex = 121
        Me.lblLoadSTNReport.Text = "STN Report"
        Me.lblLoadSTNReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLoadPurchaseReport
        '
        Me.lblLoadPurchaseReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.lblLoadPurchaseReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoadPurchaseReport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadPurchaseReport.Location = New System.Drawing.Point(18, 213)
        Me.lblLoadPurchaseReport.Name = "lblLoadPurchaseReport"
        Me.lblLoadPurchaseReport.Size = New System.Drawing.Size(180, 50)
        Me.lblLoadPurchaseReport.TabIndex = 120
        Me.lblLoadPurchaseReport.Text = "Purchase Report"
        Me.lblLoadPurchaseReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.QuareVik.My.Resources.Resources.reoports
        Me.PictureBox3.Location = New System.Drawing.Point(16, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(200, 125)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 114
        Me.PictureBox3.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblLoadStockAudit)
        Me.Panel3.Controls.Add(Me.lblLoadSTN)
        Me.Panel3.Controls.Add(Me.lblLoadPurchaseForm)
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Location = New System.Drawing.Point(54, 85)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(216, 472)
        Me.Panel3.TabIndex = 108
        '
        'lblLoadStockAudit
        '
        Me.lblLoadStockAudit.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblLoadStockAudit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoadStockAudit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadStockAudit.Location = New System.Drawing.Point(18, 138)
        Me.lblLoadStockAudit.Name = "lblLoadStockAudit"
        Me.lblLoadStockAudit.Size = New System.Drawing.Size(180, 50)
        Me.lblLoadStockAudit.TabIndex = 116
        Me.lblLoadStockAudit.Text = "Stock Audit"
        Me.lblLoadStockAudit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLoadSTN
        '
        Me.lblLoadSTN.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblLoadSTN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoadSTN.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadSTN.Location = New System.Drawing.Point(18, 84)
        Me.lblLoadSTN.Name = "lblLoadSTN"
        Me.lblLoadSTN.Size = New System.Drawing.Size(180, 50)
        Me.lblLoadSTN.TabIndex = 115
        Me.lblLoadSTN.Text = "STN"
        Me.lblLoadSTN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLoadPurchaseForm
        '
        Me.lblLoadPurchaseForm.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.lblLoadPurchaseForm.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoadPurchaseForm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadPurchaseForm.Location = New System.Drawing.Point(18, 30)
        Me.lblLoadPurchaseForm.Name = "lblLoadPurchaseForm"
        Me.lblLoadPurchaseForm.Size = New System.Drawing.Size(180, 50)
        Me.lblLoadPurchaseForm.TabIndex = 114
        Me.lblLoadPurchaseForm.Text = "Purchase"
        Me.lblLoadPurchaseForm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.QuareVik.My.Resources.Resources.STN2
        Me.PictureBox2.Location = New System.Drawing.Point(8, 396)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(200, 75)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 113
        Me.PictureBox2.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Info
        Me.Panel4.Controls.Add(Me.lblLoadingCaption)
        Me.Panel4.Controls.Add(Me.lblSuspenseItems)
        Me.Panel4.Controls.Add(Me.lblNonMovingItems)
        Me.Panel4.Controls.Add(Me.lblExpiryItems)
        Me.Panel4.Controls.Add(Me.lblReorderLevel)
        Me.Panel4.Controls.Add(Me.lblMinimumLevel)
        Me.Panel4.Location = New System.Drawing.Point(520, 177)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(216, 302)
        Me.Panel4.TabIndex = 109
        '
        'lblLoadingCaption
        '
        Me.lblLoadingCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblLoadingCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLoadingCaption.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblLoadingCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadingCaption.ForeColor = System.Drawing.Color.Maroon
        Me.lblLoadingCaption.Location = New System.Drawing.Point(0, 277)
        Me.lblLoadingCaption.Name = "lblLoadingCaption"
        Me.lblLoadingCaption.Size = New System.Drawing.Size(216, 25)
        Me.lblLoadingCaption.TabIndex = 122
        Me.lblLoadingCaption.Text = "Load Reports"
        Me.lblLoadingCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSuspenseItems
        '
        Me.lblSuspenseItems.BackColor = System.Drawing.Color.Transparent
        Me.lblSuspenseItems.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSuspenseItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSuspenseItems.ForeColor = System.Drawing.Color.Maroon
        Me.lblSuspenseItems.Location = New System.Drawing.Point(4, 165)
        Me.lblSuspenseItems.Name = "lblSuspenseItems"
        Me.lblSuspenseItems.Size = New System.Drawing.Size(209, 25)
        Me.lblSuspenseItems.TabIndex = 122
        Me.lblSuspenseItems.Text = "Suspense Items [ 0 ]"
        Me.lblSuspenseItems.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNonMovingItems
        '
        Me.lblNonMovingItems.BackColor = System.Drawing.Color.Transparent
        Me.lblNonMovingItems.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNonMovingItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNonMovingItems.ForeColor = System.Drawing.Color.Maroon
        Me.lblNonMovingItems.Location = New System.Drawing.Point(4, 132)
        Me.lblNonMovingItems.Name = "lblNonMovingItems"
        Me.lblNonMovingItems.Size = New System.Drawing.Size(209, 25)
        Me.lblNonMovingItems.TabIndex = 121
        Me.lblNonMovingItems.Text = "Non Moving Items [ 0 ]"
        Me.lblNonMovingItems.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExpiryItems
        '
        Me.lblExpiryItems.BackColor = System.Drawing.Color.Transparent
        Me.lblExpiryItems.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExpiryItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpiryItems.ForeColor = System.Drawing.Color.Maroon
        Me.lblExpiryItems.Location = New System.Drawing.Point(4, 99)
        Me.lblExpiryItems.Name = "lblExpiryItems"
        Me.lblExpiryItems.Size = New System.Drawing.Size(209, 25)
        Me.lblExpiryItems.TabIndex = 120
        Me.lblExpiryItems.Text = "Items to be Expire / Expired [ 0 ]"
        Me.lblExpiryItems.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReorderLevel
        '
        Me.lblReorderLevel.BackColor = System.Drawing.Color.Transparent
        Me.lblReorderLevel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblReorderLevel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReorderLevel.ForeColor = System.Drawing.Color.Maroon
        Me.lblReorderLevel.Location = New System.Drawing.Point(4, 66)
        Me.lblReorderLevel.Name = "lblReorderLevel"
        Me.lblReorderLevel.Size = New System.Drawing.Size(209, 25)
        Me.lblReorderLevel.TabIndex = 119
        Me.lblReorderLevel.Text = "Below Reorder [ 0 ]"
        Me.lblReorderLevel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMinimumLevel
        '
        Me.lblMinimumLevel.BackColor = System.Drawing.Color.Transparent
        Me.lblMinimumLevel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMinimumLevel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinimumLevel.ForeColor = System.Drawing.Color.Maroon
        Me.lblMinimumLevel.Location = New System.Drawing.Point(4, 33)
        Me.lblMinimumLevel.Name = "lblMinimumLevel"
        Me.lblMinimumLevel.Size = New System.Drawing.Size(209, 25)
        Me.lblMinimumLevel.TabIndex = 118
        Me.lblMinimumLevel.Text = "Below Minimum [ 0 ]"
        Me.lblMinimumLevel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Red
        Me.Panel5.Location = New System.Drawing.Point(54, 576)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(216, 30)
        Me.Panel5.TabIndex = 110
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.QuareVik.My.Resources.Resources.d1
        Me.PictureBox1.Location = New System.Drawing.Point(287, 85)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(217, 125)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 112
        Me.PictureBox1.TabStop = False
        '
        'lblTodaysDate
        '
        Me.lblTodaysDate.BackColor = System.Drawing.Color.Yellow
        Me.lblTodaysDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTodaysDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTodaysDate.Location = New System.Drawing.Point(753, 85)
        Me.lblTodaysDate.Name = "lblTodaysDate"
        Me.lblTodaysDate.Size = New System.Drawing.Size(216, 30)
        Me.lblTodaysDate.TabIndex = 123
        Me.lblTodaysDate.Text = "..."
        Me.lblTodaysDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.picLogo)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1030, 80)
        Me.pnlTop.TabIndex = 124
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(504, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Welcome"
        '
        'picLogo
        '
        Me.picLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Right
        Me.picLogo.Location = New System.Drawing.Point(930, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(100, 80)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 103
        Me.picLogo.TabStop = False
        '
        'frmDashBoard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1030, 696)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.lblTodaysDate)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.lblSourceLocation)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmDashBoard"
        Me.Text = "DordeRo Invetory"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        CType(Me.picLoadAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoadUOM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoadLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoadContactManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents ttDashboard As System.Windows.Forms.ToolTip
    Friend WithEvents lblSourceLocation As System.Windows.Forms.Label
    Friend WithEvents lblSettings As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblLoadSTN As System.Windows.Forms.Label
    Friend WithEvents lblLoadPurchaseForm As System.Windows.Forms.Label
    Friend WithEvents lblLoadStockAudit As System.Windows.Forms.Label
    Friend WithEvents lblLoadBOM As System.Windows.Forms.Label
    Friend WithEvents lblLoadManageStockLevels As System.Windows.Forms.Label
    Friend WithEvents lblLoadManageItems As System.Windows.Forms.Label
    Friend WithEvents picLoadContactManager As System.Windows.Forms.PictureBox
    Friend WithEvents picLoadLocation As System.Windows.Forms.PictureBox
    Friend WithEvents lblLoadSTNReport As System.Windows.Forms.Label
    Friend WithEvents lblLoadPurchaseReport As System.Windows.Forms.Label
    Friend WithEvents lblLoadStockAnalysis As System.Windows.Forms.Label
    Friend WithEvents picLoadAccount As System.Windows.Forms.PictureBox
    Friend WithEvents picHelp As System.Windows.Forms.PictureBox
    Friend WithEvents lblNonMovingItems As System.Windows.Forms.Label
    Friend WithEvents lblExpiryItems As System.Windows.Forms.Label
    Friend WithEvents lblReorderLevel As System.Windows.Forms.Label
    Friend WithEvents lblMinimumLevel As System.Windows.Forms.Label
    Friend WithEvents lblSuspenseItems As System.Windows.Forms.Label
    Friend WithEvents lblTodaysDate As System.Windows.Forms.Label
    Friend WithEvents lblLoadingCaption As System.Windows.Forms.Label
    Friend WithEvents lblRefresh As System.Windows.Forms.Label
    Friend WithEvents picLoadUOM As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
End Class
