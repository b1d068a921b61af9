Partial Class frmPurchase
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchase))
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblStatus = New System.Windows.Forms.Label
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.lblFind = New System.Windows.Forms.Label
        Me.lblSTN = New System.Windows.Forms.Label
        Me.lblBarcode = New System.Windows.Forms.Label
        Me.lblCopy = New System.Windows.Forms.Label
        Me.lblNoteTag = New System.Windows.Forms.Label
        Me.lblGoLast = New System.Windows.Forms.Label
        Me.lblExportToExcel = New System.Windows.Forms.Label
        Me.lblAddNew = New System.Windows.Forms.Label
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.lblExit = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pnlTopLeft = New System.Windows.Forms.Panel
        Me.txtSearchSupplier = New System.Windows.Forms.TextBox
        Me.lblSuppierName = New System.Windows.Forms.Label
        Me.txtDueDays = New System.Windows.Forms.TextBox
        Me.lblDueDays = New System.Windows.Forms.Label
        Me.lblReferenceDate = New System.Windows.Forms.Label
        Me.txtReferenceNumber = New System.Windows.Forms.TextBox
        Me.lblReferenceType = New System.Windows.Forms.Label
        Me.cmsRemove = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.lblApplicableUnitPrice = New System.Windows.Forms.Label
        Me.pnlContent = New System.Windows.Forms.Panel
        Me.pnlContentDetails = New System.Windows.Forms.Panel
        Me.lblTotalDiscountAmount = New System.Windows.Forms.Label
        Me.lblShippingAmount = New System.Windows.Forms.Label
        Me.txtServiceCharge = New System.Windows.Forms.TextBox
        Me.txtShippingAmount = New System.Windows.Forms.TextBox
        Me.lblServiceCharge = New System.Windows.Forms.Label
        Me.txtTotalDiscountAmount = New System.Windows.Forms.TextBox
        Me.txtAdjustmentAmount = New System.Windows.Forms.TextBox
        Me.lblAdjustmentAmount = New System.Windows.Forms.Label
        Me.lblShowTotalNetAmount = New System.Windows.Forms.Label
        Me.ttPurchase = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblItemName = New System.Windows.Forms.Label
        Me.lblLastUnitPrice = New System.Windows.Forms.Label
        Me.lblItemUnit = New System.Windows.Forms.Label
        Me.lblVATAmount = New System.Windows.Forms.Label
        Me.lblServiceTaxAmount = New System.Windows.Forms.Label
        Me.lblClosingBalance = New System.Windows.Forms.Label
        Me.lblApplicableUOMID = New System.Windows.Forms.Label
        Me.lblMoreItems = New System.Windows.Forms.Label
        Me.cmdSaveDetails = New System.Windows.Forms.Button
        Me.pnlTopRight = New System.Windows.Forms.Panel
        Me.dgvPurchaseDetails = New System.Windows.Forms.DataGridView
        Me.colPurchaseDAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPurchaseMAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemMAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemDAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSubItemID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSerialNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPurchaseQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colApplicableQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPurchasePrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colVATAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colServiceTaxAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colServiceChargeAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDiscountAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colNetAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lbldgvItemName = New System.Windows.Forms.Label
        Me.lbldgvQuantity = New System.Windows.Forms.Label
        Me.lbldgvUnitPrice = New System.Windows.Forms.Label
        Me.lbldgvTaxAmount = New System.Windows.Forms.Label
        Me.lbldgvDiscount = New System.Windows.Forms.Label
        Me.txtApplicableQuantity = New System.Windows.Forms.TextBox
        Me.txtPurchasePrice = New System.Windows.Forms.TextBox
        Me.txtVAT = New System.Windows.Forms.TextBox
        Me.lbldgvServiceTaxAmount = New System.Windows.Forms.Label
        Me.txtServiceTaxAmount = New System.Windows.Forms.TextBox
        Me.lbldgvServiceChargeAmount = New System.Windows.Forms.Label
        Me.txtServiceChargeAmount = New System.Windows.Forms.TextBox
        Me.txtDiscountAmount = New System.Windows.Forms.TextBox
        Me.txtSearchItem = New System.Windows.Forms.TextBox
        Me.lbldgvNetAmount = New System.Windows.Forms.Label
        Me.lbldgvApplicableQuantity = New System.Windows.Forms.Label
        Me.txtPurchaseQuantity = New System.Windows.Forms.TextBox
        Me.pnlItemDetails = New System.Windows.Forms.Panel
        Me.pnlInput = New System.Windows.Forms.Panel
        Me.lblAdjust = New System.Windows.Forms.Label
        Me.pnlDisplay = New System.Windows.Forms.Panel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlFooter.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlTopLeft.SuspendLayout()
        Me.cmsRemove.SuspendLayout()
        Me.pnlContent.SuspendLayout()
        Me.pnlContentDetails.SuspendLayout()
        Me.pnlTopRight.SuspendLayout()
        CType(Me.dgvPurchaseDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlItemDetails.SuspendLayout()
        Me.pnlInput.SuspendLayout()
        Me.pnlDisplay.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Controls.Add(Me.pnlSearch)
        Me.pnlFooter.Controls.Add(Me.lblSTN)
        Me.pnlFooter.Controls.Add(Me.lblBarcode)
        Me.pnlFooter.Controls.Add(Me.lblCopy)
        Me.pnlFooter.Controls.Add(Me.lblNoteTag)
        Me.pnlFooter.Controls.Add(Me.lblGoLast)
        Me.pnlFooter.Controls.Add(Me.lblExportToExcel)
        Me.pnlFooter.Controls.Add(Me.lblAddNew)
        Me.pnlFooter.Controls.Add(Me.lblUpdate)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 5
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(420, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(248, 70)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.txtSearch)
        Me.pnlSearch.Controls.Add(Me.lblFind)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlSearch.Location = New System.Drawing.Point(668, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(140, 70)
        Me.pnlSearch.TabIndex = 12
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(0, 21)
        Me.txtSearch.MaxLength = 100
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(70, 25)
        Me.txtSearch.TabIndex = 5
        Me.txtSearch.TabStop = False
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
        Me.lblFind.TabIndex = 6
        Me.lblFind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchase.SetToolTip(Me.lblFind, "Find [Ctrl + F]")
        '
        'lblSTN
        '
        Me.lblSTN.BackColor = System.Drawing.Color.Transparent
        Me.lblSTN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSTN.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSTN.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblSTN.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTN.Image = My.Resources.Resources.STN1
        Me.lblSTN.Location = New System.Drawing.Point(350, 0)
        Me.lblSTN.Name = "lblSTN"
        Me.lblSTN.Size = New System.Drawing.Size(70, 70)
        Me.lblSTN.TabIndex = 11
        Me.lblSTN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchase.SetToolTip(Me.lblSTN, "Quick STN [Ctrl + K]")
        '
        'lblBarcode
        '
        Me.lblBarcode.BackColor = System.Drawing.Color.Transparent
        Me.lblBarcode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBarcode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblBarcode.Image = My.Resources.Resources.barcode
        Me.lblBarcode.Location = New System.Drawing.Point(280, 0)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(70, 70)
        Me.lblBarcode.TabIndex = 10
        Me.lblBarcode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchase.SetToolTip(Me.lblBarcode, "Print Barcode Labels [Ctrl + B]")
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
        Me.ttPurchase.SetToolTip(Me.lblCopy, "Make a Copy [Ctrl + D]")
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
        Me.lblNoteTag.TabIndex = 3
        Me.lblNoteTag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchase.SetToolTip(Me.lblNoteTag, "Add Note [Ctrl + T]")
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
        Me.lblGoLast.TabIndex = 8
        Me.lblGoLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchase.SetToolTip(Me.lblGoLast, "Show Last [Ctrl + End]")
        '
        'lblExportToExcel
        '
        Me.lblExportToExcel.BackColor = System.Drawing.Color.Transparent
        Me.lblExportToExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExportToExcel.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblExportToExcel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblExportToExcel.Image = My.Resources.Resources.CSVExport
        Me.lblExportToExcel.Location = New System.Drawing.Point(948, 0)
        Me.lblExportToExcel.Name = "lblExportToExcel"
        Me.lblExportToExcel.Size = New System.Drawing.Size(70, 70)
        Me.lblExportToExcel.TabIndex = 9
        Me.lblExportToExcel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchase.SetToolTip(Me.lblExportToExcel, "Show Reports [Ctrl + R]")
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
        Me.ttPurchase.SetToolTip(Me.lblAddNew, "Add New [Ctrl + N]")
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
        Me.ttPurchase.SetToolTip(Me.lblUpdate, "Update [Ctrl +S]")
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
        Me.ttPurchase.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(590, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Purchase : New []"
        Me.ttPurchase.SetToolTip(Me.lblTitle, "Modify Date [Ctrl + 3]")
        '
        'pnlTopLeft
        '
        Me.pnlTopLeft.Controls.Add(Me.txtSearchSupplier)
        Me.pnlTopLeft.Controls.Add(Me.lblSuppierName)
        Me.pnlTopLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTopLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlTopLeft.Name = "pnlTopLeft"
        Me.pnlTopLeft.Size = New System.Drawing.Size(457, 58)
        Me.pnlTopLeft.TabIndex = 0
        '
        'txtSearchSupplier
        '
        Me.txtSearchSupplier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchSupplier.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchSupplier.Location = New System.Drawing.Point(26, 15)
        Me.txtSearchSupplier.MaxLength = 50
        Me.txtSearchSupplier.Name = "txtSearchSupplier"
        Me.txtSearchSupplier.Size = New System.Drawing.Size(67, 25)
        Me.txtSearchSupplier.TabIndex = 0
        '
        'lblSuppierName
        '
        Me.lblSuppierName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSuppierName.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSuppierName.Location = New System.Drawing.Point(95, 16)
        Me.lblSuppierName.Name = "lblSuppierName"
        Me.lblSuppierName.Size = New System.Drawing.Size(338, 23)
        Me.lblSuppierName.TabIndex = 1
        Me.lblSuppierName.Text = "Select Supplier Name [F5]"
        Me.lblSuppierName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttPurchase.SetToolTip(Me.lblSuppierName, "Select Supplier Name [F5]")
        '
        'txtDueDays
        '
        Me.txtDueDays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDueDays.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDueDays.Location = New System.Drawing.Point(473, 14)
        Me.txtDueDays.MaxLength = 8
        Me.txtDueDays.Name = "txtDueDays"
        Me.txtDueDays.Size = New System.Drawing.Size(47, 25)
        Me.txtDueDays.TabIndex = 1
        Me.txtDueDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDueDays
        '
        Me.lblDueDays.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDueDays.Location = New System.Drawing.Point(399, 15)
        Me.lblDueDays.Name = "lblDueDays"
        Me.lblDueDays.Size = New System.Drawing.Size(72, 23)
        Me.lblDueDays.TabIndex = 3
        Me.lblDueDays.Text = "&Due Days"
        Me.lblDueDays.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReferenceDate
        '
        Me.lblReferenceDate.BackColor = System.Drawing.Color.Transparent
        Me.lblReferenceDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblReferenceDate.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferenceDate.Location = New System.Drawing.Point(220, 15)
        Me.lblReferenceDate.Name = "lblReferenceDate"
        Me.lblReferenceDate.Size = New System.Drawing.Size(104, 23)
        Me.lblReferenceDate.TabIndex = 2
        Me.lblReferenceDate.Text = "Reference Date"
        Me.lblReferenceDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttPurchase.SetToolTip(Me.lblReferenceDate, "Modify Date [Ctrl + 4]")
        '
        'txtReferenceNumber
        '
        Me.txtReferenceNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReferenceNumber.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferenceNumber.Location = New System.Drawing.Point(145, 14)
        Me.txtReferenceNumber.MaxLength = 100
        Me.txtReferenceNumber.Name = "txtReferenceNumber"
        Me.txtReferenceNumber.Size = New System.Drawing.Size(71, 25)
        Me.txtReferenceNumber.TabIndex = 0
        '
        'lblReferenceType
        '
        Me.lblReferenceType.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblReferenceType.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferenceType.Location = New System.Drawing.Point(5, 16)
        Me.lblReferenceType.Name = "lblReferenceType"
        Me.lblReferenceType.Size = New System.Drawing.Size(137, 23)
        Me.lblReferenceType.TabIndex = 0
        Me.lblReferenceType.Text = "Challan"
        Me.lblReferenceType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttPurchase.SetToolTip(Me.lblReferenceType, "Change Purchase Entry Type [F6]")
        '
        'cmsRemove
        '
        Me.cmsRemove.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsRemove})
        Me.cmsRemove.Name = "cmsRemove"
        Me.cmsRemove.Size = New System.Drawing.Size(118, 26)
        '
        'tsRemove
        '
        Me.tsRemove.Name = "tsRemove"
        Me.tsRemove.Size = New System.Drawing.Size(117, 22)
        Me.tsRemove.Text = "Remove"
        '
        'lblApplicableUnitPrice
        '
        Me.lblApplicableUnitPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblApplicableUnitPrice.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblApplicableUnitPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApplicableUnitPrice.Location = New System.Drawing.Point(476, 15)
        Me.lblApplicableUnitPrice.Name = "lblApplicableUnitPrice"
        Me.lblApplicableUnitPrice.Size = New System.Drawing.Size(80, 23)
        Me.lblApplicableUnitPrice.TabIndex = 28
        Me.lblApplicableUnitPrice.Text = "0.00"
        Me.lblApplicableUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttPurchase.SetToolTip(Me.lblApplicableUnitPrice, "Applicable Unit Price" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.lblApplicableUnitPrice.Visible = False
        '
        'pnlContent
        '
        Me.pnlContent.Controls.Add(Me.pnlContentDetails)
        Me.pnlContent.Controls.Add(Me.lblShowTotalNetAmount)
        Me.pnlContent.Location = New System.Drawing.Point(23, 529)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(986, 86)
        Me.pnlContent.TabIndex = 3
        '
        'pnlContentDetails
        '
        Me.pnlContentDetails.Controls.Add(Me.lblApplicableUnitPrice)
        Me.pnlContentDetails.Controls.Add(Me.lblTotalDiscountAmount)
        Me.pnlContentDetails.Controls.Add(Me.lblShippingAmount)
        Me.pnlContentDetails.Controls.Add(Me.txtServiceCharge)
        Me.pnlContentDetails.Controls.Add(Me.txtShippingAmount)
        Me.pnlContentDetails.Controls.Add(Me.lblServiceCharge)
        Me.pnlContentDetails.Controls.Add(Me.txtTotalDiscountAmount)
        Me.pnlContentDetails.Controls.Add(Me.txtAdjustmentAmount)
        Me.pnlContentDetails.Controls.Add(Me.lblAdjustmentAmount)
        Me.pnlContentDetails.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlContentDetails.Location = New System.Drawing.Point(0, 0)
        Me.pnlContentDetails.Name = "pnlContentDetails"
        Me.pnlContentDetails.Size = New System.Drawing.Size(732, 86)
        Me.pnlContentDetails.TabIndex = 29
        '
        'lblTotalDiscountAmount
        '
        Me.lblTotalDiscountAmount.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDiscountAmount.Location = New System.Drawing.Point(238, 16)
        Me.lblTotalDiscountAmount.Name = "lblTotalDiscountAmount"
        Me.lblTotalDiscountAmount.Size = New System.Drawing.Size(89, 23)
        Me.lblTotalDiscountAmount.TabIndex = 2
        Me.lblTotalDiscountAmount.Text = "&Discount"
        Me.lblTotalDiscountAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShippingAmount
        '
        Me.lblShippingAmount.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShippingAmount.Location = New System.Drawing.Point(26, 48)
        Me.lblShippingAmount.Name = "lblShippingAmount"
        Me.lblShippingAmount.Size = New System.Drawing.Size(73, 23)
        Me.lblShippingAmount.TabIndex = 4
        Me.lblShippingAmount.Text = "&Shipping"
        Me.lblShippingAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtServiceCharge
        '
        Me.txtServiceCharge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServiceCharge.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServiceCharge.Location = New System.Drawing.Point(103, 16)
        Me.txtServiceCharge.MaxLength = 9
        Me.txtServiceCharge.Name = "txtServiceCharge"
        Me.txtServiceCharge.Size = New System.Drawing.Size(93, 25)
        Me.txtServiceCharge.TabIndex = 0
        Me.txtServiceCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtShippingAmount
        '
        Me.txtShippingAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtShippingAmount.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShippingAmount.Location = New System.Drawing.Point(103, 47)
        Me.txtShippingAmount.MaxLength = 9
        Me.txtShippingAmount.Name = "txtShippingAmount"
        Me.txtShippingAmount.Size = New System.Drawing.Size(93, 25)
        Me.txtShippingAmount.TabIndex = 2
        Me.txtShippingAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblServiceCharge
        '
        Me.lblServiceCharge.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServiceCharge.Location = New System.Drawing.Point(26, 17)
        Me.lblServiceCharge.Name = "lblServiceCharge"
        Me.lblServiceCharge.Size = New System.Drawing.Size(72, 23)
        Me.lblServiceCharge.TabIndex = 0
        Me.lblServiceCharge.Text = "S.&C."
        Me.lblServiceCharge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotalDiscountAmount
        '
        Me.txtTotalDiscountAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalDiscountAmount.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalDiscountAmount.Location = New System.Drawing.Point(333, 15)
        Me.txtTotalDiscountAmount.MaxLength = 9
        Me.txtTotalDiscountAmount.Name = "txtTotalDiscountAmount"
        Me.txtTotalDiscountAmount.Size = New System.Drawing.Size(93, 25)
        Me.txtTotalDiscountAmount.TabIndex = 1
        Me.txtTotalDiscountAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAdjustmentAmount
        '
        Me.txtAdjustmentAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAdjustmentAmount.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdjustmentAmount.Location = New System.Drawing.Point(333, 46)
        Me.txtAdjustmentAmount.MaxLength = 9
        Me.txtAdjustmentAmount.Name = "txtAdjustmentAmount"
        Me.txtAdjustmentAmount.Size = New System.Drawing.Size(93, 25)
        Me.txtAdjustmentAmount.TabIndex = 3
        Me.txtAdjustmentAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAdjustmentAmount
        '
        Me.lblAdjustmentAmount.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjustmentAmount.Location = New System.Drawing.Point(240, 47)
        Me.lblAdjustmentAmount.Name = "lblAdjustmentAmount"
        Me.lblAdjustmentAmount.Size = New System.Drawing.Size(89, 23)
        Me.lblAdjustmentAmount.TabIndex = 6
        Me.lblAdjustmentAmount.Text = "&Adjustment"
        Me.lblAdjustmentAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShowTotalNetAmount
        '
        Me.lblShowTotalNetAmount.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblShowTotalNetAmount.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowTotalNetAmount.Location = New System.Drawing.Point(732, 0)
        Me.lblShowTotalNetAmount.Name = "lblShowTotalNetAmount"
        Me.lblShowTotalNetAmount.Size = New System.Drawing.Size(254, 86)
        Me.lblShowTotalNetAmount.TabIndex = 8
        Me.lblShowTotalNetAmount.Text = "0.00"
        Me.lblShowTotalNetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ttPurchase
        '
        Me.ttPurchase.IsBalloon = True
        '
        'lblItemName
        '
        Me.lblItemName.BackColor = System.Drawing.Color.White
        Me.lblItemName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemName.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.Location = New System.Drawing.Point(54, 3)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(218, 25)
        Me.lblItemName.TabIndex = 1
        Me.lblItemName.Text = "Select Item Name [F7]"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttPurchase.SetToolTip(Me.lblItemName, "Select Item Name [F7]")
        '
        'lblLastUnitPrice
        '
        Me.lblLastUnitPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblLastUnitPrice.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastUnitPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUnitPrice.Location = New System.Drawing.Point(432, 4)
        Me.lblLastUnitPrice.Name = "lblLastUnitPrice"
        Me.lblLastUnitPrice.Size = New System.Drawing.Size(83, 23)
        Me.lblLastUnitPrice.TabIndex = 22
        Me.lblLastUnitPrice.Text = "0.00"
        Me.lblLastUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttPurchase.SetToolTip(Me.lblLastUnitPrice, "Last Purchase Price")
        '
        'lblItemUnit
        '
        Me.lblItemUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblItemUnit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemUnit.Location = New System.Drawing.Point(273, 4)
        Me.lblItemUnit.Name = "lblItemUnit"
        Me.lblItemUnit.Size = New System.Drawing.Size(80, 23)
        Me.lblItemUnit.TabIndex = 21
        Me.lblItemUnit.Text = "Item Unit"
        Me.lblItemUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchase.SetToolTip(Me.lblItemUnit, "Select Item Unit [Ctrl + U]")
        '
        'lblVATAmount
        '
        Me.lblVATAmount.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblVATAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVATAmount.Location = New System.Drawing.Point(516, 4)
        Me.lblVATAmount.Name = "lblVATAmount"
        Me.lblVATAmount.Size = New System.Drawing.Size(80, 23)
        Me.lblVATAmount.TabIndex = 23
        Me.lblVATAmount.Text = "0.00"
        Me.lblVATAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttPurchase.SetToolTip(Me.lblVATAmount, "Add Tax Details [F8]")
        '
        'lblServiceTaxAmount
        '
        Me.lblServiceTaxAmount.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblServiceTaxAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServiceTaxAmount.Location = New System.Drawing.Point(597, 4)
        Me.lblServiceTaxAmount.Name = "lblServiceTaxAmount"
        Me.lblServiceTaxAmount.Size = New System.Drawing.Size(81, 23)
        Me.lblServiceTaxAmount.TabIndex = 24
        Me.lblServiceTaxAmount.Text = "0.00"
        Me.lblServiceTaxAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttPurchase.SetToolTip(Me.lblServiceTaxAmount, "Add Tax Details [F8]")
        '
        'lblClosingBalance
        '
        Me.lblClosingBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblClosingBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClosingBalance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClosingBalance.Location = New System.Drawing.Point(173, 4)
        Me.lblClosingBalance.Name = "lblClosingBalance"
        Me.lblClosingBalance.Size = New System.Drawing.Size(94, 23)
        Me.lblClosingBalance.TabIndex = 26
        Me.lblClosingBalance.Text = "0.00"
        Me.lblClosingBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttPurchase.SetToolTip(Me.lblClosingBalance, "Closing Balance")
        '
        'lblApplicableUOMID
        '
        Me.lblApplicableUOMID.BackColor = System.Drawing.Color.Transparent
        Me.lblApplicableUOMID.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblApplicableUOMID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApplicableUOMID.Location = New System.Drawing.Point(351, 4)
        Me.lblApplicableUOMID.Name = "lblApplicableUOMID"
        Me.lblApplicableUOMID.Size = New System.Drawing.Size(83, 23)
        Me.lblApplicableUOMID.TabIndex = 27
        Me.lblApplicableUOMID.Text = "App. UOM"
        Me.lblApplicableUOMID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchase.SetToolTip(Me.lblApplicableUOMID, "Select Applicable UOM [Ctrl + O]")
        '
        'lblMoreItems
        '
        Me.lblMoreItems.BackColor = System.Drawing.Color.Transparent
        Me.lblMoreItems.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMoreItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoreItems.Location = New System.Drawing.Point(51, 4)
        Me.lblMoreItems.Name = "lblMoreItems"
        Me.lblMoreItems.Size = New System.Drawing.Size(116, 23)
        Me.lblMoreItems.TabIndex = 20
        Me.lblMoreItems.Text = "Show Details »"
        Me.lblMoreItems.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttPurchase.SetToolTip(Me.lblMoreItems, "Show Item Details [Ctrl + F7]")
        '
        'cmdSaveDetails
        '
        Me.cmdSaveDetails.BackColor = System.Drawing.Color.White
        Me.cmdSaveDetails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSaveDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSaveDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveDetails.Image = My.Resources.Resources.WZSAVE11
        Me.cmdSaveDetails.Location = New System.Drawing.Point(937, 3)
        Me.cmdSaveDetails.Name = "cmdSaveDetails"
        Me.cmdSaveDetails.Size = New System.Drawing.Size(23, 25)
        Me.cmdSaveDetails.TabIndex = 9
        Me.ttPurchase.SetToolTip(Me.cmdSaveDetails, "Add To Purchase Note")
        Me.cmdSaveDetails.UseVisualStyleBackColor = False
        '
        'pnlTopRight
        '
        Me.pnlTopRight.Controls.Add(Me.txtDueDays)
        Me.pnlTopRight.Controls.Add(Me.txtReferenceNumber)
        Me.pnlTopRight.Controls.Add(Me.lblReferenceType)
        Me.pnlTopRight.Controls.Add(Me.lblDueDays)
        Me.pnlTopRight.Controls.Add(Me.lblReferenceDate)
        Me.pnlTopRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTopRight.Location = New System.Drawing.Point(461, 0)
        Me.pnlTopRight.Name = "pnlTopRight"
        Me.pnlTopRight.Size = New System.Drawing.Size(525, 58)
        Me.pnlTopRight.TabIndex = 1
        '
        'dgvPurchaseDetails
        '
        Me.dgvPurchaseDetails.AllowUserToAddRows = False
        Me.dgvPurchaseDetails.AllowUserToDeleteRows = False
        Me.dgvPurchaseDetails.AllowUserToResizeColumns = False
        Me.dgvPurchaseDetails.AllowUserToResizeRows = False
        Me.dgvPurchaseDetails.BackgroundColor = System.Drawing.Color.Silver
        Me.dgvPurchaseDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPurchaseDetails.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPurchaseDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPurchaseDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPurchaseDetails.ColumnHeadersVisible = False
        Me.dgvPurchaseDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPurchaseDAutoID, Me.colPurchaseMAutoID, Me.colItemMAutoID, Me.colItemDAutoID, Me.colSubItemID, Me.colSerialNumber, Me.colItemName, Me.colPurchaseQuantity, Me.colApplicableQuantity, Me.colPurchasePrice, Me.colVATAmount, Me.colServiceTaxAmount, Me.colServiceChargeAmount, Me.colDiscountAmount, Me.colNetAmount})
        Me.dgvPurchaseDetails.ContextMenuStrip = Me.cmsRemove
        Me.dgvPurchaseDetails.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPurchaseDetails.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPurchaseDetails.GridColor = System.Drawing.Color.White
        Me.dgvPurchaseDetails.Location = New System.Drawing.Point(26, 33)
        Me.dgvPurchaseDetails.MultiSelect = False
        Me.dgvPurchaseDetails.Name = "dgvPurchaseDetails"
        Me.dgvPurchaseDetails.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPurchaseDetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPurchaseDetails.RowHeadersVisible = False
        Me.dgvPurchaseDetails.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvPurchaseDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPurchaseDetails.Size = New System.Drawing.Size(934, 291)
        Me.dgvPurchaseDetails.TabIndex = 9
        Me.dgvPurchaseDetails.TabStop = False
        '
        'colPurchaseDAutoID
        '
        Me.colPurchaseDAutoID.DataPropertyName = "PurchaseDAutoID"
        Me.colPurchaseDAutoID.HeaderText = "PurchaseDAutoID"
        Me.colPurchaseDAutoID.Name = "colPurchaseDAutoID"
        Me.colPurchaseDAutoID.ReadOnly = True
        Me.colPurchaseDAutoID.Visible = False
        '
        'colPurchaseMAutoID
        '
        Me.colPurchaseMAutoID.DataPropertyName = "PurchaseMAutoID"
        Me.colPurchaseMAutoID.HeaderText = "PurchaseMAutoID"
        Me.colPurchaseMAutoID.Name = "colPurchaseMAutoID"
        Me.colPurchaseMAutoID.ReadOnly = True
        Me.colPurchaseMAutoID.Visible = False
        '
        'colItemMAutoID
        '
        Me.colItemMAutoID.DataPropertyName = "ItemMAutoID"
        Me.colItemMAutoID.HeaderText = "ItemMAutoID"
        Me.colItemMAutoID.Name = "colItemMAutoID"
        Me.colItemMAutoID.ReadOnly = True
        Me.colItemMAutoID.Visible = False
        '
        'colItemDAutoID
        '
        Me.colItemDAutoID.DataPropertyName = "ItemDAutoID"
        Me.colItemDAutoID.HeaderText = "ItemDAutoID"
        Me.colItemDAutoID.Name = "colItemDAutoID"
        Me.colItemDAutoID.ReadOnly = True
        Me.colItemDAutoID.Visible = False
        '
        'colSubItemID
        '
        Me.colSubItemID.DataPropertyName = "SubItemID"
        Me.colSubItemID.HeaderText = "SubItemID"
        Me.colSubItemID.Name = "colSubItemID"
        Me.colSubItemID.ReadOnly = True
        Me.colSubItemID.Visible = False
        '
        'colSerialNumber
        '
        Me.colSerialNumber.DataPropertyName = "SerialNumber"
        Me.colSerialNumber.HeaderText = "SerialNumber"
        Me.colSerialNumber.Name = "colSerialNumber"
        Me.colSerialNumber.ReadOnly = True
        Me.colSerialNumber.Visible = False
        '
        'colItemName
        '
        Me.colItemName.DataPropertyName = "ItemName"
        Me.colItemName.HeaderText = "ItemName"
        Me.colItemName.Name = "colItemName"
        Me.colItemName.ReadOnly = True
        Me.colItemName.Width = 269
        '
        'colPurchaseQuantity
        '
        Me.colPurchaseQuantity.DataPropertyName = "PurchaseQuantity"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPurchaseQuantity.DefaultCellStyle = DataGridViewCellStyle4
        Me.colPurchaseQuantity.HeaderText = "PurchaseQuantity"
        Me.colPurchaseQuantity.Name = "colPurchaseQuantity"
        Me.colPurchaseQuantity.ReadOnly = True
        Me.colPurchaseQuantity.Width = 81
        '
        'colApplicableQuantity
        '
        Me.colApplicableQuantity.DataPropertyName = "ApplicableQuantity"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colApplicableQuantity.DefaultCellStyle = DataGridViewCellStyle5
        Me.colApplicableQuantity.HeaderText = "ApplicableQuantity"
        Me.colApplicableQuantity.Name = "colApplicableQuantity"
        Me.colApplicableQuantity.ReadOnly = True
        Me.colApplicableQuantity.Width = 81
        '
        'colPurchasePrice
        '
        Me.colPurchasePrice.DataPropertyName = "PurchasePrice"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPurchasePrice.DefaultCellStyle = DataGridViewCellStyle6
        Me.colPurchasePrice.HeaderText = "PurchasePrice"
        Me.colPurchasePrice.Name = "colPurchasePrice"
        Me.colPurchasePrice.ReadOnly = True
        Me.colPurchasePrice.Width = 81
        '
        'colVATAmount
        '
        Me.colVATAmount.DataPropertyName = "VATAmount"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colVATAmount.DefaultCellStyle = DataGridViewCellStyle7
        Me.colVATAmount.HeaderText = "VATAmount"
        Me.colVATAmount.Name = "colVATAmount"
        Me.colVATAmount.ReadOnly = True
        Me.colVATAmount.Width = 81
        '
        'colServiceTaxAmount
        '
        Me.colServiceTaxAmount.DataPropertyName = "ServiceTaxAmount"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colServiceTaxAmount.DefaultCellStyle = DataGridViewCellStyle8
        Me.colServiceTaxAmount.HeaderText = "ServiceTaxAmount"
        Me.colServiceTaxAmount.Name = "colServiceTaxAmount"
        Me.colServiceTaxAmount.ReadOnly = True
        Me.colServiceTaxAmount.Width = 81
        '
        'colServiceChargeAmount
        '
        Me.colServiceChargeAmount.DataPropertyName = "ServiceChargeAmount"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colServiceChargeAmount.DefaultCellStyle = DataGridViewCellStyle9
        Me.colServiceChargeAmount.HeaderText = "ServiceChargeAmount"
        Me.colServiceChargeAmount.Name = "colServiceChargeAmount"
        Me.colServiceChargeAmount.ReadOnly = True
        Me.colServiceChargeAmount.Width = 81
        '
        'colDiscountAmount
        '
        Me.colDiscountAmount.DataPropertyName = "DiscountAmount"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colDiscountAmount.DefaultCellStyle = DataGridViewCellStyle10
        Me.colDiscountAmount.HeaderText = "DiscountAmount"
        Me.colDiscountAmount.Name = "colDiscountAmount"
        Me.colDiscountAmount.ReadOnly = True
        Me.colDiscountAmount.Width = 81
        '
        'colNetAmount
        '
        Me.colNetAmount.DataPropertyName = "NetAmount"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colNetAmount.DefaultCellStyle = DataGridViewCellStyle11
        Me.colNetAmount.HeaderText = "NetAmount"
        Me.colNetAmount.Name = "colNetAmount"
        Me.colNetAmount.ReadOnly = True
        Me.colNetAmount.Width = 98
        '
        'lbldgvItemName
        '
        Me.lbldgvItemName.BackColor = System.Drawing.Color.Silver
        Me.lbldgvItemName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldgvItemName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvItemName.ForeColor = System.Drawing.Color.White
        Me.lbldgvItemName.Location = New System.Drawing.Point(26, 8)
        Me.lbldgvItemName.Name = "lbldgvItemName"
        Me.lbldgvItemName.Size = New System.Drawing.Size(269, 24)
        Me.lbldgvItemName.TabIndex = 0
        Me.lbldgvItemName.Text = "Item Name"
        Me.lbldgvItemName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvQuantity
        '
        Me.lbldgvQuantity.BackColor = System.Drawing.Color.Silver
        Me.lbldgvQuantity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvQuantity.ForeColor = System.Drawing.Color.White
        Me.lbldgvQuantity.Location = New System.Drawing.Point(296, 8)
        Me.lbldgvQuantity.Name = "lbldgvQuantity"
        Me.lbldgvQuantity.Size = New System.Drawing.Size(80, 24)
        Me.lbldgvQuantity.TabIndex = 1
        Me.lbldgvQuantity.Text = "Quantity"
        Me.lbldgvQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvUnitPrice
        '
        Me.lbldgvUnitPrice.BackColor = System.Drawing.Color.Silver
        Me.lbldgvUnitPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvUnitPrice.ForeColor = System.Drawing.Color.White
        Me.lbldgvUnitPrice.Location = New System.Drawing.Point(458, 8)
        Me.lbldgvUnitPrice.Name = "lbldgvUnitPrice"
        Me.lbldgvUnitPrice.Size = New System.Drawing.Size(80, 24)
        Me.lbldgvUnitPrice.TabIndex = 3
        Me.lbldgvUnitPrice.Text = "Unit Price"
        Me.lbldgvUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvTaxAmount
        '
        Me.lbldgvTaxAmount.BackColor = System.Drawing.Color.Silver
        Me.lbldgvTaxAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvTaxAmount.ForeColor = System.Drawing.Color.White
        Me.lbldgvTaxAmount.Location = New System.Drawing.Point(539, 8)
        Me.lbldgvTaxAmount.Name = "lbldgvTaxAmount"
        Me.lbldgvTaxAmount.Size = New System.Drawing.Size(80, 24)
        Me.lbldgvTaxAmount.TabIndex = 4
        Me.lbldgvTaxAmount.Text = "VAT"
        Me.lbldgvTaxAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvDiscount
        '
        Me.lbldgvDiscount.BackColor = System.Drawing.Color.Silver
        Me.lbldgvDiscount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvDiscount.ForeColor = System.Drawing.Color.White
        Me.lbldgvDiscount.Location = New System.Drawing.Point(782, 8)
        Me.lbldgvDiscount.Name = "lbldgvDiscount"
        Me.lbldgvDiscount.Size = New System.Drawing.Size(80, 24)
        Me.lbldgvDiscount.TabIndex = 7
        Me.lbldgvDiscount.Text = "Discount"
        Me.lbldgvDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtApplicableQuantity
        '
        Me.txtApplicableQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtApplicableQuantity.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApplicableQuantity.Location = New System.Drawing.Point(354, 3)
        Me.txtApplicableQuantity.MaxLength = 8
        Me.txtApplicableQuantity.Name = "txtApplicableQuantity"
        Me.txtApplicableQuantity.Size = New System.Drawing.Size(80, 25)
        Me.txtApplicableQuantity.TabIndex = 3
        Me.txtApplicableQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPurchasePrice
        '
        Me.txtPurchasePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPurchasePrice.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurchasePrice.Location = New System.Drawing.Point(435, 3)
        Me.txtPurchasePrice.MaxLength = 9
        Me.txtPurchasePrice.Name = "txtPurchasePrice"
        Me.txtPurchasePrice.Size = New System.Drawing.Size(80, 25)
        Me.txtPurchasePrice.TabIndex = 4
        Me.txtPurchasePrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVAT
        '
        Me.txtVAT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVAT.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVAT.Location = New System.Drawing.Point(516, 3)
        Me.txtVAT.MaxLength = 9
        Me.txtVAT.Name = "txtVAT"
        Me.txtVAT.Size = New System.Drawing.Size(80, 25)
        Me.txtVAT.TabIndex = 5
        Me.txtVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbldgvServiceTaxAmount
        '
        Me.lbldgvServiceTaxAmount.BackColor = System.Drawing.Color.Silver
        Me.lbldgvServiceTaxAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvServiceTaxAmount.ForeColor = System.Drawing.Color.White
        Me.lbldgvServiceTaxAmount.Location = New System.Drawing.Point(620, 8)
        Me.lbldgvServiceTaxAmount.Name = "lbldgvServiceTaxAmount"
        Me.lbldgvServiceTaxAmount.Size = New System.Drawing.Size(80, 24)
        Me.lbldgvServiceTaxAmount.TabIndex = 5
        Me.lbldgvServiceTaxAmount.Text = "ST"
        Me.lbldgvServiceTaxAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtServiceTaxAmount
        '
        Me.txtServiceTaxAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServiceTaxAmount.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServiceTaxAmount.Location = New System.Drawing.Point(597, 3)
        Me.txtServiceTaxAmount.MaxLength = 9
        Me.txtServiceTaxAmount.Name = "txtServiceTaxAmount"
        Me.txtServiceTaxAmount.Size = New System.Drawing.Size(81, 25)
        Me.txtServiceTaxAmount.TabIndex = 6
        Me.txtServiceTaxAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbldgvServiceChargeAmount
        '
        Me.lbldgvServiceChargeAmount.BackColor = System.Drawing.Color.Silver
        Me.lbldgvServiceChargeAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvServiceChargeAmount.ForeColor = System.Drawing.Color.White
        Me.lbldgvServiceChargeAmount.Location = New System.Drawing.Point(701, 8)
        Me.lbldgvServiceChargeAmount.Name = "lbldgvServiceChargeAmount"
        Me.lbldgvServiceChargeAmount.Size = New System.Drawing.Size(80, 24)
        Me.lbldgvServiceChargeAmount.TabIndex = 6
        Me.lbldgvServiceChargeAmount.Text = "SC"
        Me.lbldgvServiceChargeAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtServiceChargeAmount
        '
        Me.txtServiceChargeAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServiceChargeAmount.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServiceChargeAmount.Location = New System.Drawing.Point(679, 3)
        Me.txtServiceChargeAmount.MaxLength = 9
        Me.txtServiceChargeAmount.Name = "txtServiceChargeAmount"
        Me.txtServiceChargeAmount.Size = New System.Drawing.Size(82, 25)
        Me.txtServiceChargeAmount.TabIndex = 7
        Me.txtServiceChargeAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDiscountAmount
        '
        Me.txtDiscountAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscountAmount.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiscountAmount.Location = New System.Drawing.Point(762, 3)
        Me.txtDiscountAmount.MaxLength = 9
        Me.txtDiscountAmount.Name = "txtDiscountAmount"
        Me.txtDiscountAmount.Size = New System.Drawing.Size(82, 25)
        Me.txtDiscountAmount.TabIndex = 8
        Me.txtDiscountAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSearchItem
        '
        Me.txtSearchItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchItem.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchItem.Location = New System.Drawing.Point(0, 3)
        Me.txtSearchItem.MaxLength = 50
        Me.txtSearchItem.Name = "txtSearchItem"
        Me.txtSearchItem.Size = New System.Drawing.Size(53, 25)
        Me.txtSearchItem.TabIndex = 0
        '
        'lbldgvNetAmount
        '
        Me.lbldgvNetAmount.BackColor = System.Drawing.Color.Silver
        Me.lbldgvNetAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvNetAmount.ForeColor = System.Drawing.Color.White
        Me.lbldgvNetAmount.Location = New System.Drawing.Point(863, 8)
        Me.lbldgvNetAmount.Name = "lbldgvNetAmount"
        Me.lbldgvNetAmount.Size = New System.Drawing.Size(97, 24)
        Me.lbldgvNetAmount.TabIndex = 8
        Me.lbldgvNetAmount.Text = "Net Amount"
        Me.lbldgvNetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvApplicableQuantity
        '
        Me.lbldgvApplicableQuantity.BackColor = System.Drawing.Color.Silver
        Me.lbldgvApplicableQuantity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvApplicableQuantity.ForeColor = System.Drawing.Color.White
        Me.lbldgvApplicableQuantity.Location = New System.Drawing.Point(377, 8)
        Me.lbldgvApplicableQuantity.Name = "lbldgvApplicableQuantity"
        Me.lbldgvApplicableQuantity.Size = New System.Drawing.Size(80, 24)
        Me.lbldgvApplicableQuantity.TabIndex = 2
        Me.lbldgvApplicableQuantity.Text = "App. Qty"
        Me.lbldgvApplicableQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPurchaseQuantity
        '
        Me.txtPurchaseQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPurchaseQuantity.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurchaseQuantity.Location = New System.Drawing.Point(273, 3)
        Me.txtPurchaseQuantity.MaxLength = 8
        Me.txtPurchaseQuantity.Name = "txtPurchaseQuantity"
        Me.txtPurchaseQuantity.Size = New System.Drawing.Size(80, 25)
        Me.txtPurchaseQuantity.TabIndex = 2
        Me.txtPurchaseQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlItemDetails
        '
        Me.pnlItemDetails.Controls.Add(Me.pnlInput)
        Me.pnlItemDetails.Controls.Add(Me.pnlDisplay)
        Me.pnlItemDetails.Controls.Add(Me.lbldgvApplicableQuantity)
        Me.pnlItemDetails.Controls.Add(Me.lbldgvNetAmount)
        Me.pnlItemDetails.Controls.Add(Me.lbldgvServiceChargeAmount)
        Me.pnlItemDetails.Controls.Add(Me.lbldgvServiceTaxAmount)
        Me.pnlItemDetails.Controls.Add(Me.lbldgvDiscount)
        Me.pnlItemDetails.Controls.Add(Me.lbldgvTaxAmount)
        Me.pnlItemDetails.Controls.Add(Me.lbldgvUnitPrice)
        Me.pnlItemDetails.Controls.Add(Me.lbldgvQuantity)
        Me.pnlItemDetails.Controls.Add(Me.lbldgvItemName)
        Me.pnlItemDetails.Controls.Add(Me.dgvPurchaseDetails)
        Me.pnlItemDetails.Location = New System.Drawing.Point(23, 130)
        Me.pnlItemDetails.Name = "pnlItemDetails"
        Me.pnlItemDetails.Size = New System.Drawing.Size(986, 394)
        Me.pnlItemDetails.TabIndex = 2
        '
        'pnlInput
        '
        Me.pnlInput.Controls.Add(Me.lblAdjust)
        Me.pnlInput.Controls.Add(Me.lblItemName)
        Me.pnlInput.Controls.Add(Me.cmdSaveDetails)
        Me.pnlInput.Controls.Add(Me.txtApplicableQuantity)
        Me.pnlInput.Controls.Add(Me.txtPurchasePrice)
        Me.pnlInput.Controls.Add(Me.txtVAT)
        Me.pnlInput.Controls.Add(Me.txtPurchaseQuantity)
        Me.pnlInput.Controls.Add(Me.txtServiceTaxAmount)
        Me.pnlInput.Controls.Add(Me.txtServiceChargeAmount)
        Me.pnlInput.Controls.Add(Me.txtDiscountAmount)
        Me.pnlInput.Controls.Add(Me.txtSearchItem)
        Me.pnlInput.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInput.Location = New System.Drawing.Point(0, 326)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Size = New System.Drawing.Size(986, 34)
        Me.pnlInput.TabIndex = 28
        '
        'lblAdjust
        '
        Me.lblAdjust.Location = New System.Drawing.Point(850, 3)
        Me.lblAdjust.Name = "lblAdjust"
        Me.lblAdjust.Size = New System.Drawing.Size(60, 23)
        Me.lblAdjust.TabIndex = 13
        Me.lblAdjust.Text = "Label1"
        Me.lblAdjust.Visible = False
        '
        'pnlDisplay
        '
        Me.pnlDisplay.Controls.Add(Me.lblMoreItems)
        Me.pnlDisplay.Controls.Add(Me.lblApplicableUOMID)
        Me.pnlDisplay.Controls.Add(Me.lblLastUnitPrice)
        Me.pnlDisplay.Controls.Add(Me.lblItemUnit)
        Me.pnlDisplay.Controls.Add(Me.lblClosingBalance)
        Me.pnlDisplay.Controls.Add(Me.lblVATAmount)
        Me.pnlDisplay.Controls.Add(Me.lblServiceTaxAmount)
        Me.pnlDisplay.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDisplay.Location = New System.Drawing.Point(0, 360)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(986, 34)
        Me.pnlDisplay.TabIndex = 29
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
        Me.pnlTop.TabIndex = 110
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
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlTopLeft)
        Me.pnlMain.Controls.Add(Me.pnlTopRight)
        Me.pnlMain.Location = New System.Drawing.Point(23, 66)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(986, 58)
        Me.pnlMain.TabIndex = 111
        '
        'frmPurchase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.pnlItemDetails)
        Me.Controls.Add(Me.pnlFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmPurchase"
        Me.Text = "Purchase Details"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlTopLeft.ResumeLayout(False)
        Me.pnlTopLeft.PerformLayout()
        Me.cmsRemove.ResumeLayout(False)
        Me.pnlContent.ResumeLayout(False)
        Me.pnlContentDetails.ResumeLayout(False)
        Me.pnlContentDetails.PerformLayout()
        Me.pnlTopRight.ResumeLayout(False)
        Me.pnlTopRight.PerformLayout()
        CType(Me.dgvPurchaseDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlItemDetails.ResumeLayout(False)
        Me.pnlInput.ResumeLayout(False)
        Me.pnlInput.PerformLayout()
        Me.pnlDisplay.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
