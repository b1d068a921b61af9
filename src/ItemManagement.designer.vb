Partial Class ItemManagement
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemManagement))
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pnlSubItemDetails = New System.Windows.Forms.Panel()
        Me.cmdUpdateSubItem = New System.Windows.Forms.Button()
        Me.lblcolSubItem = New System.Windows.Forms.Label()
        Me.lblcolPriceListTitle = New System.Windows.Forms.Label()
        Me.lblcolAmount = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.cmbPriceListTitle = New System.Windows.Forms.ComboBox()
        Me.cmbSubItem = New System.Windows.Forms.ComboBox()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.lblcolItemCode = New System.Windows.Forms.Label()
        Me.dgvSubItemDetails = New System.Windows.Forms.DataGridView()
        Me.colItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubItem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPriceListTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemDAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemMAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colApplicablePurchaseUnitPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colApplicableUOMID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubItemID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colShelfLife = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFoodCost = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPriceListTitleID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMEID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIsFavorite = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSerialNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIsDeleted = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsSubItemRemove = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveSubItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlItemDetails = New System.Windows.Forms.Panel()
        Me.chkIsDead = New System.Windows.Forms.CheckBox()
        Me.lblItemType = New System.Windows.Forms.Label()
        Me.cmbItemType = New System.Windows.Forms.ComboBox()
        Me.lblSCPer = New System.Windows.Forms.Label()
        Me.lblSTPer = New System.Windows.Forms.Label()
        Me.cmbCounter = New System.Windows.Forms.ComboBox()
        Me.cmbInvoiceGroup = New System.Windows.Forms.ComboBox()
        Me.lblInvoiceGroup = New System.Windows.Forms.Label()
        Me.cmbItemSubGroup = New System.Windows.Forms.ComboBox()
        Me.lblFlavorTitles = New System.Windows.Forms.Label()
        Me.txtFlavorTitles = New System.Windows.Forms.TextBox()
        Me.lblVPer = New System.Windows.Forms.Label()
        Me.lblVAT = New System.Windows.Forms.Label()
        Me.lblServiceCharges = New System.Windows.Forms.Label()
        Me.lblServiceTax = New System.Windows.Forms.Label()
        Me.txtServiceChargePercentage = New System.Windows.Forms.TextBox()
        Me.txtServiceTaxPercentage = New System.Windows.Forms.TextBox()
        Me.txtVATPercentage = New System.Windows.Forms.TextBox()
        Me.chkAllowPriceEditing = New System.Windows.Forms.CheckBox()
        Me.chkDiscountApplicable = New System.Windows.Forms.CheckBox()
        Me.cmbItemGroupID = New System.Windows.Forms.ComboBox()
        Me.lblItemGroup = New System.Windows.Forms.Label()
        Me.lblCategoryID = New System.Windows.Forms.Label()
        Me.cmbItemCategory = New System.Windows.Forms.ComboBox()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.lblItemTitle = New System.Windows.Forms.Label()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.lblSearchType = New System.Windows.Forms.Label()
        Me.lblSearchTitle = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView()
        Me.colItemAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIDAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocationAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsItemRemove = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAssignImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblResultCount = New System.Windows.Forms.Label()
        Me.ttItem = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMergeItems = New System.Windows.Forms.Label()
        Me.lblPriceList = New System.Windows.Forms.Label()
        Me.lblExploreReport = New System.Windows.Forms.Label()
        Me.lblAddNew = New System.Windows.Forms.Label()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.lblExit = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.pnlLeft.SuspendLayout()
        Me.pnlSubItemDetails.SuspendLayout()
        CType(Me.dgvSubItemDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSubItemRemove.SuspendLayout()
        Me.pnlItemDetails.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsItemRemove.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.Color.Silver
        Me.pnlLeft.Controls.Add(Me.pnlSubItemDetails)
        Me.pnlLeft.Controls.Add(Me.pnlItemDetails)
        Me.pnlLeft.Location = New System.Drawing.Point(25, 80)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(500, 550)
        Me.pnlLeft.TabIndex = 1
        '
        'pnlSubItemDetails
        '
        Me.pnlSubItemDetails.BackColor = System.Drawing.Color.Gray
        Me.pnlSubItemDetails.Controls.Add(Me.cmdUpdateSubItem)
        Me.pnlSubItemDetails.Controls.Add(Me.lblcolSubItem)
        Me.pnlSubItemDetails.Controls.Add(Me.lblcolPriceListTitle)
        Me.pnlSubItemDetails.Controls.Add(Me.lblcolAmount)
        Me.pnlSubItemDetails.Controls.Add(Me.txtAmount)
        Me.pnlSubItemDetails.Controls.Add(Me.cmbPriceListTitle)
        Me.pnlSubItemDetails.Controls.Add(Me.cmbSubItem)
        Me.pnlSubItemDetails.Controls.Add(Me.txtItemCode)
        Me.pnlSubItemDetails.Controls.Add(Me.lblcolItemCode)
        Me.pnlSubItemDetails.Controls.Add(Me.dgvSubItemDetails)
        Me.pnlSubItemDetails.Location = New System.Drawing.Point(5, 328)
        Me.pnlSubItemDetails.Name = "pnlSubItemDetails"
        Me.pnlSubItemDetails.Size = New System.Drawing.Size(490, 219)
        Me.pnlSubItemDetails.TabIndex = 1
        '
        'cmdUpdateSubItem
        '
        Me.cmdUpdateSubItem.BackColor = System.Drawing.Color.White
        Me.cmdUpdateSubItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdUpdateSubItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdUpdateSubItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpdateSubItem.Image = My.Resources.Resources.WZSAVE11
        Me.cmdUpdateSubItem.Location = New System.Drawing.Point(459, 187)
        Me.cmdUpdateSubItem.Name = "cmdUpdateSubItem"
        Me.cmdUpdateSubItem.Size = New System.Drawing.Size(23, 25)
        Me.cmdUpdateSubItem.TabIndex = 9
        Me.ttItem.SetToolTip(Me.cmdUpdateSubItem, "Update Sub Item")
        Me.cmdUpdateSubItem.UseVisualStyleBackColor = False
        '
        'lblcolSubItem
        '
        Me.lblcolSubItem.BackColor = System.Drawing.Color.Maroon
        Me.lblcolSubItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblcolSubItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcolSubItem.ForeColor = System.Drawing.Color.White
        Me.lblcolSubItem.Location = New System.Drawing.Point(98, 6)
        Me.lblcolSubItem.Name = "lblcolSubItem"
        Me.lblcolSubItem.Size = New System.Drawing.Size(153, 25)
        Me.lblcolSubItem.TabIndex = 1
        Me.lblcolSubItem.Tag = ""
        Me.lblcolSubItem.Text = "Sub Item [F11]"
        Me.lblcolSubItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttItem.SetToolTip(Me.lblcolSubItem, "Add Sub Item [F11]")
        '
        'lblcolPriceListTitle
        '
        Me.lblcolPriceListTitle.BackColor = System.Drawing.Color.Maroon
        Me.lblcolPriceListTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblcolPriceListTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcolPriceListTitle.ForeColor = System.Drawing.Color.White
        Me.lblcolPriceListTitle.Location = New System.Drawing.Point(252, 6)
        Me.lblcolPriceListTitle.Name = "lblcolPriceListTitle"
        Me.lblcolPriceListTitle.Size = New System.Drawing.Size(149, 25)
        Me.lblcolPriceListTitle.TabIndex = 2
        Me.lblcolPriceListTitle.Tag = ""
        Me.lblcolPriceListTitle.Text = "Price List Title [F12]"
        Me.lblcolPriceListTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttItem.SetToolTip(Me.lblcolPriceListTitle, "Add Price List [F12]")
        '
        'lblcolAmount
        '
        Me.lblcolAmount.BackColor = System.Drawing.Color.Maroon
        Me.lblcolAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcolAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcolAmount.ForeColor = System.Drawing.Color.White
        Me.lblcolAmount.Location = New System.Drawing.Point(402, 6)
        Me.lblcolAmount.Name = "lblcolAmount"
        Me.lblcolAmount.Size = New System.Drawing.Size(80, 25)
        Me.lblcolAmount.TabIndex = 3
        Me.lblcolAmount.Tag = ""
        Me.lblcolAmount.Text = "Amount"
        Me.lblcolAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAmount
        '
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(400, 186)
        Me.txtAmount.MaxLength = 8
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(59, 26)
        Me.txtAmount.TabIndex = 8
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbPriceListTitle
        '
        Me.cmbPriceListTitle.BackColor = System.Drawing.Color.White
        Me.cmbPriceListTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriceListTitle.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbPriceListTitle.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPriceListTitle.ForeColor = System.Drawing.Color.Black
        Me.cmbPriceListTitle.FormattingEnabled = True
        Me.cmbPriceListTitle.Location = New System.Drawing.Point(250, 187)
        Me.cmbPriceListTitle.Name = "cmbPriceListTitle"
        Me.cmbPriceListTitle.Size = New System.Drawing.Size(149, 25)
        Me.cmbPriceListTitle.TabIndex = 7
        '
        'cmbSubItem
        '
        Me.cmbSubItem.BackColor = System.Drawing.Color.White
        Me.cmbSubItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbSubItem.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSubItem.ForeColor = System.Drawing.Color.Black
        Me.cmbSubItem.FormattingEnabled = True
        Me.cmbSubItem.Location = New System.Drawing.Point(96, 187)
        Me.cmbSubItem.Name = "cmbSubItem"
        Me.cmbSubItem.Size = New System.Drawing.Size(152, 25)
        Me.cmbSubItem.TabIndex = 6
        '
        'txtItemCode
        '
        Me.txtItemCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItemCode.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCode.Location = New System.Drawing.Point(6, 186)
        Me.txtItemCode.MaxLength = 10
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(89, 26)
        Me.txtItemCode.TabIndex = 5
        '
        'lblcolItemCode
        '
        Me.lblcolItemCode.BackColor = System.Drawing.Color.Maroon
        Me.lblcolItemCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcolItemCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcolItemCode.ForeColor = System.Drawing.Color.White
        Me.lblcolItemCode.Location = New System.Drawing.Point(8, 6)
        Me.lblcolItemCode.Name = "lblcolItemCode"
        Me.lblcolItemCode.Size = New System.Drawing.Size(89, 25)
        Me.lblcolItemCode.TabIndex = 0
        Me.lblcolItemCode.Tag = ""
        Me.lblcolItemCode.Text = "Code"
        Me.lblcolItemCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvSubItemDetails
        '
        Me.dgvSubItemDetails.AllowUserToAddRows = False
        Me.dgvSubItemDetails.AllowUserToDeleteRows = False
        Me.dgvSubItemDetails.AllowUserToResizeColumns = False
        Me.dgvSubItemDetails.AllowUserToResizeRows = False
        Me.dgvSubItemDetails.BackgroundColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgvSubItemDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSubItemDetails.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvSubItemDetails.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSubItemDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSubItemDetails.ColumnHeadersVisible = False
        Me.dgvSubItemDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colItemCode, Me.colSubItem, Me.colPriceListTitle, Me.colAmount, Me.colItemDAutoID, Me.colItemMAutoID, Me.colApplicablePurchaseUnitPrice, Me.colApplicableUOMID, Me.colSubItemID, Me.colShelfLife, Me.colFoodCost, Me.colPriceListTitleID, Me.colMEID, Me.colIsFavorite, Me.colSerialNumber, Me.colIsDeleted})
        Me.dgvSubItemDetails.ContextMenuStrip = Me.cmsSubItemRemove
        Me.dgvSubItemDetails.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSubItemDetails.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSubItemDetails.EnableHeadersVisualStyles = False
        Me.dgvSubItemDetails.Location = New System.Drawing.Point(8, 32)
        Me.dgvSubItemDetails.MultiSelect = False
        Me.dgvSubItemDetails.Name = "dgvSubItemDetails"
        Me.dgvSubItemDetails.ReadOnly = True
        Me.dgvSubItemDetails.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSubItemDetails.RowHeadersVisible = False
        Me.dgvSubItemDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSubItemDetails.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvSubItemDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSubItemDetails.Size = New System.Drawing.Size(474, 153)
        Me.dgvSubItemDetails.TabIndex = 4
        Me.dgvSubItemDetails.TabStop = False
        '
        'colItemCode
        '
        Me.colItemCode.DataPropertyName = "ItemCode"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colItemCode.DefaultCellStyle = DataGridViewCellStyle2
        Me.colItemCode.HeaderText = "ItemCode"
        Me.colItemCode.Name = "colItemCode"
        Me.colItemCode.ReadOnly = True
        Me.colItemCode.Width = 88
        '
        'colSubItem
        '
        Me.colSubItem.DataPropertyName = "SubItem"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colSubItem.DefaultCellStyle = DataGridViewCellStyle3
        Me.colSubItem.HeaderText = "SubItem"
        Me.colSubItem.Name = "colSubItem"
        Me.colSubItem.ReadOnly = True
        Me.colSubItem.Width = 154
        '
        'colPriceListTitle
        '
        Me.colPriceListTitle.DataPropertyName = "PriceListTitle"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colPriceListTitle.DefaultCellStyle = DataGridViewCellStyle4
        Me.colPriceListTitle.HeaderText = "PriceListTitle"
        Me.colPriceListTitle.Name = "colPriceListTitle"
        Me.colPriceListTitle.ReadOnly = True
        Me.colPriceListTitle.Width = 149
        '
        'colAmount
        '
        Me.colAmount.DataPropertyName = "Amount"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAmount.DefaultCellStyle = DataGridViewCellStyle5
        Me.colAmount.HeaderText = "Amount"
        Me.colAmount.Name = "colAmount"
        Me.colAmount.ReadOnly = True
        Me.colAmount.Width = 83
        '
        'colItemDAutoID
        '
        Me.colItemDAutoID.DataPropertyName = "ItemDAutoID"
        Me.colItemDAutoID.HeaderText = "ItemDAutoID"
        Me.colItemDAutoID.Name = "colItemDAutoID"
        Me.colItemDAutoID.ReadOnly = True
        Me.colItemDAutoID.Visible = False
        '
        'colItemMAutoID
        '
        Me.colItemMAutoID.DataPropertyName = "ItemMAutoID"
        Me.colItemMAutoID.HeaderText = "ItemMAutoID"
        Me.colItemMAutoID.Name = "colItemMAutoID"
        Me.colItemMAutoID.ReadOnly = True
        Me.colItemMAutoID.Visible = False
        '
        'colApplicablePurchaseUnitPrice
        '
        Me.colApplicablePurchaseUnitPrice.DataPropertyName = "ApplicablePurchaseUnitPrice"
        Me.colApplicablePurchaseUnitPrice.HeaderText = "ApplicablePurchaseUnitPrice"
        Me.colApplicablePurchaseUnitPrice.Name = "colApplicablePurchaseUnitPrice"
        Me.colApplicablePurchaseUnitPrice.ReadOnly = True
        Me.colApplicablePurchaseUnitPrice.Visible = False
        '
        'colApplicableUOMID
        '
        Me.colApplicableUOMID.DataPropertyName = "ApplicableUOMID"
        Me.colApplicableUOMID.HeaderText = "ApplicableUOMID"
        Me.colApplicableUOMID.Name = "colApplicableUOMID"
        Me.colApplicableUOMID.ReadOnly = True
        Me.colApplicableUOMID.Visible = False
        '
        'colSubItemID
        '
        Me.colSubItemID.DataPropertyName = "SubItemID"
        Me.colSubItemID.HeaderText = "SubItemID"
        Me.colSubItemID.Name = "colSubItemID"
        Me.colSubItemID.ReadOnly = True
        Me.colSubItemID.Visible = False
        '
        'colShelfLife
        '
        Me.colShelfLife.DataPropertyName = "ShelfLife"
        Me.colShelfLife.HeaderText = "ShelfLife"
        Me.colShelfLife.Name = "colShelfLife"
        Me.colShelfLife.ReadOnly = True
        Me.colShelfLife.Visible = False
        '
        'colFoodCost
        '
        Me.colFoodCost.DataPropertyName = "FoodCost"
        Me.colFoodCost.HeaderText = "FoodCost"
        Me.colFoodCost.Name = "colFoodCost"
        Me.colFoodCost.ReadOnly = True
        Me.colFoodCost.Visible = False
        '
        'colPriceListTitleID
        '
        Me.colPriceListTitleID.DataPropertyName = "PriceListTitleID"
        Me.colPriceListTitleID.HeaderText = "PriceListTitleID"
        Me.colPriceListTitleID.Name = "colPriceListTitleID"
        Me.colPriceListTitleID.ReadOnly = True
        Me.colPriceListTitleID.Visible = False
        '
        'colMEID
        '
        Me.colMEID.DataPropertyName = "MEID"
        Me.colMEID.HeaderText = "MEID"
        Me.colMEID.Name = "colMEID"
        Me.colMEID.ReadOnly = True
        Me.colMEID.Visible = False
        '
        'colIsFavorite
        '
        Me.colIsFavorite.DataPropertyName = "IsFavorite"
        Me.colIsFavorite.HeaderText = "IsFavorite"
        Me.colIsFavorite.Name = "colIsFavorite"
        Me.colIsFavorite.ReadOnly = True
        Me.colIsFavorite.Visible = False
        '
        'colSerialNumber
        '
        Me.colSerialNumber.DataPropertyName = "SerialNumber"
        Me.colSerialNumber.HeaderText = "SerialNumber"
        Me.colSerialNumber.Name = "colSerialNumber"
        Me.colSerialNumber.ReadOnly = True
        Me.colSerialNumber.Visible = False
        '
        'colIsDeleted
        '
        Me.colIsDeleted.DataPropertyName = "IsDeleted"
        Me.colIsDeleted.HeaderText = "IsDeleted"
        Me.colIsDeleted.Name = "colIsDeleted"
        Me.colIsDeleted.ReadOnly = True
        Me.colIsDeleted.Visible = False
        '
        'cmsSubItemRemove
        '
        Me.cmsSubItemRemove.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemoveSubItem})
        Me.cmsSubItemRemove.Name = "cmsSubItemRemove"
        Me.cmsSubItemRemove.Size = New System.Drawing.Size(162, 26)
        '
        'tsmRemoveSubItem
        '
        Me.tsmRemoveSubItem.Name = "tsmRemoveSubItem"
        Me.tsmRemoveSubItem.Size = New System.Drawing.Size(161, 22)
        Me.tsmRemoveSubItem.Text = "Remove [Delete]"
        '
        'pnlItemDetails
        '
        Me.pnlItemDetails.BackColor = System.Drawing.Color.Gray
        Me.pnlItemDetails.Controls.Add(Me.chkIsDead)
        Me.pnlItemDetails.Controls.Add(Me.lblItemType)
        Me.pnlItemDetails.Controls.Add(Me.cmbItemType)
        Me.pnlItemDetails.Controls.Add(Me.lblSCPer)
        Me.pnlItemDetails.Controls.Add(Me.lblSTPer)
        Me.pnlItemDetails.Controls.Add(Me.cmbCounter)
        Me.pnlItemDetails.Controls.Add(Me.cmbInvoiceGroup)
        Me.pnlItemDetails.Controls.Add(Me.lblInvoiceGroup)
        Me.pnlItemDetails.Controls.Add(Me.cmbItemSubGroup)
        Me.pnlItemDetails.Controls.Add(Me.lblFlavorTitles)
        Me.pnlItemDetails.Controls.Add(Me.txtFlavorTitles)
        Me.pnlItemDetails.Controls.Add(Me.lblVPer)
        Me.pnlItemDetails.Controls.Add(Me.lblVAT)
        Me.pnlItemDetails.Controls.Add(Me.lblServiceCharges)
        Me.pnlItemDetails.Controls.Add(Me.lblServiceTax)
        Me.pnlItemDetails.Controls.Add(Me.txtServiceChargePercentage)
        Me.pnlItemDetails.Controls.Add(Me.txtServiceTaxPercentage)
        Me.pnlItemDetails.Controls.Add(Me.txtVATPercentage)
        Me.pnlItemDetails.Controls.Add(Me.chkAllowPriceEditing)
        Me.pnlItemDetails.Controls.Add(Me.chkDiscountApplicable)
        Me.pnlItemDetails.Controls.Add(Me.cmbItemGroupID)
        Me.pnlItemDetails.Controls.Add(Me.lblItemGroup)
        Me.pnlItemDetails.Controls.Add(Me.lblCategoryID)
        Me.pnlItemDetails.Controls.Add(Me.cmbItemCategory)
        Me.pnlItemDetails.Controls.Add(Me.txtItemName)
        Me.pnlItemDetails.Controls.Add(Me.lblItemTitle)
        Me.pnlItemDetails.Location = New System.Drawing.Point(5, 4)
        Me.pnlItemDetails.Name = "pnlItemDetails"
        Me.pnlItemDetails.Size = New System.Drawing.Size(490, 318)
        Me.pnlItemDetails.TabIndex = 0
        '
        'chkIsDead
        '
        Me.chkIsDead.BackColor = System.Drawing.Color.Transparent
        Me.chkIsDead.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkIsDead.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.chkIsDead.Location = New System.Drawing.Point(306, 220)
        Me.chkIsDead.Name = "chkIsDead"
        Me.chkIsDead.Size = New System.Drawing.Size(176, 21)
        Me.chkIsDead.TabIndex = 20
        Me.chkIsDead.Text = "Hi&de"
        Me.chkIsDead.UseVisualStyleBackColor = False
        '
        'lblItemType
        '
        Me.lblItemType.BackColor = System.Drawing.Color.Transparent
        Me.lblItemType.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemType.Location = New System.Drawing.Point(32, 43)
        Me.lblItemType.Name = "lblItemType"
        Me.lblItemType.Size = New System.Drawing.Size(92, 25)
        Me.lblItemType.TabIndex = 2
        Me.lblItemType.Text = "Ite&m Type"
        Me.lblItemType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbItemType
        '
        Me.cmbItemType.BackColor = System.Drawing.Color.White
        Me.cmbItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbItemType.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemType.ForeColor = System.Drawing.Color.Black
        Me.cmbItemType.FormattingEnabled = True
        Me.cmbItemType.Location = New System.Drawing.Point(130, 43)
        Me.cmbItemType.Name = "cmbItemType"
        Me.cmbItemType.Size = New System.Drawing.Size(346, 25)
        Me.cmbItemType.TabIndex = 3
        '
        'lblSCPer
        '
        Me.lblSCPer.BackColor = System.Drawing.Color.Transparent
        Me.lblSCPer.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSCPer.Location = New System.Drawing.Point(192, 218)
        Me.lblSCPer.Name = "lblSCPer"
        Me.lblSCPer.Size = New System.Drawing.Size(23, 25)
        Me.lblSCPer.TabIndex = 17
        Me.lblSCPer.Text = "%"
        Me.lblSCPer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSTPer
        '
        Me.lblSTPer.BackColor = System.Drawing.Color.Transparent
        Me.lblSTPer.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTPer.Location = New System.Drawing.Point(192, 186)
        Me.lblSTPer.Name = "lblSTPer"
        Me.lblSTPer.Size = New System.Drawing.Size(23, 25)
        Me.lblSTPer.TabIndex = 14
        Me.lblSTPer.Text = "%"
        Me.lblSTPer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbCounter
        '
        Me.cmbCounter.BackColor = System.Drawing.Color.White
        Me.cmbCounter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCounter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbCounter.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCounter.ForeColor = System.Drawing.Color.Black
        Me.cmbCounter.FormattingEnabled = True
        Me.cmbCounter.Location = New System.Drawing.Point(306, 285)
        Me.cmbCounter.Name = "cmbCounter"
        Me.cmbCounter.Size = New System.Drawing.Size(170, 25)
        Me.cmbCounter.TabIndex = 25
        Me.ttItem.SetToolTip(Me.cmbCounter, "Manage Preparation Counters [F7]")
        '
        'cmbInvoiceGroup
        '
        Me.cmbInvoiceGroup.BackColor = System.Drawing.Color.White
        Me.cmbInvoiceGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInvoiceGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbInvoiceGroup.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbInvoiceGroup.ForeColor = System.Drawing.Color.Black
        Me.cmbInvoiceGroup.FormattingEnabled = True
        Me.cmbInvoiceGroup.Location = New System.Drawing.Point(130, 285)
        Me.cmbInvoiceGroup.Name = "cmbInvoiceGroup"
        Me.cmbInvoiceGroup.Size = New System.Drawing.Size(170, 25)
        Me.cmbInvoiceGroup.TabIndex = 24
        '
        'lblInvoiceGroup
        '
        Me.lblInvoiceGroup.BackColor = System.Drawing.Color.Transparent
        Me.lblInvoiceGroup.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoiceGroup.Location = New System.Drawing.Point(9, 285)
        Me.lblInvoiceGroup.Name = "lblInvoiceGroup"
        Me.lblInvoiceGroup.Size = New System.Drawing.Size(115, 25)
        Me.lblInvoiceGroup.TabIndex = 23
        Me.lblInvoiceGroup.Text = "I&nvoice Group"
        Me.lblInvoiceGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbItemSubGroup
        '
        Me.cmbItemSubGroup.BackColor = System.Drawing.Color.White
        Me.cmbItemSubGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemSubGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbItemSubGroup.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemSubGroup.ForeColor = System.Drawing.Color.Black
        Me.cmbItemSubGroup.FormattingEnabled = True
        Me.cmbItemSubGroup.Location = New System.Drawing.Point(306, 115)
        Me.cmbItemSubGroup.Name = "cmbItemSubGroup"
        Me.cmbItemSubGroup.Size = New System.Drawing.Size(170, 25)
        Me.cmbItemSubGroup.TabIndex = 8
        Me.ttItem.SetToolTip(Me.cmbItemSubGroup, "Add Club Group [F10]")
        '
        'lblFlavorTitles
        '
        Me.lblFlavorTitles.BackColor = System.Drawing.Color.Transparent
        Me.lblFlavorTitles.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlavorTitles.Location = New System.Drawing.Point(9, 255)
        Me.lblFlavorTitles.Name = "lblFlavorTitles"
        Me.lblFlavorTitles.Size = New System.Drawing.Size(115, 25)
        Me.lblFlavorTitles.TabIndex = 21
        Me.lblFlavorTitles.Text = "T&ag"
        Me.lblFlavorTitles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFlavorTitles
        '
        Me.txtFlavorTitles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFlavorTitles.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFlavorTitles.Location = New System.Drawing.Point(130, 255)
        Me.txtFlavorTitles.MaxLength = 500
        Me.txtFlavorTitles.Multiline = True
        Me.txtFlavorTitles.Name = "txtFlavorTitles"
        Me.txtFlavorTitles.Size = New System.Drawing.Size(346, 25)
        Me.txtFlavorTitles.TabIndex = 22
        '
        'lblVPer
        '
        Me.lblVPer.BackColor = System.Drawing.Color.Transparent
        Me.lblVPer.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVPer.Location = New System.Drawing.Point(192, 156)
        Me.lblVPer.Name = "lblVPer"
        Me.lblVPer.Size = New System.Drawing.Size(23, 25)
        Me.lblVPer.TabIndex = 11
        Me.lblVPer.Text = "%"
        Me.lblVPer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVAT
        '
        Me.lblVAT.BackColor = System.Drawing.Color.Transparent
        Me.lblVAT.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVAT.Location = New System.Drawing.Point(78, 156)
        Me.lblVAT.Name = "lblVAT"
        Me.lblVAT.Size = New System.Drawing.Size(46, 25)
        Me.lblVAT.TabIndex = 9
        Me.lblVAT.Text = "&VAT"
        Me.lblVAT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblServiceCharges
        '
        Me.lblServiceCharges.BackColor = System.Drawing.Color.Transparent
        Me.lblServiceCharges.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServiceCharges.Location = New System.Drawing.Point(3, 218)
        Me.lblServiceCharges.Name = "lblServiceCharges"
        Me.lblServiceCharges.Size = New System.Drawing.Size(121, 25)
        Me.lblServiceCharges.TabIndex = 15
        Me.lblServiceCharges.Text = "S&ervice Charge"
        Me.lblServiceCharges.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblServiceTax
        '
        Me.lblServiceTax.BackColor = System.Drawing.Color.Transparent
        Me.lblServiceTax.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServiceTax.Location = New System.Drawing.Point(12, 186)
        Me.lblServiceTax.Name = "lblServiceTax"
        Me.lblServiceTax.Size = New System.Drawing.Size(112, 25)
        Me.lblServiceTax.TabIndex = 12
        Me.lblServiceTax.Text = "&Service Tax"
        Me.lblServiceTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtServiceChargePercentage
        '
        Me.txtServiceChargePercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServiceChargePercentage.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServiceChargePercentage.Location = New System.Drawing.Point(130, 218)
        Me.txtServiceChargePercentage.MaxLength = 5
        Me.txtServiceChargePercentage.Name = "txtServiceChargePercentage"
        Me.txtServiceChargePercentage.Size = New System.Drawing.Size(56, 25)
        Me.txtServiceChargePercentage.TabIndex = 16
        Me.txtServiceChargePercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtServiceTaxPercentage
        '
        Me.txtServiceTaxPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServiceTaxPercentage.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServiceTaxPercentage.Location = New System.Drawing.Point(130, 186)
        Me.txtServiceTaxPercentage.MaxLength = 5
        Me.txtServiceTaxPercentage.Name = "txtServiceTaxPercentage"
        Me.txtServiceTaxPercentage.Size = New System.Drawing.Size(56, 25)
        Me.txtServiceTaxPercentage.TabIndex = 13
        Me.txtServiceTaxPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVATPercentage
        '
        Me.txtVATPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVATPercentage.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVATPercentage.Location = New System.Drawing.Point(130, 156)
        Me.txtVATPercentage.MaxLength = 5
        Me.txtVATPercentage.Name = "txtVATPercentage"
        Me.txtVATPercentage.Size = New System.Drawing.Size(56, 25)
        Me.txtVATPercentage.TabIndex = 10
        Me.txtVATPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAllowPriceEditing
        '
        Me.chkAllowPriceEditing.BackColor = System.Drawing.Color.Transparent
        Me.chkAllowPriceEditing.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkAllowPriceEditing.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.chkAllowPriceEditing.Location = New System.Drawing.Point(306, 188)
        Me.chkAllowPriceEditing.Name = "chkAllowPriceEditing"
        Me.chkAllowPriceEditing.Size = New System.Drawing.Size(176, 21)
        Me.chkAllowPriceEditing.TabIndex = 19
        Me.chkAllowPriceEditing.Text = "Allow &Price Editing"
        Me.chkAllowPriceEditing.UseVisualStyleBackColor = False
        '
        'chkDiscountApplicable
        '
        Me.chkDiscountApplicable.BackColor = System.Drawing.Color.Transparent
        Me.chkDiscountApplicable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkDiscountApplicable.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.chkDiscountApplicable.Location = New System.Drawing.Point(306, 158)
        Me.chkDiscountApplicable.Name = "chkDiscountApplicable"
        Me.chkDiscountApplicable.Size = New System.Drawing.Size(176, 21)
        Me.chkDiscountApplicable.TabIndex = 18
        Me.chkDiscountApplicable.Text = "&Discount  Applicable"
        Me.chkDiscountApplicable.UseVisualStyleBackColor = False
        '
        'cmbItemGroupID
        '
        Me.cmbItemGroupID.BackColor = System.Drawing.Color.White
        Me.cmbItemGroupID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemGroupID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbItemGroupID.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemGroupID.ForeColor = System.Drawing.Color.Black
        Me.cmbItemGroupID.FormattingEnabled = True
        Me.cmbItemGroupID.Location = New System.Drawing.Point(130, 115)
        Me.cmbItemGroupID.Name = "cmbItemGroupID"
        Me.cmbItemGroupID.Size = New System.Drawing.Size(170, 25)
        Me.cmbItemGroupID.TabIndex = 7
        '
        'lblItemGroup
        '
        Me.lblItemGroup.BackColor = System.Drawing.Color.Transparent
        Me.lblItemGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemGroup.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemGroup.Location = New System.Drawing.Point(9, 115)
        Me.lblItemGroup.Name = "lblItemGroup"
        Me.lblItemGroup.Size = New System.Drawing.Size(115, 25)
        Me.lblItemGroup.TabIndex = 6
        Me.lblItemGroup.Text = "&Group"
        Me.lblItemGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCategoryID
        '
        Me.lblCategoryID.BackColor = System.Drawing.Color.Transparent
        Me.lblCategoryID.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCategoryID.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategoryID.Location = New System.Drawing.Point(9, 84)
        Me.lblCategoryID.Name = "lblCategoryID"
        Me.lblCategoryID.Size = New System.Drawing.Size(115, 25)
        Me.lblCategoryID.TabIndex = 4
        Me.lblCategoryID.Text = "&Category [F8]"
        Me.lblCategoryID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttItem.SetToolTip(Me.lblCategoryID, "Add Category [F8]")
        '
        'cmbItemCategory
        '
        Me.cmbItemCategory.BackColor = System.Drawing.Color.White
        Me.cmbItemCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemCategory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbItemCategory.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemCategory.ForeColor = System.Drawing.Color.Black
        Me.cmbItemCategory.FormattingEnabled = True
        Me.cmbItemCategory.Location = New System.Drawing.Point(130, 84)
        Me.cmbItemCategory.Name = "cmbItemCategory"
        Me.cmbItemCategory.Size = New System.Drawing.Size(346, 25)
        Me.cmbItemCategory.TabIndex = 5
        '
        'txtItemName
        '
        Me.txtItemName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItemName.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.Location = New System.Drawing.Point(130, 13)
        Me.txtItemName.MaxLength = 50
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(346, 25)
        Me.txtItemName.TabIndex = 1
        '
        'lblItemTitle
        '
        Me.lblItemTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblItemTitle.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemTitle.Location = New System.Drawing.Point(32, 13)
        Me.lblItemTitle.Name = "lblItemTitle"
        Me.lblItemTitle.Size = New System.Drawing.Size(92, 25)
        Me.lblItemTitle.TabIndex = 0
        Me.lblItemTitle.Text = "&Item Name"
        Me.lblItemTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.Color.Silver
        Me.pnlRight.Controls.Add(Me.lblSearchType)
        Me.pnlRight.Controls.Add(Me.lblSearchTitle)
        Me.pnlRight.Controls.Add(Me.lblSearch)
        Me.pnlRight.Controls.Add(Me.txtSearch)
        Me.pnlRight.Controls.Add(Me.dgvSearchResult)
        Me.pnlRight.Controls.Add(Me.lblResultCount)
        Me.pnlRight.Location = New System.Drawing.Point(529, 80)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(480, 550)
        Me.pnlRight.TabIndex = 2
        '
        'lblSearchType
        '
        Me.lblSearchType.BackColor = System.Drawing.Color.Maroon
        Me.lblSearchType.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSearchType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchType.ForeColor = System.Drawing.Color.White
        Me.lblSearchType.Location = New System.Drawing.Point(307, 66)
        Me.lblSearchType.Name = "lblSearchType"
        Me.lblSearchType.Size = New System.Drawing.Size(160, 24)
        Me.lblSearchType.TabIndex = 4
        Me.lblSearchType.Tag = "colLocation"
        Me.lblSearchType.Text = "Location"
        Me.lblSearchType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSearchTitle
        '
        Me.lblSearchTitle.BackColor = System.Drawing.Color.Maroon
        Me.lblSearchTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSearchTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchTitle.ForeColor = System.Drawing.Color.White
        Me.lblSearchTitle.Location = New System.Drawing.Point(14, 66)
        Me.lblSearchTitle.Name = "lblSearchTitle"
        Me.lblSearchTitle.Size = New System.Drawing.Size(292, 24)
        Me.lblSearchTitle.TabIndex = 3
        Me.lblSearchTitle.Tag = "colItemName"
        Me.lblSearchTitle.Text = "Item Name"
        Me.lblSearchTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSearch.Image = My.Resources.Resources.WZFIND
        Me.lblSearch.Location = New System.Drawing.Point(311, 22)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(21, 23)
        Me.lblSearch.TabIndex = 1
        Me.ttItem.SetToolTip(Me.lblSearch, "Find [Ctrl + F]")
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(14, 22)
        Me.txtSearch.MaxLength = 100
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(291, 25)
        Me.txtSearch.TabIndex = 0
        '
        'dgvSearchResult
        '
        Me.dgvSearchResult.AllowUserToAddRows = False
        Me.dgvSearchResult.AllowUserToDeleteRows = False
        Me.dgvSearchResult.AllowUserToResizeColumns = False
        Me.dgvSearchResult.AllowUserToResizeRows = False
        Me.dgvSearchResult.BackgroundColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgvSearchResult.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSearchResult.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvSearchResult.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSearchResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSearchResult.ColumnHeadersVisible = False
        Me.dgvSearchResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colItemAutoID, Me.colIDAutoID, Me.colItemName, Me.colLocation, Me.colLocationAutoID})
        Me.dgvSearchResult.ContextMenuStrip = Me.cmsItemRemove
        Me.dgvSearchResult.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSearchResult.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvSearchResult.EnableHeadersVisualStyles = False
        Me.dgvSearchResult.Location = New System.Drawing.Point(14, 91)
        Me.dgvSearchResult.MultiSelect = False
        Me.dgvSearchResult.Name = "dgvSearchResult"
        Me.dgvSearchResult.ReadOnly = True
        Me.dgvSearchResult.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSearchResult.RowHeadersVisible = False
        Me.dgvSearchResult.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSearchResult.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvSearchResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSearchResult.Size = New System.Drawing.Size(453, 446)
        Me.dgvSearchResult.TabIndex = 5
        Me.dgvSearchResult.TabStop = False
        '
        'colItemAutoID
        '
        Me.colItemAutoID.DataPropertyName = "ItemMAutoID"
        Me.colItemAutoID.HeaderText = "ItemMAutoID"
        Me.colItemAutoID.Name = "colItemAutoID"
        Me.colItemAutoID.ReadOnly = True
        Me.colItemAutoID.Visible = False
        '
        'colIDAutoID
        '
        Me.colIDAutoID.DataPropertyName = "ItemDAutoID"
        Me.colIDAutoID.HeaderText = "ItemDAutoID"
        Me.colIDAutoID.Name = "colIDAutoID"
        Me.colIDAutoID.ReadOnly = True
        Me.colIDAutoID.Visible = False
        '
        'colItemName
        '
        Me.colItemName.DataPropertyName = "ItemName"
        Me.colItemName.HeaderText = "ItemName"
        Me.colItemName.Name = "colItemName"
        Me.colItemName.ReadOnly = True
        Me.colItemName.Width = 292
        '
        'colLocation
        '
        Me.colLocation.DataPropertyName = "Location"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colLocation.DefaultCellStyle = DataGridViewCellStyle7
        Me.colLocation.HeaderText = "Location"
        Me.colLocation.Name = "colLocation"
        Me.colLocation.ReadOnly = True
        Me.colLocation.Width = 160
        '
        'colLocationAutoID
        '
        Me.colLocationAutoID.DataPropertyName = "LocationAutoID"
        Me.colLocationAutoID.HeaderText = "LocationAutoID"
        Me.colLocationAutoID.Name = "colLocationAutoID"
        Me.colLocationAutoID.ReadOnly = True
        Me.colLocationAutoID.Visible = False
        '
        'cmsItemRemove
        '
        Me.cmsItemRemove.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemove, Me.tsmAssignImage})
        Me.cmsItemRemove.Name = "cmsRemove"
        Me.cmsItemRemove.Size = New System.Drawing.Size(162, 48)
        '
        'tsmRemove
        '
        Me.tsmRemove.Name = "tsmRemove"
        Me.tsmRemove.Size = New System.Drawing.Size(161, 22)
        Me.tsmRemove.Text = "Remove [Delete]"
        '
        'tsmAssignImage
        '
        Me.tsmAssignImage.Name = "tsmAssignImage"
        Me.tsmAssignImage.Size = New System.Drawing.Size(161, 22)
        Me.tsmAssignImage.Text = "Assign Image"
        '
        'lblResultCount
        '
        Me.lblResultCount.BackColor = System.Drawing.Color.Transparent
        Me.lblResultCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultCount.Location = New System.Drawing.Point(366, 39)
        Me.lblResultCount.Name = "lblResultCount"
        Me.lblResultCount.Size = New System.Drawing.Size(101, 23)
        Me.lblResultCount.TabIndex = 2
        Me.lblResultCount.Text = "00"
        Me.lblResultCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ttItem
        '
        Me.ttItem.IsBalloon = True
        '
        'lblMergeItems
        '
        Me.lblMergeItems.BackColor = System.Drawing.Color.Transparent
        Me.lblMergeItems.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMergeItems.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblMergeItems.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblMergeItems.Image = My.Resources.Resources.Merge
        Me.lblMergeItems.Location = New System.Drawing.Point(808, 0)
        Me.lblMergeItems.Name = "lblMergeItems"
        Me.lblMergeItems.Size = New System.Drawing.Size(70, 70)
        Me.lblMergeItems.TabIndex = 6
        Me.lblMergeItems.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttItem.SetToolTip(Me.lblMergeItems, "Item Merge [F6]")
        '
        'lblPriceList
        '
        Me.lblPriceList.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceList.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPriceList.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblPriceList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblPriceList.Image = My.Resources.Resources.PriceTag
        Me.lblPriceList.Location = New System.Drawing.Point(878, 0)
        Me.lblPriceList.Name = "lblPriceList"
        Me.lblPriceList.Size = New System.Drawing.Size(70, 70)
        Me.lblPriceList.TabIndex = 4
        Me.lblPriceList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttItem.SetToolTip(Me.lblPriceList, "Manage Price Lists  [F12]")
        '
        'lblExploreReport
        '
        Me.lblExploreReport.BackColor = System.Drawing.Color.Transparent
        Me.lblExploreReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExploreReport.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblExploreReport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblExploreReport.Image = My.Resources.Resources.CSVExport
        Me.lblExploreReport.Location = New System.Drawing.Point(948, 0)
        Me.lblExploreReport.Name = "lblExploreReport"
        Me.lblExploreReport.Size = New System.Drawing.Size(70, 70)
        Me.lblExploreReport.TabIndex = 5
        Me.lblExploreReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttItem.SetToolTip(Me.lblExploreReport, "Excel Reports [Ctrl + R]")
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
        Me.ttItem.SetToolTip(Me.lblAddNew, "Add New [Ctrl + N]")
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
        Me.ttItem.SetToolTip(Me.lblUpdate, "Update [Ctrl + S]")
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
        Me.ttItem.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Controls.Add(Me.lblMergeItems)
        Me.pnlFooter.Controls.Add(Me.lblPriceList)
        Me.pnlFooter.Controls.Add(Me.lblExploreReport)
        Me.pnlFooter.Controls.Add(Me.lblAddNew)
        Me.pnlFooter.Controls.Add(Me.lblUpdate)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 13
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(210, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(598, 70)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.picLogo)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1018, 80)
        Me.pnlTop.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(504, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Item Management"
        '
        'picLogo
        '
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Right
        Me.picLogo.Location = New System.Drawing.Point(918, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(100, 80)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 103
        Me.picLogo.TabStop = False
        '
        'ItemManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "ItemManagement"
        Me.Text = "Item Management"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlSubItemDetails.ResumeLayout(False)
        Me.pnlSubItemDetails.PerformLayout()
        CType(Me.dgvSubItemDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSubItemRemove.ResumeLayout(False)
        Me.pnlItemDetails.ResumeLayout(False)
        Me.pnlItemDetails.PerformLayout()
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsItemRemove.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
