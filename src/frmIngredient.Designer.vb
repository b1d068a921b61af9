<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIngredient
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIngredient))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.lblOriginalPrice = New System.Windows.Forms.Label
        Me.lblPrice = New System.Windows.Forms.Label
        Me.lblUnit = New System.Windows.Forms.Label
        Me.lblUpdateIngredient = New System.Windows.Forms.Label
        Me.lblIngredients = New System.Windows.Forms.Label
        Me.txtSearchIngredients = New System.Windows.Forms.TextBox
        Me.lblIngredientFound = New System.Windows.Forms.Label
        Me.lblPriceCaption = New System.Windows.Forms.Label
        Me.lblUnitCaption = New System.Windows.Forms.Label
        Me.lblIngredientCaption = New System.Windows.Forms.Label
        Me.lblIngredientQuantityCation = New System.Windows.Forms.Label
        Me.dgvIngredients = New System.Windows.Forms.DataGridView
        Me.colIngredientSetupAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsIngredient = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.colReferenceItemMAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colReferenceSubItemID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colIngredient = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colIngredientQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUOM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUOMID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtIngredientQuantity = New System.Windows.Forms.TextBox
        Me.lblBomCost = New System.Windows.Forms.Label
        Me.lblShelfLife = New System.Windows.Forms.Label
        Me.txtShelfLife = New System.Windows.Forms.TextBox
        Me.chkFavorite = New System.Windows.Forms.CheckBox
        Me.lblFoodCost = New System.Windows.Forms.Label
        Me.txtFoodCost = New System.Windows.Forms.TextBox
        Me.lblSearchItem = New System.Windows.Forms.Label
        Me.lblItemsCount = New System.Windows.Forms.Label
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.lblCostDifference = New System.Windows.Forms.Label
        Me.lblSaleValue = New System.Windows.Forms.Label
        Me.lblSalePrice = New System.Windows.Forms.Label
        Me.lblInventoryCost = New System.Windows.Forms.Label
        Me.lblMEIDValue = New System.Windows.Forms.Label
        Me.lblUpdateCost = New System.Windows.Forms.Label
        Me.lblAverageSaleValue = New System.Windows.Forms.Label
        Me.lblAverageSalePerMonth = New System.Windows.Forms.Label
        Me.lblTotalSaleValue = New System.Windows.Forms.Label
        Me.lblTotalSale = New System.Windows.Forms.Label
        Me.lblMarginValue = New System.Windows.Forms.Label
        Me.lblMargin = New System.Windows.Forms.Label
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.ttIngredient = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblExit = New System.Windows.Forms.Label
        Me.lblIngredientDetails = New System.Windows.Forms.Label
        Me.lblCostReports = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblStatus = New System.Windows.Forms.Label
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.pnlLeft.SuspendLayout()
        CType(Me.dgvIngredients, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsIngredient.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.Color.Silver
        Me.pnlLeft.Controls.Add(Me.lblOriginalPrice)
        Me.pnlLeft.Controls.Add(Me.lblPrice)
        Me.pnlLeft.Controls.Add(Me.lblUnit)
        Me.pnlLeft.Controls.Add(Me.lblUpdateIngredient)
        Me.pnlLeft.Controls.Add(Me.lblIngredients)
        Me.pnlLeft.Controls.Add(Me.txtSearchIngredients)
        Me.pnlLeft.Controls.Add(Me.lblIngredientFound)
        Me.pnlLeft.Controls.Add(Me.lblPriceCaption)
        Me.pnlLeft.Controls.Add(Me.lblUnitCaption)
        Me.pnlLeft.Controls.Add(Me.lblIngredientCaption)
        Me.pnlLeft.Controls.Add(Me.lblIngredientQuantityCation)
        Me.pnlLeft.Controls.Add(Me.dgvIngredients)
        Me.pnlLeft.Controls.Add(Me.txtIngredientQuantity)
        Me.pnlLeft.Location = New System.Drawing.Point(23, 142)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(500, 478)
        Me.pnlLeft.TabIndex = 2
        '
        'lblOriginalPrice
        '
        Me.lblOriginalPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblOriginalPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOriginalPrice.Location = New System.Drawing.Point(379, 448)
        Me.lblOriginalPrice.Name = "lblOriginalPrice"
        Me.lblOriginalPrice.Size = New System.Drawing.Size(75, 26)
        Me.lblOriginalPrice.TabIndex = 12
        Me.lblOriginalPrice.Text = "0.00"
        Me.lblOriginalPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPrice
        '
        Me.lblPrice.BackColor = System.Drawing.Color.White
        Me.lblPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrice.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrice.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrice.Location = New System.Drawing.Point(396, 421)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(58, 26)
        Me.lblPrice.TabIndex = 4
        Me.lblPrice.Text = "0.0"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUnit
        '
        Me.lblUnit.BackColor = System.Drawing.Color.White
        Me.lblUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUnit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUnit.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit.Location = New System.Drawing.Point(306, 421)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(89, 26)
        Me.lblUnit.TabIndex = 3
        Me.lblUnit.Text = "..."
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttIngredient.SetToolTip(Me.lblUnit, "Select Item Unit [Ctrl + U]")
        '
        'lblUpdateIngredient
        '
        Me.lblUpdateIngredient.BackColor = System.Drawing.Color.White
        Me.lblUpdateIngredient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUpdateIngredient.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdateIngredient.Image = My.Resources.Resources.WZSAVE11
        Me.lblUpdateIngredient.Location = New System.Drawing.Point(454, 421)
        Me.lblUpdateIngredient.Name = "lblUpdateIngredient"
        Me.lblUpdateIngredient.Size = New System.Drawing.Size(21, 26)
        Me.lblUpdateIngredient.TabIndex = 5
        Me.ttIngredient.SetToolTip(Me.lblUpdateIngredient, "Update Ingredient [Ctrl + D]")
        '
        'lblIngredients
        '
        Me.lblIngredients.BackColor = System.Drawing.Color.White
        Me.lblIngredients.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIngredients.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblIngredients.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIngredients.Location = New System.Drawing.Point(90, 421)
        Me.lblIngredients.Name = "lblIngredients"
        Me.lblIngredients.Size = New System.Drawing.Size(161, 26)
        Me.lblIngredients.TabIndex = 1
        Me.lblIngredients.Text = "Select Ingredient [F6]"
        Me.lblIngredients.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttIngredient.SetToolTip(Me.lblIngredients, "Select Ingredient [F6]")
        '
        'txtSearchIngredients
        '
        Me.txtSearchIngredients.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchIngredients.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchIngredients.Location = New System.Drawing.Point(22, 422)
        Me.txtSearchIngredients.MaxLength = 50
        Me.txtSearchIngredients.Name = "txtSearchIngredients"
        Me.txtSearchIngredients.Size = New System.Drawing.Size(67, 25)
        Me.txtSearchIngredients.TabIndex = 0
        '
        'lblIngredientFound
        '
        Me.lblIngredientFound.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIngredientFound.Location = New System.Drawing.Point(396, 7)
        Me.lblIngredientFound.Name = "lblIngredientFound"
        Me.lblIngredientFound.Size = New System.Drawing.Size(79, 23)
        Me.lblIngredientFound.TabIndex = 1
        Me.lblIngredientFound.Text = "0"
        Me.lblIngredientFound.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPriceCaption
        '
        Me.lblPriceCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblPriceCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceCaption.ForeColor = System.Drawing.Color.White
        Me.lblPriceCaption.Image = CType(resources.GetObject("lblPriceCaption.Image"), System.Drawing.Image)
        Me.lblPriceCaption.Location = New System.Drawing.Point(396, 36)
        Me.lblPriceCaption.Name = "lblPriceCaption"
        Me.lblPriceCaption.Size = New System.Drawing.Size(79, 24)
        Me.lblPriceCaption.TabIndex = 4
        Me.lblPriceCaption.Text = "Price"
        Me.lblPriceCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUnitCaption
        '
        Me.lblUnitCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblUnitCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitCaption.ForeColor = System.Drawing.Color.White
        Me.lblUnitCaption.Image = CType(resources.GetObject("lblUnitCaption.Image"), System.Drawing.Image)
        Me.lblUnitCaption.Location = New System.Drawing.Point(306, 36)
        Me.lblUnitCaption.Name = "lblUnitCaption"
        Me.lblUnitCaption.Size = New System.Drawing.Size(89, 24)
        Me.lblUnitCaption.TabIndex = 3
        Me.lblUnitCaption.Text = "Unit"
        Me.lblUnitCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIngredientCaption
        '
        Me.lblIngredientCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblIngredientCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblIngredientCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIngredientCaption.ForeColor = System.Drawing.Color.White
        Me.lblIngredientCaption.Image = CType(resources.GetObject("lblIngredientCaption.Image"), System.Drawing.Image)
        Me.lblIngredientCaption.Location = New System.Drawing.Point(22, 36)
        Me.lblIngredientCaption.Name = "lblIngredientCaption"
        Me.lblIngredientCaption.Size = New System.Drawing.Size(229, 24)
        Me.lblIngredientCaption.TabIndex = 1
        Me.lblIngredientCaption.Text = "Ingredient"
        Me.lblIngredientCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttIngredient.SetToolTip(Me.lblIngredientCaption, "Add Ingredients")
        '
        'lblIngredientQuantityCation
        '
        Me.lblIngredientQuantityCation.BackColor = System.Drawing.Color.Maroon
        Me.lblIngredientQuantityCation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIngredientQuantityCation.ForeColor = System.Drawing.Color.White
        Me.lblIngredientQuantityCation.Image = CType(resources.GetObject("lblIngredientQuantityCation.Image"), System.Drawing.Image)
        Me.lblIngredientQuantityCation.Location = New System.Drawing.Point(252, 36)
        Me.lblIngredientQuantityCation.Name = "lblIngredientQuantityCation"
        Me.lblIngredientQuantityCation.Size = New System.Drawing.Size(53, 24)
        Me.lblIngredientQuantityCation.TabIndex = 2
        Me.lblIngredientQuantityCation.Text = "Qty"
        Me.lblIngredientQuantityCation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvIngredients
        '
        Me.dgvIngredients.AllowUserToAddRows = False
        Me.dgvIngredients.AllowUserToDeleteRows = False
        Me.dgvIngredients.AllowUserToResizeColumns = False
        Me.dgvIngredients.AllowUserToResizeRows = False
        Me.dgvIngredients.BackgroundColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgvIngredients.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvIngredients.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvIngredients.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvIngredients.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvIngredients.ColumnHeadersVisible = False
        Me.dgvIngredients.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIngredientSetupAutoID, Me.colReferenceItemMAutoID, Me.colReferenceSubItemID, Me.colIngredient, Me.colIngredientQuantity, Me.colUOM, Me.colUOMID, Me.colPrice})
        Me.dgvIngredients.ContextMenuStrip = Me.cmsIngredient
        Me.dgvIngredients.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvIngredients.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvIngredients.EnableHeadersVisualStyles = False
        Me.dgvIngredients.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dgvIngredients.Location = New System.Drawing.Point(22, 61)
        Me.dgvIngredients.MultiSelect = False
        Me.dgvIngredients.Name = "dgvIngredients"
        Me.dgvIngredients.ReadOnly = True
        Me.dgvIngredients.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvIngredients.RowHeadersVisible = False
        Me.dgvIngredients.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvIngredients.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvIngredients.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvIngredients.Size = New System.Drawing.Size(453, 358)
        Me.dgvIngredients.TabIndex = 0
        Me.dgvIngredients.TabStop = False
        '
        'colIngredientSetupAutoID
        '
        Me.colIngredientSetupAutoID.ContextMenuStrip = Me.cmsIngredient
        Me.colIngredientSetupAutoID.DataPropertyName = "IngredientSetupAutoID"
        Me.colIngredientSetupAutoID.HeaderText = "IngredientSetupAutoID"
        Me.colIngredientSetupAutoID.Name = "colIngredientSetupAutoID"
        Me.colIngredientSetupAutoID.ReadOnly = True
        Me.colIngredientSetupAutoID.Visible = False
        '
        'cmsIngredient
        '
        Me.cmsIngredient.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsRemove})
        Me.cmsIngredient.Name = "cmsIngredient"
        Me.cmsIngredient.Size = New System.Drawing.Size(162, 26)
        '
        'cmsRemove
        '
        Me.cmsRemove.Name = "cmsRemove"
        Me.cmsRemove.Size = New System.Drawing.Size(161, 22)
        Me.cmsRemove.Text = "Remove [Delete]"
        '
        'colReferenceItemMAutoID
        '
        Me.colReferenceItemMAutoID.DataPropertyName = "ReferenceItemMAutoID"
        Me.colReferenceItemMAutoID.HeaderText = "ReferenceItemMAutoID"
        Me.colReferenceItemMAutoID.Name = "colReferenceItemMAutoID"
        Me.colReferenceItemMAutoID.ReadOnly = True
        Me.colReferenceItemMAutoID.Visible = False
        '
        'colReferenceSubItemID
        '
        Me.colReferenceSubItemID.DataPropertyName = "ReferenceSubItemID"
        Me.colReferenceSubItemID.HeaderText = "ReferenceSubItemID"
        Me.colReferenceSubItemID.Name = "colReferenceSubItemID"
        Me.colReferenceSubItemID.ReadOnly = True
        Me.colReferenceSubItemID.Visible = False
        '
        'colIngredient
        '
        Me.colIngredient.DataPropertyName = "Ingredient"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colIngredient.DefaultCellStyle = DataGridViewCellStyle1
        Me.colIngredient.HeaderText = "Ingredient"
        Me.colIngredient.Name = "colIngredient"
        Me.colIngredient.ReadOnly = True
        Me.colIngredient.Width = 230
        '
        'colIngredientQuantity
        '
        Me.colIngredientQuantity.DataPropertyName = "IngredientQuantity"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colIngredientQuantity.DefaultCellStyle = DataGridViewCellStyle2
        Me.colIngredientQuantity.HeaderText = "Quantity"
        Me.colIngredientQuantity.Name = "colIngredientQuantity"
        Me.colIngredientQuantity.ReadOnly = True
        Me.colIngredientQuantity.Width = 54
        '
        'colUOM
        '
        Me.colUOM.DataPropertyName = "UOM"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colUOM.DefaultCellStyle = DataGridViewCellStyle3
        Me.colUOM.HeaderText = "UOM"
        Me.colUOM.Name = "colUOM"
        Me.colUOM.ReadOnly = True
        Me.colUOM.Width = 89
        '
        'colUOMID
        '
        Me.colUOMID.DataPropertyName = "UOMID"
        Me.colUOMID.HeaderText = "UOMID"
        Me.colUOMID.Name = "colUOMID"
        Me.colUOMID.ReadOnly = True
        Me.colUOMID.Visible = False
        '
        'colPrice
        '
        Me.colPrice.DataPropertyName = "UnitPrice"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPrice.DefaultCellStyle = DataGridViewCellStyle5
        Me.colPrice.HeaderText = "UnitPrice"
        Me.colPrice.Name = "colPrice"
        Me.colPrice.ReadOnly = True
        Me.colPrice.Width = 80
        '
        'txtIngredientQuantity
        '
        Me.txtIngredientQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIngredientQuantity.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIngredientQuantity.Location = New System.Drawing.Point(252, 421)
        Me.txtIngredientQuantity.MaxLength = 8
        Me.txtIngredientQuantity.Name = "txtIngredientQuantity"
        Me.txtIngredientQuantity.Size = New System.Drawing.Size(53, 26)
        Me.txtIngredientQuantity.TabIndex = 2
        Me.txtIngredientQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBomCost
        '
        Me.lblBomCost.BackColor = System.Drawing.Color.White
        Me.lblBomCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBomCost.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBomCost.Location = New System.Drawing.Point(215, 77)
        Me.lblBomCost.Name = "lblBomCost"
        Me.lblBomCost.Size = New System.Drawing.Size(125, 30)
        Me.lblBomCost.TabIndex = 0
        Me.lblBomCost.Text = "00"
        Me.lblBomCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShelfLife
        '
        Me.lblShelfLife.BackColor = System.Drawing.Color.Transparent
        Me.lblShelfLife.Font = New System.Drawing.Font("Arial Narrow", 11.25!)
        Me.lblShelfLife.Location = New System.Drawing.Point(60, 352)
        Me.lblShelfLife.Name = "lblShelfLife"
        Me.lblShelfLife.Size = New System.Drawing.Size(151, 25)
        Me.lblShelfLife.TabIndex = 11
        Me.lblShelfLife.Text = "&Shelf Life (Days)"
        Me.lblShelfLife.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtShelfLife
        '
        Me.txtShelfLife.BackColor = System.Drawing.Color.White
        Me.txtShelfLife.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtShelfLife.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShelfLife.Location = New System.Drawing.Point(215, 351)
        Me.txtShelfLife.MaxLength = 8
        Me.txtShelfLife.Name = "txtShelfLife"
        Me.txtShelfLife.Size = New System.Drawing.Size(125, 27)
        Me.txtShelfLife.TabIndex = 7
        Me.txtShelfLife.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkFavorite
        '
        Me.chkFavorite.BackColor = System.Drawing.Color.Transparent
        Me.chkFavorite.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFavorite.Location = New System.Drawing.Point(215, 383)
        Me.chkFavorite.Name = "chkFavorite"
        Me.chkFavorite.Size = New System.Drawing.Size(120, 21)
        Me.chkFavorite.TabIndex = 8
        Me.chkFavorite.Text = "&Add to &Favourite"
        Me.chkFavorite.UseVisualStyleBackColor = False
        '
        'lblFoodCost
        '
        Me.lblFoodCost.BackColor = System.Drawing.Color.Transparent
        Me.lblFoodCost.Font = New System.Drawing.Font("Arial Narrow", 11.25!)
        Me.lblFoodCost.Location = New System.Drawing.Point(60, 111)
        Me.lblFoodCost.Name = "lblFoodCost"
        Me.lblFoodCost.Size = New System.Drawing.Size(151, 25)
        Me.lblFoodCost.TabIndex = 2
        Me.lblFoodCost.Text = "&My Cost"
        Me.lblFoodCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFoodCost
        '
        Me.txtFoodCost.BackColor = System.Drawing.Color.White
        Me.txtFoodCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFoodCost.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFoodCost.Location = New System.Drawing.Point(215, 110)
        Me.txtFoodCost.MaxLength = 8
        Me.txtFoodCost.Name = "txtFoodCost"
        Me.txtFoodCost.Size = New System.Drawing.Size(125, 27)
        Me.txtFoodCost.TabIndex = 1
        Me.txtFoodCost.Text = "00"
        Me.txtFoodCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSearchItem
        '
        Me.lblSearchItem.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchItem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSearchItem.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearchItem.Location = New System.Drawing.Point(83, 22)
        Me.lblSearchItem.Name = "lblSearchItem"
        Me.lblSearchItem.Size = New System.Drawing.Size(427, 23)
        Me.lblSearchItem.TabIndex = 0
        Me.lblSearchItem.Text = "Select Item [F7]"
        Me.lblSearchItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttIngredient.SetToolTip(Me.lblSearchItem, "Select Item [F7]")
        '
        'lblItemsCount
        '
        Me.lblItemsCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemsCount.Location = New System.Drawing.Point(14, 514)
        Me.lblItemsCount.Name = "lblItemsCount"
        Me.lblItemsCount.Size = New System.Drawing.Size(452, 23)
        Me.lblItemsCount.TabIndex = 0
        Me.lblItemsCount.Text = "0 Menu Item(s) Found"
        Me.lblItemsCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.Color.Silver
        Me.pnlRight.Controls.Add(Me.lblCostDifference)
        Me.pnlRight.Controls.Add(Me.lblSaleValue)
        Me.pnlRight.Controls.Add(Me.lblSalePrice)
        Me.pnlRight.Controls.Add(Me.lblInventoryCost)
        Me.pnlRight.Controls.Add(Me.lblMEIDValue)
        Me.pnlRight.Controls.Add(Me.lblUpdateCost)
        Me.pnlRight.Controls.Add(Me.lblAverageSaleValue)
        Me.pnlRight.Controls.Add(Me.lblAverageSalePerMonth)
        Me.pnlRight.Controls.Add(Me.lblTotalSaleValue)
        Me.pnlRight.Controls.Add(Me.lblBomCost)
        Me.pnlRight.Controls.Add(Me.lblTotalSale)
        Me.pnlRight.Controls.Add(Me.lblMarginValue)
        Me.pnlRight.Controls.Add(Me.lblMargin)
        Me.pnlRight.Controls.Add(Me.lblShelfLife)
        Me.pnlRight.Controls.Add(Me.txtShelfLife)
        Me.pnlRight.Controls.Add(Me.lblItemsCount)
        Me.pnlRight.Controls.Add(Me.chkFavorite)
        Me.pnlRight.Controls.Add(Me.lblFoodCost)
        Me.pnlRight.Controls.Add(Me.txtFoodCost)
        Me.pnlRight.Location = New System.Drawing.Point(529, 142)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(477, 478)
        Me.pnlRight.TabIndex = 3
        '
        'lblCostDifference
        '
        Me.lblCostDifference.BackColor = System.Drawing.Color.Transparent
        Me.lblCostDifference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCostDifference.Location = New System.Drawing.Point(346, 110)
        Me.lblCostDifference.Name = "lblCostDifference"
        Me.lblCostDifference.Size = New System.Drawing.Size(106, 26)
        Me.lblCostDifference.TabIndex = 17
        Me.lblCostDifference.Text = "0.00"
        Me.lblCostDifference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSaleValue
        '
        Me.lblSaleValue.BackColor = System.Drawing.Color.White
        Me.lblSaleValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSaleValue.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSaleValue.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleValue.Location = New System.Drawing.Point(215, 140)
        Me.lblSaleValue.Name = "lblSaleValue"
        Me.lblSaleValue.Size = New System.Drawing.Size(125, 30)
        Me.lblSaleValue.TabIndex = 2
        Me.lblSaleValue.Text = "0.00"
        Me.lblSaleValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSalePrice
        '
        Me.lblSalePrice.BackColor = System.Drawing.Color.Transparent
        Me.lblSalePrice.Font = New System.Drawing.Font("Arial Narrow", 11.25!)
        Me.lblSalePrice.Location = New System.Drawing.Point(60, 143)
        Me.lblSalePrice.Name = "lblSalePrice"
        Me.lblSalePrice.Size = New System.Drawing.Size(151, 25)
        Me.lblSalePrice.TabIndex = 14
        Me.lblSalePrice.Text = "Sale Price"
        Me.lblSalePrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInventoryCost
        '
        Me.lblInventoryCost.BackColor = System.Drawing.Color.Transparent
        Me.lblInventoryCost.Font = New System.Drawing.Font("Arial Narrow", 11.25!)
        Me.lblInventoryCost.Location = New System.Drawing.Point(60, 80)
        Me.lblInventoryCost.Name = "lblInventoryCost"
        Me.lblInventoryCost.Size = New System.Drawing.Size(151, 25)
        Me.lblInventoryCost.TabIndex = 0
        Me.lblInventoryCost.Text = "Inventory Cost"
        Me.lblInventoryCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMEIDValue
        '
        Me.lblMEIDValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMEIDValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMEIDValue.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMEIDValue.Location = New System.Drawing.Point(215, 296)
        Me.lblMEIDValue.Name = "lblMEIDValue"
        Me.lblMEIDValue.Size = New System.Drawing.Size(125, 30)
        Me.lblMEIDValue.TabIndex = 6
        Me.lblMEIDValue.Text = "UN"
        Me.lblMEIDValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUpdateCost
        '
        Me.lblUpdateCost.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdateCost.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdateCost.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblUpdateCost.Image = My.Resources.Resources.Update
        Me.lblUpdateCost.Location = New System.Drawing.Point(409, 407)
        Me.lblUpdateCost.Name = "lblUpdateCost"
        Me.lblUpdateCost.Size = New System.Drawing.Size(70, 70)
        Me.lblUpdateCost.TabIndex = 13
        Me.lblUpdateCost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttIngredient.SetToolTip(Me.lblUpdateCost, "Update [Ctrl + S]")
        '
        'lblAverageSaleValue
        '
        Me.lblAverageSaleValue.BackColor = System.Drawing.Color.White
        Me.lblAverageSaleValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAverageSaleValue.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAverageSaleValue.Location = New System.Drawing.Point(215, 262)
        Me.lblAverageSaleValue.Name = "lblAverageSaleValue"
        Me.lblAverageSaleValue.Size = New System.Drawing.Size(125, 30)
        Me.lblAverageSaleValue.TabIndex = 5
        Me.lblAverageSaleValue.Text = "0.00"
        Me.lblAverageSaleValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAverageSalePerMonth
        '
        Me.lblAverageSalePerMonth.BackColor = System.Drawing.Color.Transparent
        Me.lblAverageSalePerMonth.Font = New System.Drawing.Font("Arial Narrow", 11.25!)
        Me.lblAverageSalePerMonth.Location = New System.Drawing.Point(60, 265)
        Me.lblAverageSalePerMonth.Name = "lblAverageSalePerMonth"
        Me.lblAverageSalePerMonth.Size = New System.Drawing.Size(151, 25)
        Me.lblAverageSalePerMonth.TabIndex = 8
        Me.lblAverageSalePerMonth.Text = "Average Sale Per Month"
        Me.lblAverageSalePerMonth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalSaleValue
        '
        Me.lblTotalSaleValue.BackColor = System.Drawing.Color.White
        Me.lblTotalSaleValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalSaleValue.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSaleValue.Location = New System.Drawing.Point(215, 228)
        Me.lblTotalSaleValue.Name = "lblTotalSaleValue"
        Me.lblTotalSaleValue.Size = New System.Drawing.Size(125, 30)
        Me.lblTotalSaleValue.TabIndex = 4
        Me.lblTotalSaleValue.Text = "0.00"
        Me.lblTotalSaleValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalSale
        '
        Me.lblTotalSale.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalSale.Font = New System.Drawing.Font("Arial Narrow", 11.25!)
        Me.lblTotalSale.Location = New System.Drawing.Point(60, 231)
        Me.lblTotalSale.Name = "lblTotalSale"
        Me.lblTotalSale.Size = New System.Drawing.Size(151, 25)
        Me.lblTotalSale.TabIndex = 6
        Me.lblTotalSale.Text = "Total Sale"
        Me.lblTotalSale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMarginValue
        '
        Me.lblMarginValue.BackColor = System.Drawing.Color.White
        Me.lblMarginValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMarginValue.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMarginValue.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarginValue.Location = New System.Drawing.Point(215, 173)
        Me.lblMarginValue.Name = "lblMarginValue"
        Me.lblMarginValue.Size = New System.Drawing.Size(125, 30)
        Me.lblMarginValue.TabIndex = 3
        Me.lblMarginValue.Text = "0%"
        Me.lblMarginValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMargin
        '
        Me.lblMargin.BackColor = System.Drawing.Color.Transparent
        Me.lblMargin.Font = New System.Drawing.Font("Arial Narrow", 11.25!)
        Me.lblMargin.Location = New System.Drawing.Point(60, 176)
        Me.lblMargin.Name = "lblMargin"
        Me.lblMargin.Size = New System.Drawing.Size(151, 25)
        Me.lblMargin.TabIndex = 4
        Me.lblMargin.Text = "% Margin"
        Me.lblMargin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(13, 21)
        Me.txtSearch.MaxLength = 20
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(67, 25)
        Me.txtSearch.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(744, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Costing and Bill of Material / Ingredients"
        '
        'ttIngredient
        '
        Me.ttIngredient.IsBalloon = True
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
        Me.ttIngredient.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'lblIngredientDetails
        '
        Me.lblIngredientDetails.BackColor = System.Drawing.Color.Transparent
        Me.lblIngredientDetails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblIngredientDetails.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblIngredientDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIngredientDetails.Image = My.Resources.Resources.Excel
        Me.lblIngredientDetails.Location = New System.Drawing.Point(878, 0)
        Me.lblIngredientDetails.Name = "lblIngredientDetails"
        Me.lblIngredientDetails.Size = New System.Drawing.Size(70, 70)
        Me.lblIngredientDetails.TabIndex = 115
        Me.lblIngredientDetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttIngredient.SetToolTip(Me.lblIngredientDetails, "Ingredient Details")
        '
        'lblCostReports
        '
        Me.lblCostReports.BackColor = System.Drawing.Color.Transparent
        Me.lblCostReports.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCostReports.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblCostReports.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCostReports.Image = My.Resources.Resources.Excel
        Me.lblCostReports.Location = New System.Drawing.Point(948, 0)
        Me.lblCostReports.Name = "lblCostReports"
        Me.lblCostReports.Size = New System.Drawing.Size(70, 70)
        Me.lblCostReports.TabIndex = 114
        Me.lblCostReports.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttIngredient.SetToolTip(Me.lblCostReports, "Cost Reports")
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblIngredientDetails)
        Me.pnlFooter.Controls.Add(Me.lblCostReports)
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 14
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(70, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(948, 70)
        Me.lblStatus.TabIndex = 1
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.txtSearch)
        Me.pnlTop.Controls.Add(Me.lblSearchItem)
        Me.pnlTop.Location = New System.Drawing.Point(23, 70)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(983, 66)
        Me.pnlTop.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.picLogo)
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1018, 60)
        Me.Panel1.TabIndex = 15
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
        'frmIngredient
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmIngredient"
        Me.Text = "Costing And Bill of Material / Ingredients"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeft.PerformLayout()
        CType(Me.dgvIngredients, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsIngredient.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents txtIngredientQuantity As System.Windows.Forms.TextBox
    Friend WithEvents dgvIngredients As System.Windows.Forms.DataGridView
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents lblItemsCount As System.Windows.Forms.Label
    Friend WithEvents lblUnitCaption As System.Windows.Forms.Label
    Friend WithEvents lblIngredientCaption As System.Windows.Forms.Label
    Friend WithEvents lblIngredientQuantityCation As System.Windows.Forms.Label
    Friend WithEvents lblPriceCaption As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents ttIngredient As System.Windows.Forms.ToolTip
    Friend WithEvents cmsIngredient As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSearchItem As System.Windows.Forms.Label
    Friend WithEvents txtFoodCost As System.Windows.Forms.TextBox
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents lblFoodCost As System.Windows.Forms.Label
    Friend WithEvents chkFavorite As System.Windows.Forms.CheckBox
    Friend WithEvents lblUpdateIngredient As System.Windows.Forms.Label
    Friend WithEvents lblIngredientFound As System.Windows.Forms.Label
    Friend WithEvents lblBomCost As System.Windows.Forms.Label
    Friend WithEvents txtShelfLife As System.Windows.Forms.TextBox
    Friend WithEvents lblShelfLife As System.Windows.Forms.Label
    Friend WithEvents lblIngredients As System.Windows.Forms.Label
    Friend WithEvents txtSearchIngredients As System.Windows.Forms.TextBox
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTotalSaleValue As System.Windows.Forms.Label
    Friend WithEvents lblTotalSale As System.Windows.Forms.Label
    Friend WithEvents lblMarginValue As System.Windows.Forms.Label
    Friend WithEvents lblMargin As System.Windows.Forms.Label
    Friend WithEvents lblAverageSalePerMonth As System.Windows.Forms.Label
    Friend WithEvents lblAverageSaleValue As System.Windows.Forms.Label
    Friend WithEvents lblUpdateCost As System.Windows.Forms.Label
    Friend WithEvents lblMEIDValue As System.Windows.Forms.Label
    Friend WithEvents lblInventoryCost As System.Windows.Forms.Label
    Friend WithEvents lblIngredientDetails As System.Windows.Forms.Label
    Friend WithEvents lblCostReports As System.Windows.Forms.Label
    Friend WithEvents lblSaleValue As System.Windows.Forms.Label
    Friend WithEvents lblSalePrice As System.Windows.Forms.Label
    Friend WithEvents lblOriginalPrice As System.Windows.Forms.Label
    Friend WithEvents lblCostDifference As System.Windows.Forms.Label
    Friend WithEvents colIngredientSetupAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReferenceItemMAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReferenceSubItemID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIngredient As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIngredientQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUOM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUOMID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
End Class
