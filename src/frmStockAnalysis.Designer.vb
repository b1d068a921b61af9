<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockAnalysis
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockAnalysis))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.lblRecalulate = New System.Windows.Forms.Label()
        Me.lblItemMerge = New System.Windows.Forms.Label()
        Me.lblStockAnalysisReport = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.lblReport = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblExit = New System.Windows.Forms.Label()
        Me.pnlDisplayItems = New System.Windows.Forms.Panel()
        Me.lblItemUnitCaption = New System.Windows.Forms.Label()
        Me.lblOutwardQuantityCaption = New System.Windows.Forms.Label()
        Me.lblInwardQuantityCaption = New System.Windows.Forms.Label()
        Me.dgvStockAnalysis = New System.Windows.Forms.DataGridView()
        Me.colLocationAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemMAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubItemID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocationTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colResultTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOpeningBalance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInwardQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOutwardQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClosingBalance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colreOrderLevel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMinimumLevel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblReorderCaption = New System.Windows.Forms.Label()
        Me.lblMinimumLevelCaption = New System.Windows.Forms.Label()
        Me.lblClosingStockCaption = New System.Windows.Forms.Label()
        Me.lblOpeningStockCaption = New System.Windows.Forms.Label()
        Me.lblItemNameCaption = New System.Windows.Forms.Label()
        Me.ttStockAnalysis = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.pnlTopLeft = New System.Windows.Forms.Panel()
        Me.lblGodownCount = New System.Windows.Forms.Label()
        Me.txtSearchLocation = New System.Windows.Forms.TextBox()
        Me.pnlTopRight = New System.Windows.Forms.Panel()
        Me.lblItemCount = New System.Windows.Forms.Label()
        Me.txtSearchItem = New System.Windows.Forms.TextBox()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.pnlFooter.SuspendLayout()
        Me.pnlDisplayItems.SuspendLayout()
        CType(Me.dgvStockAnalysis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTopLeft.SuspendLayout()
        Me.pnlTopRight.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(656, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Stock Analysis @"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblRecalulate)
        Me.pnlFooter.Controls.Add(Me.lblItemMerge)
        Me.pnlFooter.Controls.Add(Me.lblStockAnalysisReport)
        Me.pnlFooter.Controls.Add(Me.lblTo)
        Me.pnlFooter.Controls.Add(Me.lblFromDate)
        Me.pnlFooter.Controls.Add(Me.lblToDate)
        Me.pnlFooter.Controls.Add(Me.lblReport)
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 44
        '
        'lblRecalulate
        '
        Me.lblRecalulate.BackColor = System.Drawing.Color.Transparent
        Me.lblRecalulate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRecalulate.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblRecalulate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRecalulate.Image = My.Resources.Resources.Recalculate
        Me.lblRecalulate.Location = New System.Drawing.Point(738, 0)
        Me.lblRecalulate.Name = "lblRecalulate"
        Me.lblRecalulate.Size = New System.Drawing.Size(70, 70)
        Me.lblRecalulate.TabIndex = 115
        Me.lblRecalulate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAnalysis.SetToolTip(Me.lblRecalulate, "Recalculate  [Ctrl + E]")
        '
        'lblItemMerge
        '
        Me.lblItemMerge.BackColor = System.Drawing.Color.Transparent
        Me.lblItemMerge.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemMerge.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblItemMerge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblItemMerge.Image = My.Resources.Resources.Merge
        Me.lblItemMerge.Location = New System.Drawing.Point(808, 0)
        Me.lblItemMerge.Name = "lblItemMerge"
        Me.lblItemMerge.Size = New System.Drawing.Size(70, 70)
        Me.lblItemMerge.TabIndex = 114
        Me.lblItemMerge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAnalysis.SetToolTip(Me.lblItemMerge, "Item Merge [F6]")
        '
        'lblStockAnalysisReport
        '
        Me.lblStockAnalysisReport.BackColor = System.Drawing.Color.Transparent
        Me.lblStockAnalysisReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblStockAnalysisReport.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblStockAnalysisReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStockAnalysisReport.Image = My.Resources.Resources.Excel
        Me.lblStockAnalysisReport.Location = New System.Drawing.Point(878, 0)
        Me.lblStockAnalysisReport.Name = "lblStockAnalysisReport"
        Me.lblStockAnalysisReport.Size = New System.Drawing.Size(70, 70)
        Me.lblStockAnalysisReport.TabIndex = 113
        Me.lblStockAnalysisReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAnalysis.SetToolTip(Me.lblStockAnalysisReport, "Stock Analysis [Ctrl + E]")
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.ForeColor = System.Drawing.Color.Black
        Me.lblTo.Location = New System.Drawing.Point(494, 0)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(29, 70)
        Me.lblTo.TabIndex = 112
        Me.lblTo.Text = " -"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFromDate
        '
        Me.lblFromDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFromDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFromDate.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDate.ForeColor = System.Drawing.Color.Black
        Me.lblFromDate.Location = New System.Drawing.Point(333, 0)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(159, 70)
        Me.lblFromDate.TabIndex = 109
        Me.lblFromDate.Text = "..."
        Me.lblFromDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAnalysis.SetToolTip(Me.lblFromDate, "Modify Date [Ctrl + 1]")
        '
        'lblToDate
        '
        Me.lblToDate.BackColor = System.Drawing.Color.Transparent
        Me.lblToDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblToDate.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDate.ForeColor = System.Drawing.Color.Black
        Me.lblToDate.Location = New System.Drawing.Point(527, 0)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(159, 70)
        Me.lblToDate.TabIndex = 110
        Me.lblToDate.Text = "..."
        Me.lblToDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAnalysis.SetToolTip(Me.lblToDate, "Modify Date [Ctrl + 2]")
        '
        'lblReport
        '
        Me.lblReport.BackColor = System.Drawing.Color.Transparent
        Me.lblReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblReport.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReport.Image = My.Resources.Resources.CSVExport
        Me.lblReport.Location = New System.Drawing.Point(948, 0)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(70, 70)
        Me.lblReport.TabIndex = 46
        Me.lblReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAnalysis.SetToolTip(Me.lblReport, "Stock Analysis Report [Ctrl + R]")
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(99, 15)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(180, 40)
        Me.lblStatus.TabIndex = 44
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.ttStockAnalysis.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'pnlDisplayItems
        '
        Me.pnlDisplayItems.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDisplayItems.Controls.Add(Me.lblItemUnitCaption)
        Me.pnlDisplayItems.Controls.Add(Me.lblOutwardQuantityCaption)
        Me.pnlDisplayItems.Controls.Add(Me.lblInwardQuantityCaption)
        Me.pnlDisplayItems.Controls.Add(Me.dgvStockAnalysis)
        Me.pnlDisplayItems.Controls.Add(Me.lblReorderCaption)
        Me.pnlDisplayItems.Controls.Add(Me.lblMinimumLevelCaption)
        Me.pnlDisplayItems.Controls.Add(Me.lblClosingStockCaption)
        Me.pnlDisplayItems.Controls.Add(Me.lblOpeningStockCaption)
        Me.pnlDisplayItems.Controls.Add(Me.lblItemNameCaption)
        Me.pnlDisplayItems.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlDisplayItems.Location = New System.Drawing.Point(23, 130)
        Me.pnlDisplayItems.Name = "pnlDisplayItems"
        Me.pnlDisplayItems.Size = New System.Drawing.Size(986, 513)
        Me.pnlDisplayItems.TabIndex = 3
        '
        'lblItemUnitCaption
        '
        Me.lblItemUnitCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblItemUnitCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemUnitCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblItemUnitCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemUnitCaption.ForeColor = System.Drawing.Color.White
        Me.lblItemUnitCaption.Location = New System.Drawing.Point(292, 23)
        Me.lblItemUnitCaption.Name = "lblItemUnitCaption"
        Me.lblItemUnitCaption.Size = New System.Drawing.Size(84, 24)
        Me.lblItemUnitCaption.TabIndex = 1
        Me.lblItemUnitCaption.Tag = "colUnit"
        Me.lblItemUnitCaption.Text = "Unit"
        Me.lblItemUnitCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOutwardQuantityCaption
        '
        Me.lblOutwardQuantityCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblOutwardQuantityCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOutwardQuantityCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutwardQuantityCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutwardQuantityCaption.ForeColor = System.Drawing.Color.White
        Me.lblOutwardQuantityCaption.Location = New System.Drawing.Point(593, 23)
        Me.lblOutwardQuantityCaption.Name = "lblOutwardQuantityCaption"
        Me.lblOutwardQuantityCaption.Size = New System.Drawing.Size(107, 24)
        Me.lblOutwardQuantityCaption.TabIndex = 4
        Me.lblOutwardQuantityCaption.Tag = "colOutwardQuantity"
        Me.lblOutwardQuantityCaption.Text = "Outward"
        Me.lblOutwardQuantityCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInwardQuantityCaption
        '
        Me.lblInwardQuantityCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblInwardQuantityCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInwardQuantityCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInwardQuantityCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInwardQuantityCaption.ForeColor = System.Drawing.Color.White
        Me.lblInwardQuantityCaption.Location = New System.Drawing.Point(485, 23)
        Me.lblInwardQuantityCaption.Name = "lblInwardQuantityCaption"
        Me.lblInwardQuantityCaption.Size = New System.Drawing.Size(107, 24)
        Me.lblInwardQuantityCaption.TabIndex = 3
        Me.lblInwardQuantityCaption.Tag = "colInwardQuantity"
        Me.lblInwardQuantityCaption.Text = "Inward"
        Me.lblInwardQuantityCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvStockAnalysis
        '
        Me.dgvStockAnalysis.AllowUserToAddRows = False
        Me.dgvStockAnalysis.AllowUserToDeleteRows = False
        Me.dgvStockAnalysis.AllowUserToResizeColumns = False
        Me.dgvStockAnalysis.AllowUserToResizeRows = False
        Me.dgvStockAnalysis.BackgroundColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgvStockAnalysis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvStockAnalysis.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvStockAnalysis.ColumnHeadersVisible = False
        Me.dgvStockAnalysis.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLocationAutoID, Me.colItemMAutoID, Me.colSubItemID, Me.colLocationTitle, Me.colItemName, Me.colResultTitle, Me.colUnit, Me.colOpeningBalance, Me.colInwardQuantity, Me.colOutwardQuantity, Me.colClosingBalance, Me.colreOrderLevel, Me.colMinimumLevel})
        Me.dgvStockAnalysis.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle55.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle55.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle55.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle55.SelectionForeColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle55.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvStockAnalysis.DefaultCellStyle = DataGridViewCellStyle55
        Me.dgvStockAnalysis.Location = New System.Drawing.Point(7, 48)
        Me.dgvStockAnalysis.MultiSelect = False
        Me.dgvStockAnalysis.Name = "dgvStockAnalysis"
        Me.dgvStockAnalysis.ReadOnly = True
        Me.dgvStockAnalysis.RowHeadersVisible = False
        Me.dgvStockAnalysis.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvStockAnalysis.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStockAnalysis.Size = New System.Drawing.Size(971, 446)
        Me.dgvStockAnalysis.TabIndex = 8
        Me.dgvStockAnalysis.TabStop = False
        '
        'colLocationAutoID
        '
        Me.colLocationAutoID.DataPropertyName = "LocationAutoID"
        Me.colLocationAutoID.HeaderText = "LocationAutoID"
        Me.colLocationAutoID.Name = "colLocationAutoID"
        Me.colLocationAutoID.ReadOnly = True
        Me.colLocationAutoID.Visible = False
        '
        'colItemMAutoID
        '
        Me.colItemMAutoID.DataPropertyName = "ItemMAutoID"
        Me.colItemMAutoID.HeaderText = "ItemMAutoID"
        Me.colItemMAutoID.Name = "colItemMAutoID"
        Me.colItemMAutoID.ReadOnly = True
        Me.colItemMAutoID.Visible = False
        '
        'colSubItemID
        '
        Me.colSubItemID.DataPropertyName = "SubItemID"
        Me.colSubItemID.HeaderText = "SubItemID"
        Me.colSubItemID.Name = "colSubItemID"
        Me.colSubItemID.ReadOnly = True
        Me.colSubItemID.Visible = False
        '
        'colLocationTitle
        '
        Me.colLocationTitle.DataPropertyName = "LocationTitle"
        Me.colLocationTitle.HeaderText = "LocationTitle"
        Me.colLocationTitle.Name = "colLocationTitle"
        Me.colLocationTitle.ReadOnly = True
        Me.colLocationTitle.Visible = False
        '
        'colItemName
        '
        Me.colItemName.DataPropertyName = "ItemName"
        Me.colItemName.HeaderText = "ItemName"
        Me.colItemName.Name = "colItemName"
        Me.colItemName.ReadOnly = True
        Me.colItemName.Visible = False
        '
        'colResultTitle
        '
        Me.colResultTitle.DataPropertyName = "ResultTitle"
        Me.colResultTitle.HeaderText = "ResultTitle"
        Me.colResultTitle.Name = "colResultTitle"
        Me.colResultTitle.ReadOnly = True
        Me.colResultTitle.Width = 284
        '
        'colUnit
        '
        Me.colUnit.DataPropertyName = "Unit"
        Me.colUnit.HeaderText = "Unit"
        Me.colUnit.Name = "colUnit"
        Me.colUnit.ReadOnly = True
        Me.colUnit.Width = 85
        '
        'colOpeningBalance
        '
        Me.colOpeningBalance.DataPropertyName = "OpeningBalance"
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colOpeningBalance.DefaultCellStyle = DataGridViewCellStyle56
        Me.colOpeningBalance.HeaderText = "OpeningBalance"
        Me.colOpeningBalance.Name = "colOpeningBalance"
        Me.colOpeningBalance.ReadOnly = True
        Me.colOpeningBalance.Width = 108
        '
        'colInwardQuantity
        '
        Me.colInwardQuantity.DataPropertyName = "InwardQuantity"
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colInwardQuantity.DefaultCellStyle = DataGridViewCellStyle57
        Me.colInwardQuantity.HeaderText = "InwardQuantity"
        Me.colInwardQuantity.Name = "colInwardQuantity"
        Me.colInwardQuantity.ReadOnly = True
        Me.colInwardQuantity.Width = 108
        '
        'colOutwardQuantity
        '
        Me.colOutwardQuantity.DataPropertyName = "OutwardQuantity"
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colOutwardQuantity.DefaultCellStyle = DataGridViewCellStyle58
        Me.colOutwardQuantity.HeaderText = "OutwardQuantity"
        Me.colOutwardQuantity.Name = "colOutwardQuantity"
        Me.colOutwardQuantity.ReadOnly = True
        Me.colOutwardQuantity.Width = 108
        '
        'colClosingBalance
        '
        Me.colClosingBalance.DataPropertyName = "ClosingBalance"
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colClosingBalance.DefaultCellStyle = DataGridViewCellStyle59
        Me.colClosingBalance.HeaderText = "ClosingBalance"
        Me.colClosingBalance.Name = "colClosingBalance"
        Me.colClosingBalance.ReadOnly = True
        Me.colClosingBalance.Width = 108
        '
        'colreOrderLevel
        '
        Me.colreOrderLevel.DataPropertyName = "ReorderLevel"
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colreOrderLevel.DefaultCellStyle = DataGridViewCellStyle60
        Me.colreOrderLevel.HeaderText = "ReorderLevel"
        Me.colreOrderLevel.Name = "colreOrderLevel"
        Me.colreOrderLevel.ReadOnly = True
        Me.colreOrderLevel.Width = 85
        '
        'colMinimumLevel
        '
        Me.colMinimumLevel.DataPropertyName = "MinimumLevel"
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colMinimumLevel.DefaultCellStyle = DataGridViewCellStyle61
        Me.colMinimumLevel.HeaderText = "MinimumLevel"
        Me.colMinimumLevel.Name = "colMinimumLevel"
        Me.colMinimumLevel.ReadOnly = True
        Me.colMinimumLevel.Width = 85
        '
        'lblReorderCaption
        '
        Me.lblReorderCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblReorderCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblReorderCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReorderCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReorderCaption.ForeColor = System.Drawing.Color.White
        Me.lblReorderCaption.Location = New System.Drawing.Point(809, 23)
        Me.lblReorderCaption.Name = "lblReorderCaption"
        Me.lblReorderCaption.Size = New System.Drawing.Size(84, 24)
        Me.lblReorderCaption.TabIndex = 6
        Me.lblReorderCaption.Tag = "colreOrderLevel"
        Me.lblReorderCaption.Text = "Reorder"
        Me.lblReorderCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMinimumLevelCaption
        '
        Me.lblMinimumLevelCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblMinimumLevelCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMinimumLevelCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMinimumLevelCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinimumLevelCaption.ForeColor = System.Drawing.Color.White
        Me.lblMinimumLevelCaption.Location = New System.Drawing.Point(894, 23)
        Me.lblMinimumLevelCaption.Name = "lblMinimumLevelCaption"
        Me.lblMinimumLevelCaption.Size = New System.Drawing.Size(84, 24)
        Me.lblMinimumLevelCaption.TabIndex = 7
        Me.lblMinimumLevelCaption.Tag = "colMinimumLevel"
        Me.lblMinimumLevelCaption.Text = "Minimum"
        Me.lblMinimumLevelCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClosingStockCaption
        '
        Me.lblClosingStockCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblClosingStockCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClosingStockCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClosingStockCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClosingStockCaption.ForeColor = System.Drawing.Color.White
        Me.lblClosingStockCaption.Location = New System.Drawing.Point(701, 23)
        Me.lblClosingStockCaption.Name = "lblClosingStockCaption"
        Me.lblClosingStockCaption.Size = New System.Drawing.Size(107, 24)
        Me.lblClosingStockCaption.TabIndex = 5
        Me.lblClosingStockCaption.Tag = "colClosingBalance"
        Me.lblClosingStockCaption.Text = "Closing"
        Me.lblClosingStockCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOpeningStockCaption
        '
        Me.lblOpeningStockCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblOpeningStockCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOpeningStockCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOpeningStockCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpeningStockCaption.ForeColor = System.Drawing.Color.White
        Me.lblOpeningStockCaption.Location = New System.Drawing.Point(377, 23)
        Me.lblOpeningStockCaption.Name = "lblOpeningStockCaption"
        Me.lblOpeningStockCaption.Size = New System.Drawing.Size(107, 24)
        Me.lblOpeningStockCaption.TabIndex = 2
        Me.lblOpeningStockCaption.Tag = "colOpeningBalance"
        Me.lblOpeningStockCaption.Text = "Opening"
        Me.lblOpeningStockCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemNameCaption
        '
        Me.lblItemNameCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblItemNameCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemNameCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblItemNameCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemNameCaption.ForeColor = System.Drawing.Color.White
        Me.lblItemNameCaption.Location = New System.Drawing.Point(7, 23)
        Me.lblItemNameCaption.Name = "lblItemNameCaption"
        Me.lblItemNameCaption.Size = New System.Drawing.Size(284, 24)
        Me.lblItemNameCaption.TabIndex = 0
        Me.lblItemNameCaption.Tag = "colResultTitle"
        Me.lblItemNameCaption.Text = "Title"
        Me.lblItemNameCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ttStockAnalysis
        '
        Me.ttStockAnalysis.IsBalloon = True
        '
        'lblLocation
        '
        Me.lblLocation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLocation.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(79, 16)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(273, 23)
        Me.lblLocation.TabIndex = 1
        Me.lblLocation.Text = "All Locations"
        Me.lblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttStockAnalysis.SetToolTip(Me.lblLocation, "Select Location [F5]")
        '
        'lblItemName
        '
        Me.lblItemName.BackColor = System.Drawing.Color.Transparent
        Me.lblItemName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemName.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.Location = New System.Drawing.Point(78, 15)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(327, 25)
        Me.lblItemName.TabIndex = 1
        Me.lblItemName.Text = "All Items"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttStockAnalysis.SetToolTip(Me.lblItemName, "Select Item [F7]")
        '
        'pnlTopLeft
        '
        Me.pnlTopLeft.Controls.Add(Me.lblGodownCount)
        Me.pnlTopLeft.Controls.Add(Me.txtSearchLocation)
        Me.pnlTopLeft.Controls.Add(Me.lblLocation)
        Me.pnlTopLeft.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTopLeft.Location = New System.Drawing.Point(23, 70)
        Me.pnlTopLeft.Name = "pnlTopLeft"
        Me.pnlTopLeft.Size = New System.Drawing.Size(491, 55)
        Me.pnlTopLeft.TabIndex = 1
        '
        'lblGodownCount
        '
        Me.lblGodownCount.BackColor = System.Drawing.Color.Transparent
        Me.lblGodownCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGodownCount.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblGodownCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGodownCount.ForeColor = System.Drawing.Color.Black
        Me.lblGodownCount.Location = New System.Drawing.Point(412, 0)
        Me.lblGodownCount.Name = "lblGodownCount"
        Me.lblGodownCount.Size = New System.Drawing.Size(79, 55)
        Me.lblGodownCount.TabIndex = 113
        Me.lblGodownCount.Text = "0"
        Me.lblGodownCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGodownCount.Visible = False
        '
        'txtSearchLocation
        '
        Me.txtSearchLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchLocation.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchLocation.Location = New System.Drawing.Point(7, 15)
        Me.txtSearchLocation.MaxLength = 100
        Me.txtSearchLocation.Name = "txtSearchLocation"
        Me.txtSearchLocation.Size = New System.Drawing.Size(67, 25)
        Me.txtSearchLocation.TabIndex = 0
        '
        'pnlTopRight
        '
        Me.pnlTopRight.Controls.Add(Me.lblItemCount)
        Me.pnlTopRight.Controls.Add(Me.lblItemName)
        Me.pnlTopRight.Controls.Add(Me.txtSearchItem)
        Me.pnlTopRight.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTopRight.Location = New System.Drawing.Point(518, 70)
        Me.pnlTopRight.Name = "pnlTopRight"
        Me.pnlTopRight.Size = New System.Drawing.Size(491, 55)
        Me.pnlTopRight.TabIndex = 2
        '
        'lblItemCount
        '
        Me.lblItemCount.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemCount.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblItemCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCount.ForeColor = System.Drawing.Color.Black
        Me.lblItemCount.Location = New System.Drawing.Point(401, 0)
        Me.lblItemCount.Name = "lblItemCount"
        Me.lblItemCount.Size = New System.Drawing.Size(90, 55)
        Me.lblItemCount.TabIndex = 114
        Me.lblItemCount.Text = "0"
        Me.lblItemCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblItemCount.Visible = False
        '
        'txtSearchItem
        '
        Me.txtSearchItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchItem.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchItem.Location = New System.Drawing.Point(7, 15)
        Me.txtSearchItem.MaxLength = 100
        Me.txtSearchItem.Name = "txtSearchItem"
        Me.txtSearchItem.Size = New System.Drawing.Size(67, 25)
        Me.txtSearchItem.TabIndex = 0
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.picLogo)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1018, 60)
        Me.pnlTop.TabIndex = 45
        '
        'picLogo
        '
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Right
        Me.picLogo.Location = New System.Drawing.Point(918, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(100, 60)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 103
        Me.picLogo.TabStop = False
        '
        'frmStockAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlTopRight)
        Me.Controls.Add(Me.pnlTopLeft)
        Me.Controls.Add(Me.pnlDisplayItems)
        Me.Controls.Add(Me.pnlFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmStockAnalysis"
        Me.Text = "Stock Analysis"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlDisplayItems.ResumeLayout(False)
        CType(Me.dgvStockAnalysis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTopLeft.ResumeLayout(False)
        Me.pnlTopLeft.PerformLayout()
        Me.pnlTopRight.ResumeLayout(False)
        Me.pnlTopRight.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents pnlDisplayItems As System.Windows.Forms.Panel
    Friend WithEvents lblItemNameCaption As System.Windows.Forms.Label
    Friend WithEvents lblClosingStockCaption As System.Windows.Forms.Label
    Friend WithEvents lblOpeningStockCaption As System.Windows.Forms.Label
    Friend WithEvents lblMinimumLevelCaption As System.Windows.Forms.Label
    Friend WithEvents lblReorderCaption As System.Windows.Forms.Label
    Friend WithEvents dgvStockAnalysis As System.Windows.Forms.DataGridView
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents ttStockAnalysis As System.Windows.Forms.ToolTip
    Friend WithEvents lblInwardQuantityCaption As System.Windows.Forms.Label
    Friend WithEvents lblOutwardQuantityCaption As System.Windows.Forms.Label
    Friend WithEvents lblItemUnitCaption As System.Windows.Forms.Label
    Friend WithEvents pnlTopLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlTopRight As System.Windows.Forms.Panel
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents txtSearchLocation As System.Windows.Forms.TextBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents txtSearchItem As System.Windows.Forms.TextBox
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents lblGodownCount As System.Windows.Forms.Label
    Friend WithEvents lblItemCount As System.Windows.Forms.Label
    Friend WithEvents lblStockAnalysisReport As System.Windows.Forms.Label
    Friend WithEvents colLocationAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemMAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubItemID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocationTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colResultTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOpeningBalance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInwardQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOutwardQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClosingBalance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colreOrderLevel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMinimumLevel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblRecalulate As System.Windows.Forms.Label
    Friend WithEvents lblItemMerge As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
End Class
