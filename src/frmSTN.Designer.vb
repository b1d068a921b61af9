Partial Class frmSTN
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSTN))
        Me.pnlSTNTop = New System.Windows.Forms.Panel
        Me.lblStocktransferNote = New System.Windows.Forms.Label
        Me.lblDepartmentSearch = New System.Windows.Forms.Label
        Me.txtDepartment = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pnlSTN = New System.Windows.Forms.Panel
        Me.chkAllowNegativeStock = New System.Windows.Forms.CheckBox
        Me.lblSTNItemMode = New System.Windows.Forms.Label
        Me.lblSTNValue = New System.Windows.Forms.Label
        Me.lblSTNValueCaption = New System.Windows.Forms.Label
        Me.lblItemName = New System.Windows.Forms.Label
        Me.txtSearchItem = New System.Windows.Forms.TextBox
        Me.txtQuantity = New System.Windows.Forms.TextBox
        Me.dgvSTN = New System.Windows.Forms.DataGridView
        Me.colStockTransactionDAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStockTransactionMAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemMAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSubItemID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTransactionValuation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTransactionNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTransactionQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUOMTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsSTN = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.lblQuantityCaption = New System.Windows.Forms.Label
        Me.lblItemNameCaption = New System.Windows.Forms.Label
        Me.pnlSerachSTNRight = New System.Windows.Forms.Panel
        Me.lblApplicableUnitCaption = New System.Windows.Forms.Label
        Me.lblMoreItems = New System.Windows.Forms.Label
        Me.lblItemUnit = New System.Windows.Forms.Label
        Me.cmdSaveDetails = New System.Windows.Forms.Button
        Me.ttSTN = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblFind = New System.Windows.Forms.Label
        Me.lblCopy = New System.Windows.Forms.Label
        Me.lblNoteTag = New System.Windows.Forms.Label
        Me.lblGoLast = New System.Windows.Forms.Label
        Me.lblCSVReport = New System.Windows.Forms.Label
        Me.lblAddNew = New System.Windows.Forms.Label
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.lblExit = New System.Windows.Forms.Label
        Me.lblPrint = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.pnlSTNMore = New System.Windows.Forms.Panel
        Me.dgvClosingStock = New System.Windows.Forms.DataGridView
        Me.colLocationAutoID1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLocationTitle1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMinimumLevel1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMaximumLevel1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colClosingStock1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblMaximumLevelCaption = New System.Windows.Forms.Label
        Me.lblMinimumLevelCaption = New System.Windows.Forms.Label
        Me.lblClosingStockCaption = New System.Windows.Forms.Label
        Me.lblLocationTitleCaption = New System.Windows.Forms.Label
        Me.dgvSourceDestinationClosingStock = New System.Windows.Forms.DataGridView
        Me.colLocationAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLocationTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMinimumLevel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMaximumLevel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colClosingStock = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.pnlSTNTop.SuspendLayout()
        Me.pnlSTN.SuspendLayout()
        CType(Me.dgvSTN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSTN.SuspendLayout()
        Me.pnlSerachSTNRight.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlSTNMore.SuspendLayout()
        CType(Me.dgvClosingStock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSourceDestinationClosingStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSTNTop
        '
        Me.pnlSTNTop.Controls.Add(Me.lblStocktransferNote)
        Me.pnlSTNTop.Controls.Add(Me.lblDepartmentSearch)
        Me.pnlSTNTop.Controls.Add(Me.txtDepartment)
        Me.pnlSTNTop.Location = New System.Drawing.Point(16, 70)
        Me.pnlSTNTop.Name = "pnlSTNTop"
        Me.pnlSTNTop.Size = New System.Drawing.Size(986, 54)
        Me.pnlSTNTop.TabIndex = 0
        '
        'lblStocktransferNote
        '
        Me.lblStocktransferNote.BackColor = System.Drawing.Color.Transparent
        Me.lblStocktransferNote.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblStocktransferNote.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStocktransferNote.Location = New System.Drawing.Point(520, 8)
        Me.lblStocktransferNote.Name = "lblStocktransferNote"
        Me.lblStocktransferNote.Size = New System.Drawing.Size(449, 41)
        Me.lblStocktransferNote.TabIndex = 3
        Me.lblStocktransferNote.Text = "Stock Transfer Note"
        Me.lblStocktransferNote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttSTN.SetToolTip(Me.lblStocktransferNote, "Select STN Type [F9]")
        '
        'lblDepartmentSearch
        '
        Me.lblDepartmentSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblDepartmentSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDepartmentSearch.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartmentSearch.Location = New System.Drawing.Point(89, 16)
        Me.lblDepartmentSearch.Name = "lblDepartmentSearch"
        Me.lblDepartmentSearch.Size = New System.Drawing.Size(363, 23)
        Me.lblDepartmentSearch.TabIndex = 2
        Me.lblDepartmentSearch.Text = "Select Department [ F5 ]"
        Me.lblDepartmentSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttSTN.SetToolTip(Me.lblDepartmentSearch, "Select Department [F5]")
        '
        'txtDepartment
        '
        Me.txtDepartment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDepartment.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepartment.Location = New System.Drawing.Point(15, 16)
        Me.txtDepartment.MaxLength = 50
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.Size = New System.Drawing.Size(67, 25)
        Me.txtDepartment.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(495, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "STN : New []"
        Me.ttSTN.SetToolTip(Me.lblTitle, "Modify Date [Ctrl + 3]")
        '
        'pnlSTN
        '
        Me.pnlSTN.Controls.Add(Me.chkAllowNegativeStock)
        Me.pnlSTN.Controls.Add(Me.lblSTNItemMode)
        Me.pnlSTN.Controls.Add(Me.lblSTNValue)
        Me.pnlSTN.Controls.Add(Me.lblSTNValueCaption)
        Me.pnlSTN.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pnlSTN.Location = New System.Drawing.Point(16, 130)
        Me.pnlSTN.Name = "pnlSTN"
        Me.pnlSTN.Size = New System.Drawing.Size(500, 87)
        Me.pnlSTN.TabIndex = 112
        '
        'chkAllowNegativeStock
        '
        Me.chkAllowNegativeStock.AutoSize = True
        Me.chkAllowNegativeStock.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowNegativeStock.Location = New System.Drawing.Point(15, 50)
        Me.chkAllowNegativeStock.Name = "chkAllowNegativeStock"
        Me.chkAllowNegativeStock.Size = New System.Drawing.Size(142, 24)
        Me.chkAllowNegativeStock.TabIndex = 25
        Me.chkAllowNegativeStock.TabStop = False
        Me.chkAllowNegativeStock.Text = "&Allow Negative Stock"
        Me.chkAllowNegativeStock.UseVisualStyleBackColor = True
        '
        'lblSTNItemMode
        '
        Me.lblSTNItemMode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSTNItemMode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTNItemMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSTNItemMode.Location = New System.Drawing.Point(13, 15)
        Me.lblSTNItemMode.Name = "lblSTNItemMode"
        Me.lblSTNItemMode.Size = New System.Drawing.Size(210, 24)
        Me.lblSTNItemMode.TabIndex = 24
        Me.lblSTNItemMode.Text = "..."
        Me.lblSTNItemMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttSTN.SetToolTip(Me.lblSTNItemMode, "Modify STN Item Mode")
        '
        'lblSTNValue
        '
        Me.lblSTNValue.BackColor = System.Drawing.Color.White
        Me.lblSTNValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSTNValue.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTNValue.ForeColor = System.Drawing.Color.Black
        Me.lblSTNValue.Location = New System.Drawing.Point(317, 40)
        Me.lblSTNValue.Name = "lblSTNValue"
        Me.lblSTNValue.Size = New System.Drawing.Size(169, 34)
        Me.lblSTNValue.TabIndex = 5
        Me.lblSTNValue.Text = "0"
        Me.lblSTNValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSTNValueCaption
        '
        Me.lblSTNValueCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblSTNValueCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSTNValueCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTNValueCaption.ForeColor = System.Drawing.Color.Black
        Me.lblSTNValueCaption.Location = New System.Drawing.Point(327, 13)
        Me.lblSTNValueCaption.Name = "lblSTNValueCaption"
        Me.lblSTNValueCaption.Size = New System.Drawing.Size(158, 23)
        Me.lblSTNValueCaption.TabIndex = 4
        Me.lblSTNValueCaption.Text = "STN Value"
        Me.lblSTNValueCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemName
        '
        Me.lblItemName.BackColor = System.Drawing.Color.White
        Me.lblItemName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemName.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.Location = New System.Drawing.Point(82, 437)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(257, 24)
        Me.lblItemName.TabIndex = 5
        Me.lblItemName.Text = "Select Item Name [ F7 ]"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttSTN.SetToolTip(Me.lblItemName, "Select Item Name [F7]")
        '
        'txtSearchItem
        '
        Me.txtSearchItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchItem.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchItem.Location = New System.Drawing.Point(14, 437)
        Me.txtSearchItem.MaxLength = 50
        Me.txtSearchItem.Name = "txtSearchItem"
        Me.txtSearchItem.Size = New System.Drawing.Size(67, 25)
        Me.txtSearchItem.TabIndex = 4
        '
        'txtQuantity
        '
        Me.txtQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuantity.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuantity.Location = New System.Drawing.Point(340, 437)
        Me.txtQuantity.MaxLength = 8
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(103, 25)
        Me.txtQuantity.TabIndex = 6
        Me.txtQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvSTN
        '
        Me.dgvSTN.AllowUserToAddRows = False
        Me.dgvSTN.AllowUserToDeleteRows = False
        Me.dgvSTN.AllowUserToResizeColumns = False
        Me.dgvSTN.AllowUserToResizeRows = False
        Me.dgvSTN.BackgroundColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgvSTN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSTN.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvSTN.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSTN.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvSTN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSTN.ColumnHeadersVisible = False
        Me.dgvSTN.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStockTransactionDAutoID, Me.colStockTransactionMAutoID, Me.colItemMAutoID, Me.colSubItemID, Me.colTransactionValuation, Me.colTransactionNumber, Me.colItemName, Me.colTransactionQuantity, Me.colUOMTitle})
        Me.dgvSTN.ContextMenuStrip = Me.cmsSTN
        Me.dgvSTN.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSTN.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvSTN.EnableHeadersVisualStyles = False
        Me.dgvSTN.Location = New System.Drawing.Point(14, 40)
        Me.dgvSTN.MultiSelect = False
        Me.dgvSTN.Name = "dgvSTN"
        Me.dgvSTN.ReadOnly = True
        Me.dgvSTN.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSTN.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvSTN.RowHeadersVisible = False
        Me.dgvSTN.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSTN.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvSTN.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSTN.Size = New System.Drawing.Size(453, 395)
        Me.dgvSTN.TabIndex = 3
        Me.dgvSTN.TabStop = False
        '
        'colStockTransactionDAutoID
        '
        Me.colStockTransactionDAutoID.DataPropertyName = "StockTransactionDAutoID"
        Me.colStockTransactionDAutoID.HeaderText = "StockTransactionDAutoID"
        Me.colStockTransactionDAutoID.Name = "colStockTransactionDAutoID"
        Me.colStockTransactionDAutoID.ReadOnly = True
        Me.colStockTransactionDAutoID.Visible = False
        '
        'colStockTransactionMAutoID
        '
        Me.colStockTransactionMAutoID.DataPropertyName = "StockTransactionMAutoID"
        Me.colStockTransactionMAutoID.HeaderText = "StockTransactionMAutoID"
        Me.colStockTransactionMAutoID.Name = "colStockTransactionMAutoID"
        Me.colStockTransactionMAutoID.ReadOnly = True
        Me.colStockTransactionMAutoID.Visible = False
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
        'colTransactionValuation
        '
        Me.colTransactionValuation.DataPropertyName = "TransactionValuation"
        Me.colTransactionValuation.HeaderText = "TransactionValuation"
        Me.colTransactionValuation.Name = "colTransactionValuation"
        Me.colTransactionValuation.ReadOnly = True
        Me.colTransactionValuation.Visible = False
        '
        'colTransactionNumber
        '
        Me.colTransactionNumber.DataPropertyName = "TransactionNumber"
        Me.colTransactionNumber.HeaderText = "TransactionNumber"
        Me.colTransactionNumber.Name = "colTransactionNumber"
        Me.colTransactionNumber.ReadOnly = True
        Me.colTransactionNumber.Visible = False
        '
        'colItemName
        '
        Me.colItemName.DataPropertyName = "ItemName"
        Me.colItemName.HeaderText = "ItemName"
        Me.colItemName.Name = "colItemName"
        Me.colItemName.ReadOnly = True
        Me.colItemName.Width = 267
        '
        'colTransactionQuantity
        '
        Me.colTransactionQuantity.DataPropertyName = "TransactionQuantity"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colTransactionQuantity.DefaultCellStyle = DataGridViewCellStyle9
        Me.colTransactionQuantity.HeaderText = "TransactionQuantity"
        Me.colTransactionQuantity.Name = "colTransactionQuantity"
        Me.colTransactionQuantity.ReadOnly = True
        Me.colTransactionQuantity.Width = 127
        '
        'colUOMTitle
        '
        Me.colUOMTitle.DataPropertyName = "UOMTitle"
        Me.colUOMTitle.HeaderText = "UOMTitle"
        Me.colUOMTitle.Name = "colUOMTitle"
        Me.colUOMTitle.ReadOnly = True
        Me.colUOMTitle.Width = 59
        '
        'cmsSTN
        '
        Me.cmsSTN.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemove})
        Me.cmsSTN.Name = "cmsSTN"
        Me.cmsSTN.Size = New System.Drawing.Size(118, 26)
        '
        'tsmRemove
        '
        Me.tsmRemove.Name = "tsmRemove"
        Me.tsmRemove.Size = New System.Drawing.Size(117, 22)
        Me.tsmRemove.Text = "Remove"
        '
        'lblQuantityCaption
        '
        Me.lblQuantityCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblQuantityCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuantityCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuantityCaption.ForeColor = System.Drawing.Color.White
        Me.lblQuantityCaption.Location = New System.Drawing.Point(282, 15)
        Me.lblQuantityCaption.Name = "lblQuantityCaption"
        Me.lblQuantityCaption.Size = New System.Drawing.Size(126, 24)
        Me.lblQuantityCaption.TabIndex = 2
        Me.lblQuantityCaption.Tag = ""
        Me.lblQuantityCaption.Text = "Quantity"
        Me.lblQuantityCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemNameCaption
        '
        Me.lblItemNameCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblItemNameCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemNameCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemNameCaption.ForeColor = System.Drawing.Color.White
        Me.lblItemNameCaption.Location = New System.Drawing.Point(14, 15)
        Me.lblItemNameCaption.Name = "lblItemNameCaption"
        Me.lblItemNameCaption.Size = New System.Drawing.Size(267, 24)
        Me.lblItemNameCaption.TabIndex = 1
        Me.lblItemNameCaption.Tag = ""
        Me.lblItemNameCaption.Text = "Particulars  [ 00 ]"
        Me.lblItemNameCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSerachSTNRight
        '
        Me.pnlSerachSTNRight.Controls.Add(Me.lblApplicableUnitCaption)
        Me.pnlSerachSTNRight.Controls.Add(Me.lblMoreItems)
        Me.pnlSerachSTNRight.Controls.Add(Me.lblItemUnit)
        Me.pnlSerachSTNRight.Controls.Add(Me.cmdSaveDetails)
        Me.pnlSerachSTNRight.Controls.Add(Me.lblItemNameCaption)
        Me.pnlSerachSTNRight.Controls.Add(Me.lblItemName)
        Me.pnlSerachSTNRight.Controls.Add(Me.lblQuantityCaption)
        Me.pnlSerachSTNRight.Controls.Add(Me.txtSearchItem)
        Me.pnlSerachSTNRight.Controls.Add(Me.dgvSTN)
        Me.pnlSerachSTNRight.Controls.Add(Me.txtQuantity)
        Me.pnlSerachSTNRight.Location = New System.Drawing.Point(522, 130)
        Me.pnlSerachSTNRight.Name = "pnlSerachSTNRight"
        Me.pnlSerachSTNRight.Size = New System.Drawing.Size(480, 491)
        Me.pnlSerachSTNRight.TabIndex = 1
        '
        'lblApplicableUnitCaption
        '
        Me.lblApplicableUnitCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblApplicableUnitCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblApplicableUnitCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApplicableUnitCaption.ForeColor = System.Drawing.Color.White
        Me.lblApplicableUnitCaption.Location = New System.Drawing.Point(409, 15)
        Me.lblApplicableUnitCaption.Name = "lblApplicableUnitCaption"
        Me.lblApplicableUnitCaption.Size = New System.Drawing.Size(58, 24)
        Me.lblApplicableUnitCaption.TabIndex = 115
        Me.lblApplicableUnitCaption.Tag = ""
        Me.lblApplicableUnitCaption.Text = "Unit"
        Me.lblApplicableUnitCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMoreItems
        '
        Me.lblMoreItems.BackColor = System.Drawing.Color.Transparent
        Me.lblMoreItems.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMoreItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoreItems.Location = New System.Drawing.Point(82, 464)
        Me.lblMoreItems.Name = "lblMoreItems"
        Me.lblMoreItems.Size = New System.Drawing.Size(257, 24)
        Me.lblMoreItems.TabIndex = 23
        Me.lblMoreItems.Text = "Show Details »"
        Me.lblMoreItems.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttSTN.SetToolTip(Me.lblMoreItems, "Show Item Details [Ctrl + F7]")
        '
        'lblItemUnit
        '
        Me.lblItemUnit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblItemUnit.Location = New System.Drawing.Point(340, 464)
        Me.lblItemUnit.Name = "lblItemUnit"
        Me.lblItemUnit.Size = New System.Drawing.Size(103, 24)
        Me.lblItemUnit.TabIndex = 21
        Me.lblItemUnit.Text = "..."
        Me.lblItemUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttSTN.SetToolTip(Me.lblItemUnit, "Applicable UOM [Ctrl + O]")
        '
        'cmdSaveDetails
        '
        Me.cmdSaveDetails.BackColor = System.Drawing.Color.White
        Me.cmdSaveDetails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSaveDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSaveDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveDetails.Image = My.Resources.Resources.WZSAVE11
        Me.cmdSaveDetails.Location = New System.Drawing.Point(444, 437)
        Me.cmdSaveDetails.Name = "cmdSaveDetails"
        Me.cmdSaveDetails.Size = New System.Drawing.Size(23, 25)
        Me.cmdSaveDetails.TabIndex = 7
        Me.ttSTN.SetToolTip(Me.cmdSaveDetails, "Save Item [ Ctrl + I ]")
        Me.cmdSaveDetails.UseVisualStyleBackColor = False
        '
        'ttSTN
        '
        Me.ttSTN.IsBalloon = True
        '
        'lblFind
        '
        Me.lblFind.BackColor = System.Drawing.Color.Transparent
        Me.lblFind.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFind.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblFind.Image = My.Resources.Resources.Find
        Me.lblFind.Location = New System.Drawing.Point(70, 0)
        Me.lblFind.Name = "lblFind"
        Me.lblFind.Size = New System.Drawing.Size(70, 70)
        Me.lblFind.TabIndex = 8
        Me.lblFind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttSTN.SetToolTip(Me.lblFind, "Find STN [Ctrl + F]")
        '
        'lblCopy
        '
        Me.lblCopy.BackColor = System.Drawing.Color.Transparent
        Me.lblCopy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCopy.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblCopy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblCopy.Image = My.Resources.Resources.Copy
        Me.lblCopy.Location = New System.Drawing.Point(808, 0)
        Me.lblCopy.Name = "lblCopy"
        Me.lblCopy.Size = New System.Drawing.Size(70, 70)
        Me.lblCopy.TabIndex = 7
        Me.lblCopy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttSTN.SetToolTip(Me.lblCopy, "Make a Copy [Ctrl + D]")
        '
        'lblNoteTag
        '
        Me.lblNoteTag.BackColor = System.Drawing.Color.Transparent
        Me.lblNoteTag.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNoteTag.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNoteTag.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblNoteTag.Image = My.Resources.Resources.note
        Me.lblNoteTag.Location = New System.Drawing.Point(210, 0)
        Me.lblNoteTag.Name = "lblNoteTag"
        Me.lblNoteTag.Size = New System.Drawing.Size(70, 70)
        Me.lblNoteTag.TabIndex = 6
        Me.lblNoteTag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttSTN.SetToolTip(Me.lblNoteTag, "Add Note [Ctrl + T]")
        '
        'lblGoLast
        '
        Me.lblGoLast.BackColor = System.Drawing.Color.Transparent
        Me.lblGoLast.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGoLast.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblGoLast.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblGoLast.Image = My.Resources.Resources.GoLast1
        Me.lblGoLast.Location = New System.Drawing.Point(878, 0)
        Me.lblGoLast.Name = "lblGoLast"
        Me.lblGoLast.Size = New System.Drawing.Size(70, 70)
        Me.lblGoLast.TabIndex = 5
        Me.lblGoLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttSTN.SetToolTip(Me.lblGoLast, "Show Last [Ctrl + End]")
        '
        'lblCSVReport
        '
        Me.lblCSVReport.BackColor = System.Drawing.Color.Transparent
        Me.lblCSVReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCSVReport.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblCSVReport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblCSVReport.Image = My.Resources.Resources.CSVExport
        Me.lblCSVReport.Location = New System.Drawing.Point(948, 0)
        Me.lblCSVReport.Name = "lblCSVReport"
        Me.lblCSVReport.Size = New System.Drawing.Size(70, 70)
        Me.lblCSVReport.TabIndex = 4
        Me.lblCSVReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttSTN.SetToolTip(Me.lblCSVReport, "Show Reports [Ctrl + R]")
        '
        'lblAddNew
        '
        Me.lblAddNew.BackColor = System.Drawing.Color.Transparent
        Me.lblAddNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAddNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblAddNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblAddNew.Image = My.Resources.Resources.New1
        Me.lblAddNew.Location = New System.Drawing.Point(140, 0)
        Me.lblAddNew.Name = "lblAddNew"
        Me.lblAddNew.Size = New System.Drawing.Size(70, 70)
        Me.lblAddNew.TabIndex = 2
        Me.lblAddNew.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttSTN.SetToolTip(Me.lblAddNew, "Add New [Ctrl + N]")
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdate.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblUpdate.Image = My.Resources.Resources.Update
        Me.lblUpdate.Location = New System.Drawing.Point(70, 0)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(70, 70)
        Me.lblUpdate.TabIndex = 1
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttSTN.SetToolTip(Me.lblUpdate, "Update [Ctrl + S]")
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
        Me.ttSTN.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'lblPrint
        '
        Me.lblPrint.BackColor = System.Drawing.Color.Transparent
        Me.lblPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblPrint.Image = My.Resources.Resources.Print
        Me.lblPrint.Location = New System.Drawing.Point(280, 0)
        Me.lblPrint.Name = "lblPrint"
        Me.lblPrint.Size = New System.Drawing.Size(70, 70)
        Me.lblPrint.TabIndex = 9
        Me.lblPrint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttSTN.SetToolTip(Me.lblPrint, "Print [Ctrl + P]")
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.pnlSearch)
        Me.pnlFooter.Controls.Add(Me.lblPrint)
        Me.pnlFooter.Controls.Add(Me.lblCopy)
        Me.pnlFooter.Controls.Add(Me.lblNoteTag)
        Me.pnlFooter.Controls.Add(Me.lblGoLast)
        Me.pnlFooter.Controls.Add(Me.lblCSVReport)
        Me.pnlFooter.Controls.Add(Me.lblAddNew)
        Me.pnlFooter.Controls.Add(Me.lblUpdate)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 113
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(0, 21)
        Me.txtSearch.MaxLength = 100
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(70, 25)
        Me.txtSearch.TabIndex = 1
        Me.txtSearch.TabStop = False
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(398, 23)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(228, 27)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSTNMore
        '
        Me.pnlSTNMore.Controls.Add(Me.dgvClosingStock)
        Me.pnlSTNMore.Controls.Add(Me.lblMaximumLevelCaption)
        Me.pnlSTNMore.Controls.Add(Me.lblMinimumLevelCaption)
        Me.pnlSTNMore.Controls.Add(Me.lblClosingStockCaption)
        Me.pnlSTNMore.Controls.Add(Me.lblLocationTitleCaption)
        Me.pnlSTNMore.Controls.Add(Me.dgvSourceDestinationClosingStock)
        Me.pnlSTNMore.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pnlSTNMore.Location = New System.Drawing.Point(16, 223)
        Me.pnlSTNMore.Name = "pnlSTNMore"
        Me.pnlSTNMore.Size = New System.Drawing.Size(500, 398)
        Me.pnlSTNMore.TabIndex = 114
        '
        'dgvClosingStock
        '
        Me.dgvClosingStock.AllowUserToAddRows = False
        Me.dgvClosingStock.AllowUserToDeleteRows = False
        Me.dgvClosingStock.AllowUserToResizeColumns = False
        Me.dgvClosingStock.AllowUserToResizeRows = False
        Me.dgvClosingStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvClosingStock.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvClosingStock.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvClosingStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvClosingStock.ColumnHeadersVisible = False
        Me.dgvClosingStock.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLocationAutoID1, Me.colLocationTitle1, Me.colMinimumLevel1, Me.colMaximumLevel1, Me.colClosingStock1})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvClosingStock.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgvClosingStock.Location = New System.Drawing.Point(16, 148)
        Me.dgvClosingStock.MultiSelect = False
        Me.dgvClosingStock.Name = "dgvClosingStock"
        Me.dgvClosingStock.ReadOnly = True
        Me.dgvClosingStock.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvClosingStock.RowHeadersVisible = False
        Me.dgvClosingStock.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvClosingStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvClosingStock.Size = New System.Drawing.Size(469, 220)
        Me.dgvClosingStock.TabIndex = 6
        Me.dgvClosingStock.TabStop = False
        '
        'colLocationAutoID1
        '
        Me.colLocationAutoID1.DataPropertyName = "LocationAutoID"
        Me.colLocationAutoID1.HeaderText = "LocationAutoID"
        Me.colLocationAutoID1.Name = "colLocationAutoID1"
        Me.colLocationAutoID1.ReadOnly = True
        Me.colLocationAutoID1.Visible = False
        '
        'colLocationTitle1
        '
        Me.colLocationTitle1.DataPropertyName = "LocationTitle"
        Me.colLocationTitle1.HeaderText = "LocationTitle"
        Me.colLocationTitle1.Name = "colLocationTitle1"
        Me.colLocationTitle1.ReadOnly = True
        Me.colLocationTitle1.Width = 211
        '
        'colMinimumLevel1
        '
        Me.colMinimumLevel1.DataPropertyName = "MinimumLevel"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "0.00"
        Me.colMinimumLevel1.DefaultCellStyle = DataGridViewCellStyle2
        Me.colMinimumLevel1.HeaderText = "MinimumLevel"
        Me.colMinimumLevel1.Name = "colMinimumLevel1"
        Me.colMinimumLevel1.ReadOnly = True
        Me.colMinimumLevel1.Width = 86
        '
        'colMaximumLevel1
        '
        Me.colMaximumLevel1.DataPropertyName = "MaximumLevel"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "0.00"
        Me.colMaximumLevel1.DefaultCellStyle = DataGridViewCellStyle3
        Me.colMaximumLevel1.HeaderText = "MaximumLevel"
        Me.colMaximumLevel1.Name = "colMaximumLevel1"
        Me.colMaximumLevel1.ReadOnly = True
        Me.colMaximumLevel1.Width = 86
        '
        'colClosingStock1
        '
        Me.colClosingStock1.DataPropertyName = "ClosingStock"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "0.00"
        Me.colClosingStock1.DefaultCellStyle = DataGridViewCellStyle4
        Me.colClosingStock1.HeaderText = "ClosingStock"
        Me.colClosingStock1.Name = "colClosingStock1"
        Me.colClosingStock1.ReadOnly = True
        Me.colClosingStock1.Width = 86
        '
        'lblMaximumLevelCaption
        '
        Me.lblMaximumLevelCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblMaximumLevelCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaximumLevelCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaximumLevelCaption.ForeColor = System.Drawing.Color.White
        Me.lblMaximumLevelCaption.Location = New System.Drawing.Point(314, 33)
        Me.lblMaximumLevelCaption.Name = "lblMaximumLevelCaption"
        Me.lblMaximumLevelCaption.Size = New System.Drawing.Size(85, 24)
        Me.lblMaximumLevelCaption.TabIndex = 5
        Me.lblMaximumLevelCaption.Tag = ""
        Me.lblMaximumLevelCaption.Text = "Maximum"
        Me.lblMaximumLevelCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMinimumLevelCaption
        '
        Me.lblMinimumLevelCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblMinimumLevelCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinimumLevelCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinimumLevelCaption.ForeColor = System.Drawing.Color.White
        Me.lblMinimumLevelCaption.Location = New System.Drawing.Point(228, 33)
        Me.lblMinimumLevelCaption.Name = "lblMinimumLevelCaption"
        Me.lblMinimumLevelCaption.Size = New System.Drawing.Size(85, 24)
        Me.lblMinimumLevelCaption.TabIndex = 4
        Me.lblMinimumLevelCaption.Tag = ""
        Me.lblMinimumLevelCaption.Text = "Minimum"
        Me.lblMinimumLevelCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClosingStockCaption
        '
        Me.lblClosingStockCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblClosingStockCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClosingStockCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClosingStockCaption.ForeColor = System.Drawing.Color.White
        Me.lblClosingStockCaption.Location = New System.Drawing.Point(400, 33)
        Me.lblClosingStockCaption.Name = "lblClosingStockCaption"
        Me.lblClosingStockCaption.Size = New System.Drawing.Size(85, 24)
        Me.lblClosingStockCaption.TabIndex = 3
        Me.lblClosingStockCaption.Tag = ""
        Me.lblClosingStockCaption.Text = "Closing"
        Me.lblClosingStockCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLocationTitleCaption
        '
        Me.lblLocationTitleCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblLocationTitleCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLocationTitleCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationTitleCaption.ForeColor = System.Drawing.Color.White
        Me.lblLocationTitleCaption.Location = New System.Drawing.Point(16, 33)
        Me.lblLocationTitleCaption.Name = "lblLocationTitleCaption"
        Me.lblLocationTitleCaption.Size = New System.Drawing.Size(211, 24)
        Me.lblLocationTitleCaption.TabIndex = 2
        Me.lblLocationTitleCaption.Tag = ""
        Me.lblLocationTitleCaption.Text = "Location"
        Me.lblLocationTitleCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvSourceDestinationClosingStock
        '
        Me.dgvSourceDestinationClosingStock.AllowUserToAddRows = False
        Me.dgvSourceDestinationClosingStock.AllowUserToDeleteRows = False
        Me.dgvSourceDestinationClosingStock.AllowUserToResizeColumns = False
        Me.dgvSourceDestinationClosingStock.AllowUserToResizeRows = False
        Me.dgvSourceDestinationClosingStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSourceDestinationClosingStock.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvSourceDestinationClosingStock.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSourceDestinationClosingStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSourceDestinationClosingStock.ColumnHeadersVisible = False
        Me.dgvSourceDestinationClosingStock.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLocationAutoID, Me.colLocationTitle, Me.colMinimumLevel, Me.colMaximumLevel, Me.colClosingStock})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSourceDestinationClosingStock.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSourceDestinationClosingStock.Location = New System.Drawing.Point(16, 60)
        Me.dgvSourceDestinationClosingStock.MultiSelect = False
        Me.dgvSourceDestinationClosingStock.Name = "dgvSourceDestinationClosingStock"
        Me.dgvSourceDestinationClosingStock.ReadOnly = True
        Me.dgvSourceDestinationClosingStock.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSourceDestinationClosingStock.RowHeadersVisible = False
        Me.dgvSourceDestinationClosingStock.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvSourceDestinationClosingStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSourceDestinationClosingStock.Size = New System.Drawing.Size(471, 60)
        Me.dgvSourceDestinationClosingStock.TabIndex = 0
        Me.dgvSourceDestinationClosingStock.TabStop = False
        '
        'colLocationAutoID
        '
        Me.colLocationAutoID.DataPropertyName = "LocationAutoID"
        Me.colLocationAutoID.HeaderText = "LocationAutoID"
        Me.colLocationAutoID.Name = "colLocationAutoID"
        Me.colLocationAutoID.ReadOnly = True
        Me.colLocationAutoID.Visible = False
        '
        'colLocationTitle
        '
        Me.colLocationTitle.DataPropertyName = "LocationTitle"
        Me.colLocationTitle.HeaderText = "LocationTitle"
        Me.colLocationTitle.Name = "colLocationTitle"
        Me.colLocationTitle.ReadOnly = True
        Me.colLocationTitle.Width = 211
        '
        'colMinimumLevel
        '
        Me.colMinimumLevel.DataPropertyName = "MinimumLevel"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "0.00"
        Me.colMinimumLevel.DefaultCellStyle = DataGridViewCellStyle14
        Me.colMinimumLevel.HeaderText = "MinimumLevel"
        Me.colMinimumLevel.Name = "colMinimumLevel"
        Me.colMinimumLevel.ReadOnly = True
        Me.colMinimumLevel.Width = 86
        '
        'colMaximumLevel
        '
        Me.colMaximumLevel.DataPropertyName = "MaximumLevel"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "0.00"
        Me.colMaximumLevel.DefaultCellStyle = DataGridViewCellStyle13
        Me.colMaximumLevel.HeaderText = "MaximumLevel"
        Me.colMaximumLevel.Name = "colMaximumLevel"
        Me.colMaximumLevel.ReadOnly = True
        Me.colMaximumLevel.Width = 86
        '
        'colClosingStock
        '
        Me.colClosingStock.DataPropertyName = "ClosingStock"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "0.00"
        Me.colClosingStock.DefaultCellStyle = DataGridViewCellStyle5
        Me.colClosingStock.HeaderText = "ClosingStock"
        Me.colClosingStock.Name = "colClosingStock"
        Me.colClosingStock.ReadOnly = True
        Me.colClosingStock.Width = 86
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
        Me.pnlTop.TabIndex = 115
        '
        'picLogo
        '
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Right
        Me.picLogo.Location = New System.Drawing.Point(928, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(90, 60)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 103
        Me.picLogo.TabStop = False
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.txtSearch)
        Me.pnlSearch.Controls.Add(Me.lblFind)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlSearch.Location = New System.Drawing.Point(668, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(140, 70)
        Me.pnlSearch.TabIndex = 10
        '
        'frmSTN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlSTNMore)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlSTNTop)
        Me.Controls.Add(Me.pnlSTN)
        Me.Controls.Add(Me.pnlSerachSTNRight)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSTN"
        Me.Text = "STN"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlSTNTop.ResumeLayout(False)
        Me.pnlSTNTop.PerformLayout()
        Me.pnlSTN.ResumeLayout(False)
        Me.pnlSTN.PerformLayout()
        CType(Me.dgvSTN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSTN.ResumeLayout(False)
        Me.pnlSerachSTNRight.ResumeLayout(False)
        Me.pnlSerachSTNRight.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlSTNMore.ResumeLayout(False)
        CType(Me.dgvClosingStock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSourceDestinationClosingStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
