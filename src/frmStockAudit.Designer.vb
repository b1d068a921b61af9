<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockAudit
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockAudit))
        Me.pnlStockAudit = New System.Windows.Forms.Panel()
        Me.lbldgvUnit = New System.Windows.Forms.Label()
        Me.lbldgvLastAuditDate = New System.Windows.Forms.Label()
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView()
        Me.colItemMAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubItemID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLastAuditDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClosingBalance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUsages = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhysicalStock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colConsumption = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colScrap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSuspense = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbldgvSuspense = New System.Windows.Forms.Label()
        Me.lbldgvScrap = New System.Windows.Forms.Label()
        Me.lblResultCount = New System.Windows.Forms.Label()
        Me.lbldgvConsumption = New System.Windows.Forms.Label()
        Me.lbldgvPhysicalStock = New System.Windows.Forms.Label()
        Me.lbldgvClosingStock = New System.Windows.Forms.Label()
        Me.lbldgvUsages = New System.Windows.Forms.Label()
        Me.lbdgvlItemName = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblRollBack = New System.Windows.Forms.Label()
        Me.lblExcelSheet = New System.Windows.Forms.Label()
        Me.lblExportToExcel = New System.Windows.Forms.Label()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.lblExit = New System.Windows.Forms.Label()
        Me.ttStockAudit = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.pnlStockAudit.SuspendLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStockAudit
        '
        Me.pnlStockAudit.Controls.Add(Me.lbldgvUnit)
        Me.pnlStockAudit.Controls.Add(Me.lbldgvLastAuditDate)
        Me.pnlStockAudit.Controls.Add(Me.dgvSearchResult)
        Me.pnlStockAudit.Controls.Add(Me.lbldgvSuspense)
        Me.pnlStockAudit.Controls.Add(Me.lbldgvScrap)
        Me.pnlStockAudit.Controls.Add(Me.lblResultCount)
        Me.pnlStockAudit.Controls.Add(Me.lbldgvConsumption)
        Me.pnlStockAudit.Controls.Add(Me.lbldgvPhysicalStock)
        Me.pnlStockAudit.Controls.Add(Me.lbldgvClosingStock)
        Me.pnlStockAudit.Controls.Add(Me.lbldgvUsages)
        Me.pnlStockAudit.Controls.Add(Me.lbdgvlItemName)
        Me.pnlStockAudit.Location = New System.Drawing.Point(23, 70)
        Me.pnlStockAudit.Name = "pnlStockAudit"
        Me.pnlStockAudit.Size = New System.Drawing.Size(986, 550)
        Me.pnlStockAudit.TabIndex = 2
        '
        'lbldgvUnit
        '
        Me.lbldgvUnit.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvUnit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldgvUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvUnit.ForeColor = System.Drawing.Color.White
        Me.lbldgvUnit.Location = New System.Drawing.Point(217, 29)
        Me.lbldgvUnit.Name = "lbldgvUnit"
        Me.lbldgvUnit.Size = New System.Drawing.Size(50, 24)
        Me.lbldgvUnit.TabIndex = 11
        Me.lbldgvUnit.Tag = "colUnit"
        Me.lbldgvUnit.Text = "Unit"
        Me.lbldgvUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvLastAuditDate
        '
        Me.lbldgvLastAuditDate.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvLastAuditDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldgvLastAuditDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvLastAuditDate.ForeColor = System.Drawing.Color.White
        Me.lbldgvLastAuditDate.Location = New System.Drawing.Point(268, 29)
        Me.lbldgvLastAuditDate.Name = "lbldgvLastAuditDate"
        Me.lbldgvLastAuditDate.Size = New System.Drawing.Size(100, 24)
        Me.lbldgvLastAuditDate.TabIndex = 10
        Me.lbldgvLastAuditDate.Text = "Audit Date"
        Me.lbldgvLastAuditDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.dgvSearchResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colItemMAutoID, Me.colSubItemID, Me.colItemName, Me.colUnit, Me.colLastAuditDate, Me.colClosingBalance, Me.colUsages, Me.colPhysicalStock, Me.colConsumption, Me.colScrap, Me.colSuspense})
        Me.dgvSearchResult.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSearchResult.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgvSearchResult.EnableHeadersVisualStyles = False
        Me.dgvSearchResult.Location = New System.Drawing.Point(12, 54)
        Me.dgvSearchResult.MultiSelect = False
        Me.dgvSearchResult.Name = "dgvSearchResult"
        Me.dgvSearchResult.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSearchResult.RowHeadersVisible = False
        Me.dgvSearchResult.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSearchResult.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvSearchResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvSearchResult.Size = New System.Drawing.Size(963, 459)
        Me.dgvSearchResult.TabIndex = 6
        '
        'colItemMAutoID
        '
        Me.colItemMAutoID.DataPropertyName = "ItemMAutoID"
        Me.colItemMAutoID.HeaderText = "ItemMAutoID"
        Me.colItemMAutoID.Name = "colItemMAutoID"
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
        'colItemName
        '
        Me.colItemName.DataPropertyName = "Full Item Name"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colItemName.DefaultCellStyle = DataGridViewCellStyle16
        Me.colItemName.HeaderText = "ItemName"
        Me.colItemName.Name = "colItemName"
        Me.colItemName.ReadOnly = True
        Me.colItemName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colItemName.Width = 204
        '
        'colUnit
        '
        Me.colUnit.DataPropertyName = "Unit"
        Me.colUnit.HeaderText = "Unit"
        Me.colUnit.Name = "colUnit"
        Me.colUnit.ReadOnly = True
        Me.colUnit.Width = 51
        '
        'colLastAuditDate
        '
        Me.colLastAuditDate.DataPropertyName = "Last Audit Date"
        Me.colLastAuditDate.HeaderText = "LastAuditDate"
        Me.colLastAuditDate.Name = "colLastAuditDate"
        Me.colLastAuditDate.ReadOnly = True
        Me.colLastAuditDate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colLastAuditDate.Width = 101
        '
        'colClosingBalance
        '
        Me.colClosingBalance.DataPropertyName = "In Stock"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colClosingBalance.DefaultCellStyle = DataGridViewCellStyle17
        Me.colClosingBalance.HeaderText = "ClosingBalance"
        Me.colClosingBalance.Name = "colClosingBalance"
        Me.colClosingBalance.ReadOnly = True
        Me.colClosingBalance.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colClosingBalance.Width = 101
        '
        'colUsages
        '
        Me.colUsages.DataPropertyName = "Usages"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.NullValue = "0"
        Me.colUsages.DefaultCellStyle = DataGridViewCellStyle18
        Me.colUsages.HeaderText = "Usages"
        Me.colUsages.Name = "colUsages"
        Me.colUsages.ReadOnly = True
        Me.colUsages.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colUsages.Width = 101
        '
        'colPhysicalStock
        '
        Me.colPhysicalStock.DataPropertyName = "Physical Stock"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPhysicalStock.DefaultCellStyle = DataGridViewCellStyle19
        Me.colPhysicalStock.HeaderText = "PhysicalStock"
        Me.colPhysicalStock.Name = "colPhysicalStock"
        Me.colPhysicalStock.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colPhysicalStock.Width = 101
        '
        'colConsumption
        '
        Me.colConsumption.DataPropertyName = "Consumption"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.NullValue = "0"
        Me.colConsumption.DefaultCellStyle = DataGridViewCellStyle20
        Me.colConsumption.HeaderText = "Consumption"
        Me.colConsumption.Name = "colConsumption"
        Me.colConsumption.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colConsumption.Width = 101
        '
        'colScrap
        '
        Me.colScrap.DataPropertyName = "Scrap"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colScrap.DefaultCellStyle = DataGridViewCellStyle21
        Me.colScrap.HeaderText = "Scrap"
        Me.colScrap.Name = "colScrap"
        Me.colScrap.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colScrap.Width = 101
        '
        'colSuspense
        '
        Me.colSuspense.DataPropertyName = "Suspense"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colSuspense.DefaultCellStyle = DataGridViewCellStyle22
        Me.colSuspense.HeaderText = "Suspense"
        Me.colSuspense.Name = "colSuspense"
        Me.colSuspense.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colSuspense.Width = 101
        '
        'lbldgvSuspense
        '
        Me.lbldgvSuspense.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvSuspense.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldgvSuspense.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvSuspense.ForeColor = System.Drawing.Color.White
        Me.lbldgvSuspense.Location = New System.Drawing.Point(874, 29)
        Me.lbldgvSuspense.Name = "lbldgvSuspense"
        Me.lbldgvSuspense.Size = New System.Drawing.Size(100, 24)
        Me.lbldgvSuspense.TabIndex = 9
        Me.lbldgvSuspense.Text = "Suspense"
        Me.lbldgvSuspense.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvScrap
        '
        Me.lbldgvScrap.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvScrap.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldgvScrap.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvScrap.ForeColor = System.Drawing.Color.White
        Me.lbldgvScrap.Location = New System.Drawing.Point(773, 29)
        Me.lbldgvScrap.Name = "lbldgvScrap"
        Me.lbldgvScrap.Size = New System.Drawing.Size(100, 24)
        Me.lbldgvScrap.TabIndex = 8
        Me.lbldgvScrap.Text = "Scrap"
        Me.lbldgvScrap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblResultCount
        '
        Me.lblResultCount.BackColor = System.Drawing.Color.Transparent
        Me.lblResultCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultCount.Location = New System.Drawing.Point(521, 516)
        Me.lblResultCount.Name = "lblResultCount"
        Me.lblResultCount.Size = New System.Drawing.Size(453, 23)
        Me.lblResultCount.TabIndex = 7
        Me.lblResultCount.Text = "0 Item (s) "
        Me.lblResultCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbldgvConsumption
        '
        Me.lbldgvConsumption.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvConsumption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldgvConsumption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvConsumption.ForeColor = System.Drawing.Color.White
        Me.lbldgvConsumption.Location = New System.Drawing.Point(672, 29)
        Me.lbldgvConsumption.Name = "lbldgvConsumption"
        Me.lbldgvConsumption.Size = New System.Drawing.Size(100, 24)
        Me.lbldgvConsumption.TabIndex = 4
        Me.lbldgvConsumption.Text = "Consumption"
        Me.lbldgvConsumption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvPhysicalStock
        '
        Me.lbldgvPhysicalStock.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvPhysicalStock.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldgvPhysicalStock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvPhysicalStock.ForeColor = System.Drawing.Color.White
        Me.lbldgvPhysicalStock.Location = New System.Drawing.Point(571, 29)
        Me.lbldgvPhysicalStock.Name = "lbldgvPhysicalStock"
        Me.lbldgvPhysicalStock.Size = New System.Drawing.Size(100, 24)
        Me.lbldgvPhysicalStock.TabIndex = 3
        Me.lbldgvPhysicalStock.Text = "Physical Stock"
        Me.lbldgvPhysicalStock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvClosingStock
        '
        Me.lbldgvClosingStock.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvClosingStock.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldgvClosingStock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvClosingStock.ForeColor = System.Drawing.Color.White
        Me.lbldgvClosingStock.Location = New System.Drawing.Point(369, 29)
        Me.lbldgvClosingStock.Name = "lbldgvClosingStock"
        Me.lbldgvClosingStock.Size = New System.Drawing.Size(100, 24)
        Me.lbldgvClosingStock.TabIndex = 1
        Me.lbldgvClosingStock.Text = "In Stock"
        Me.lbldgvClosingStock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvUsages
        '
        Me.lbldgvUsages.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvUsages.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldgvUsages.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvUsages.ForeColor = System.Drawing.Color.White
        Me.lbldgvUsages.Location = New System.Drawing.Point(470, 29)
        Me.lbldgvUsages.Name = "lbldgvUsages"
        Me.lbldgvUsages.Size = New System.Drawing.Size(100, 24)
        Me.lbldgvUsages.TabIndex = 2
        Me.lbldgvUsages.Text = "Usages"
        Me.lbldgvUsages.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbdgvlItemName
        '
        Me.lbdgvlItemName.BackColor = System.Drawing.Color.Maroon
        Me.lbdgvlItemName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbdgvlItemName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbdgvlItemName.ForeColor = System.Drawing.Color.White
        Me.lbdgvlItemName.Location = New System.Drawing.Point(12, 29)
        Me.lbdgvlItemName.Name = "lbdgvlItemName"
        Me.lbdgvlItemName.Size = New System.Drawing.Size(204, 24)
        Me.lbdgvlItemName.TabIndex = 0
        Me.lbdgvlItemName.Tag = "colItemName"
        Me.lbdgvlItemName.Text = "Item Name"
        Me.lbdgvlItemName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 29)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(865, 23)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "Stock Audit @ ..."
        Me.ttStockAudit.SetToolTip(Me.lblTitle, "Select Department [ F5 ]")
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblToDate)
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Controls.Add(Me.lblRollBack)
        Me.pnlFooter.Controls.Add(Me.lblExcelSheet)
        Me.pnlFooter.Controls.Add(Me.lblExportToExcel)
        Me.pnlFooter.Controls.Add(Me.lblUpdate)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 109
        '
        'lblToDate
        '
        Me.lblToDate.BackColor = System.Drawing.Color.Transparent
        Me.lblToDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblToDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblToDate.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDate.ForeColor = System.Drawing.Color.Black
        Me.lblToDate.Location = New System.Drawing.Point(210, 0)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(668, 70)
        Me.lblToDate.TabIndex = 110
        Me.lblToDate.Text = "Till Date : "
        Me.lblToDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAudit.SetToolTip(Me.lblToDate, "Modify Date [Ctrl + 1]")
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(210, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(668, 70)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRollBack
        '
        Me.lblRollBack.BackColor = System.Drawing.Color.Transparent
        Me.lblRollBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRollBack.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRollBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblRollBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRollBack.ForeColor = System.Drawing.Color.White
        Me.lblRollBack.Image = Global.QuareVik.My.Resources.Resources.Trash
        Me.lblRollBack.Location = New System.Drawing.Point(140, 0)
        Me.lblRollBack.Name = "lblRollBack"
        Me.lblRollBack.Size = New System.Drawing.Size(70, 70)
        Me.lblRollBack.TabIndex = 111
        Me.lblRollBack.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAudit.SetToolTip(Me.lblRollBack, "Rollback Last Audit")
        '
        'lblExcelSheet
        '
        Me.lblExcelSheet.BackColor = System.Drawing.Color.Transparent
        Me.lblExcelSheet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExcelSheet.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblExcelSheet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblExcelSheet.Image = Global.QuareVik.My.Resources.Resources.Excel
        Me.lblExcelSheet.Location = New System.Drawing.Point(878, 0)
        Me.lblExcelSheet.Name = "lblExcelSheet"
        Me.lblExcelSheet.Size = New System.Drawing.Size(70, 70)
        Me.lblExcelSheet.TabIndex = 4
        Me.lblExcelSheet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAudit.SetToolTip(Me.lblExcelSheet, "Export To CSV [Ctrl + E]")
        '
        'lblExportToExcel
        '
        Me.lblExportToExcel.BackColor = System.Drawing.Color.Transparent
        Me.lblExportToExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExportToExcel.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblExportToExcel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblExportToExcel.Image = Global.QuareVik.My.Resources.Resources.CSVExport
        Me.lblExportToExcel.Location = New System.Drawing.Point(948, 0)
        Me.lblExportToExcel.Name = "lblExportToExcel"
        Me.lblExportToExcel.Size = New System.Drawing.Size(70, 70)
        Me.lblExportToExcel.TabIndex = 3
        Me.lblExportToExcel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAudit.SetToolTip(Me.lblExportToExcel, "Show Reports [Ctrl + R]")
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdate.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblUpdate.Image = Global.QuareVik.My.Resources.Resources.Update
        Me.lblUpdate.Location = New System.Drawing.Point(70, 0)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(70, 70)
        Me.lblUpdate.TabIndex = 1
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAudit.SetToolTip(Me.lblUpdate, "Update [Ctrl + S]")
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
        Me.ttStockAudit.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'ttStockAudit
        '
        Me.ttStockAudit.IsBalloon = True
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
        Me.picLogo.Location = New System.Drawing.Point(918, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(100, 60)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 103
        Me.picLogo.TabStop = False
        '
        'frmStockAudit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlStockAudit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmStockAudit"
        Me.Text = "Stock Audit"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlStockAudit.ResumeLayout(False)
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlStockAudit As System.Windows.Forms.Panel
    Friend WithEvents lblResultCount As System.Windows.Forms.Label
    Friend WithEvents dgvSearchResult As System.Windows.Forms.DataGridView
    Friend WithEvents lbldgvConsumption As System.Windows.Forms.Label
    Friend WithEvents lbldgvPhysicalStock As System.Windows.Forms.Label
    Friend WithEvents lbldgvClosingStock As System.Windows.Forms.Label
    Friend WithEvents lbldgvUsages As System.Windows.Forms.Label
    Friend WithEvents lbdgvlItemName As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents lblExcelSheet As System.Windows.Forms.Label
    Friend WithEvents lbldgvSuspense As System.Windows.Forms.Label
    Friend WithEvents lbldgvScrap As System.Windows.Forms.Label
    Friend WithEvents ttStockAudit As System.Windows.Forms.ToolTip
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents lbldgvLastAuditDate As System.Windows.Forms.Label
    Friend WithEvents lblExportToExcel As System.Windows.Forms.Label
    Friend WithEvents lblRollBack As System.Windows.Forms.Label
    Friend WithEvents lbldgvUnit As System.Windows.Forms.Label
    Friend WithEvents colItemMAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubItemID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLastAuditDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClosingBalance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUsages As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPhysicalStock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConsumption As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colScrap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSuspense As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
End Class
