<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockLevel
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockLevel))
        Me.lblStatus = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblSearch = New System.Windows.Forms.Label
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.lblItemMerge = New System.Windows.Forms.Label
        Me.lblExcelReport = New System.Windows.Forms.Label
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.lblExit = New System.Windows.Forms.Label
        Me.pnlStockLevel = New System.Windows.Forms.Panel
        Me.lblRackReference = New System.Windows.Forms.Label
        Me.lblOpeningBalance = New System.Windows.Forms.Label
        Me.lblResultCount = New System.Windows.Forms.Label
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView
        Me.colStockLevelAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemMAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSubItemID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRackReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colOpeningBalance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMinimumLevel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMaximumLevel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colReorderLevel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBufferLevel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colIsAvailable = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.lblBufferLevel = New System.Windows.Forms.Label
        Me.lblReorderLevel = New System.Windows.Forms.Label
        Me.lblMinimumLevel = New System.Windows.Forms.Label
        Me.lblMaximumLevel = New System.Windows.Forms.Label
        Me.lblItemName = New System.Windows.Forms.Label
        Me.lblAvailable = New System.Windows.Forms.Label
        Me.ttStockLevel = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.pnlFooter.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlStockLevel.SuspendLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(140, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(491, 70)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Controls.Add(Me.Panel1)
        Me.pnlFooter.Controls.Add(Me.lblItemMerge)
        Me.pnlFooter.Controls.Add(Me.lblExcelReport)
        Me.pnlFooter.Controls.Add(Me.lblUpdate)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 108
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblSearch)
        Me.Panel1.Controls.Add(Me.txtSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(631, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(247, 70)
        Me.Panel1.TabIndex = 4
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblSearch.Image = My.Resources.Resources.Find
        Me.lblSearch.Location = New System.Drawing.Point(177, 0)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(70, 70)
        Me.lblSearch.TabIndex = 11
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockLevel.SetToolTip(Me.lblSearch, "Find [Ctrl + F]")
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(7, 22)
        Me.txtSearch.MaxLength = 100
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(162, 25)
        Me.txtSearch.TabIndex = 6
        Me.txtSearch.TabStop = False
        '
        'lblItemMerge
        '
        Me.lblItemMerge.BackColor = System.Drawing.Color.Transparent
        Me.lblItemMerge.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemMerge.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblItemMerge.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblItemMerge.Image = My.Resources.Resources.Merge
        Me.lblItemMerge.Location = New System.Drawing.Point(878, 0)
        Me.lblItemMerge.Name = "lblItemMerge"
        Me.lblItemMerge.Size = New System.Drawing.Size(70, 70)
        Me.lblItemMerge.TabIndex = 5
        Me.lblItemMerge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockLevel.SetToolTip(Me.lblItemMerge, "Item Merge [F6]")
        '
        'lblExcelReport
        '
        Me.lblExcelReport.BackColor = System.Drawing.Color.Transparent
        Me.lblExcelReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExcelReport.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblExcelReport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblExcelReport.Image = My.Resources.Resources.Excel
        Me.lblExcelReport.Location = New System.Drawing.Point(948, 0)
        Me.lblExcelReport.Name = "lblExcelReport"
        Me.lblExcelReport.Size = New System.Drawing.Size(70, 70)
        Me.lblExcelReport.TabIndex = 3
        Me.lblExcelReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockLevel.SetToolTip(Me.lblExcelReport, "Export To CSV [Ctrl + E]")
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
        Me.ttStockLevel.SetToolTip(Me.lblUpdate, "Update Stock Level [Ctrl + S]")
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
        Me.ttStockLevel.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'pnlStockLevel
        '
        Me.pnlStockLevel.Controls.Add(Me.lblRackReference)
        Me.pnlStockLevel.Controls.Add(Me.lblOpeningBalance)
        Me.pnlStockLevel.Controls.Add(Me.lblResultCount)
        Me.pnlStockLevel.Controls.Add(Me.dgvSearchResult)
        Me.pnlStockLevel.Controls.Add(Me.chkAll)
        Me.pnlStockLevel.Controls.Add(Me.lblBufferLevel)
        Me.pnlStockLevel.Controls.Add(Me.lblReorderLevel)
        Me.pnlStockLevel.Controls.Add(Me.lblMinimumLevel)
        Me.pnlStockLevel.Controls.Add(Me.lblMaximumLevel)
        Me.pnlStockLevel.Controls.Add(Me.lblItemName)
        Me.pnlStockLevel.Controls.Add(Me.lblAvailable)
        Me.pnlStockLevel.Location = New System.Drawing.Point(23, 70)
        Me.pnlStockLevel.Name = "pnlStockLevel"
        Me.pnlStockLevel.Size = New System.Drawing.Size(986, 550)
        Me.pnlStockLevel.TabIndex = 1
        '
        'lblRackReference
        '
        Me.lblRackReference.BackColor = System.Drawing.Color.Maroon
        Me.lblRackReference.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRackReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRackReference.ForeColor = System.Drawing.Color.White
        Me.lblRackReference.Location = New System.Drawing.Point(315, 31)
        Me.lblRackReference.Name = "lblRackReference"
        Me.lblRackReference.Size = New System.Drawing.Size(132, 24)
        Me.lblRackReference.TabIndex = 10
        Me.lblRackReference.Text = "Rack"
        Me.lblRackReference.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOpeningBalance
        '
        Me.lblOpeningBalance.BackColor = System.Drawing.Color.Maroon
        Me.lblOpeningBalance.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOpeningBalance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpeningBalance.ForeColor = System.Drawing.Color.White
        Me.lblOpeningBalance.Location = New System.Drawing.Point(448, 31)
        Me.lblOpeningBalance.Name = "lblOpeningBalance"
        Me.lblOpeningBalance.Size = New System.Drawing.Size(99, 24)
        Me.lblOpeningBalance.TabIndex = 9
        Me.lblOpeningBalance.Text = "Opening"
        Me.lblOpeningBalance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblResultCount
        '
        Me.lblResultCount.BackColor = System.Drawing.Color.Transparent
        Me.lblResultCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultCount.Location = New System.Drawing.Point(518, 518)
        Me.lblResultCount.Name = "lblResultCount"
        Me.lblResultCount.Size = New System.Drawing.Size(453, 23)
        Me.lblResultCount.TabIndex = 7
        Me.lblResultCount.Text = "0 Item(s)"
        Me.lblResultCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblResultCount.Visible = False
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
        Me.dgvSearchResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStockLevelAutoID, Me.colItemMAutoID, Me.colSubItemID, Me.colItemName, Me.colRackReference, Me.colOpeningBalance, Me.colMinimumLevel, Me.colMaximumLevel, Me.colReorderLevel, Me.colBufferLevel, Me.colIsAvailable})
        Me.dgvSearchResult.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSearchResult.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSearchResult.EnableHeadersVisualStyles = False
        Me.dgvSearchResult.Location = New System.Drawing.Point(16, 56)
        Me.dgvSearchResult.MultiSelect = False
        Me.dgvSearchResult.Name = "dgvSearchResult"
        Me.dgvSearchResult.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSearchResult.RowHeadersVisible = False
        Me.dgvSearchResult.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSearchResult.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvSearchResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvSearchResult.Size = New System.Drawing.Size(955, 457)
        Me.dgvSearchResult.TabIndex = 6
        Me.dgvSearchResult.TabStop = False
        '
        'colStockLevelAutoID
        '
        Me.colStockLevelAutoID.DataPropertyName = "StockLevelAutoID"
        Me.colStockLevelAutoID.HeaderText = "StockLevelAutoID"
        Me.colStockLevelAutoID.Name = "colStockLevelAutoID"
        Me.colStockLevelAutoID.ReadOnly = True
        Me.colStockLevelAutoID.Visible = False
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
        Me.colItemName.DataPropertyName = "ItemName"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colItemName.DefaultCellStyle = DataGridViewCellStyle24
        Me.colItemName.HeaderText = "ItemName"
        Me.colItemName.Name = "colItemName"
        Me.colItemName.ReadOnly = True
        Me.colItemName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colItemName.Width = 298
        '
        'colRackReference
        '
        Me.colRackReference.DataPropertyName = "RackReference"
        Me.colRackReference.HeaderText = "RackReference"
        Me.colRackReference.Name = "colRackReference"
        Me.colRackReference.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colRackReference.Width = 133
        '
        'colOpeningBalance
        '
        Me.colOpeningBalance.DataPropertyName = "OpeningBalance"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.NullValue = "0"
        Me.colOpeningBalance.DefaultCellStyle = DataGridViewCellStyle25
        Me.colOpeningBalance.HeaderText = "OpeningBalance"
        Me.colOpeningBalance.Name = "colOpeningBalance"
        Me.colOpeningBalance.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colMinimumLevel
        '
        Me.colMinimumLevel.DataPropertyName = "MinimumLevel"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.NullValue = "0"
        Me.colMinimumLevel.DefaultCellStyle = DataGridViewCellStyle26
        Me.colMinimumLevel.HeaderText = "MinimumLevel"
        Me.colMinimumLevel.Name = "colMinimumLevel"
        Me.colMinimumLevel.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colMaximumLevel
        '
        Me.colMaximumLevel.DataPropertyName = "MaximumLevel"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.NullValue = "0"
        Me.colMaximumLevel.DefaultCellStyle = DataGridViewCellStyle27
        Me.colMaximumLevel.HeaderText = "MaximumLevel"
        Me.colMaximumLevel.Name = "colMaximumLevel"
        Me.colMaximumLevel.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colReorderLevel
        '
        Me.colReorderLevel.DataPropertyName = "ReorderLevel"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.NullValue = "0"
        Me.colReorderLevel.DefaultCellStyle = DataGridViewCellStyle28
        Me.colReorderLevel.HeaderText = "ReorderLevel"
        Me.colReorderLevel.Name = "colReorderLevel"
        Me.colReorderLevel.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colBufferLevel
        '
        Me.colBufferLevel.DataPropertyName = "BufferLevel"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.NullValue = "0"
        Me.colBufferLevel.DefaultCellStyle = DataGridViewCellStyle29
        Me.colBufferLevel.HeaderText = "BufferLevel"
        Me.colBufferLevel.Name = "colBufferLevel"
        Me.colBufferLevel.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colIsAvailable
        '
        Me.colIsAvailable.DataPropertyName = "IsAvailable"
        Me.colIsAvailable.HeaderText = "IsAvailable"
        Me.colIsAvailable.Name = "colIsAvailable"
        Me.colIsAvailable.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colIsAvailable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colIsAvailable.Width = 23
        '
        'chkAll
        '
        Me.chkAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAll.Location = New System.Drawing.Point(953, 35)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(14, 15)
        Me.chkAll.TabIndex = 5
        Me.chkAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'lblBufferLevel
        '
        Me.lblBufferLevel.BackColor = System.Drawing.Color.Maroon
        Me.lblBufferLevel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBufferLevel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBufferLevel.ForeColor = System.Drawing.Color.White
        Me.lblBufferLevel.Location = New System.Drawing.Point(848, 31)
        Me.lblBufferLevel.Name = "lblBufferLevel"
        Me.lblBufferLevel.Size = New System.Drawing.Size(99, 24)
        Me.lblBufferLevel.TabIndex = 4
        Me.lblBufferLevel.Text = "Buffer"
        Me.lblBufferLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReorderLevel
        '
        Me.lblReorderLevel.BackColor = System.Drawing.Color.Maroon
        Me.lblReorderLevel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblReorderLevel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReorderLevel.ForeColor = System.Drawing.Color.White
        Me.lblReorderLevel.Location = New System.Drawing.Point(748, 31)
        Me.lblReorderLevel.Name = "lblReorderLevel"
        Me.lblReorderLevel.Size = New System.Drawing.Size(99, 24)
        Me.lblReorderLevel.TabIndex = 3
        Me.lblReorderLevel.Text = "Reorder"
        Me.lblReorderLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMinimumLevel
        '
        Me.lblMinimumLevel.BackColor = System.Drawing.Color.Maroon
        Me.lblMinimumLevel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMinimumLevel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinimumLevel.ForeColor = System.Drawing.Color.White
        Me.lblMinimumLevel.Location = New System.Drawing.Point(548, 31)
        Me.lblMinimumLevel.Name = "lblMinimumLevel"
        Me.lblMinimumLevel.Size = New System.Drawing.Size(99, 24)
        Me.lblMinimumLevel.TabIndex = 1
        Me.lblMinimumLevel.Text = "Minimum"
        Me.lblMinimumLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMaximumLevel
        '
        Me.lblMaximumLevel.BackColor = System.Drawing.Color.Maroon
        Me.lblMaximumLevel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMaximumLevel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaximumLevel.ForeColor = System.Drawing.Color.White
        Me.lblMaximumLevel.Location = New System.Drawing.Point(648, 31)
        Me.lblMaximumLevel.Name = "lblMaximumLevel"
        Me.lblMaximumLevel.Size = New System.Drawing.Size(99, 24)
        Me.lblMaximumLevel.TabIndex = 2
        Me.lblMaximumLevel.Text = "Maximum"
        Me.lblMaximumLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemName
        '
        Me.lblItemName.BackColor = System.Drawing.Color.Maroon
        Me.lblItemName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.White
        Me.lblItemName.Location = New System.Drawing.Point(16, 31)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(298, 24)
        Me.lblItemName.TabIndex = 0
        Me.lblItemName.Text = "Item Name"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAvailable
        '
        Me.lblAvailable.BackColor = System.Drawing.Color.Maroon
        Me.lblAvailable.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAvailable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailable.ForeColor = System.Drawing.Color.White
        Me.lblAvailable.Location = New System.Drawing.Point(948, 31)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(23, 24)
        Me.lblAvailable.TabIndex = 8
        Me.lblAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ttStockLevel
        '
        Me.ttStockLevel.IsBalloon = True
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.picLogo)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1018, 60)
        Me.pnlTop.TabIndex = 109
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(704, 23)
        Me.lblTitle.TabIndex = 104
        Me.lblTitle.Text = "Analysing Stock ... Please wait ..."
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
        'frmStockLevel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlStockLevel)
        Me.Controls.Add(Me.pnlFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmStockLevel"
        Me.Text = "Stock Level"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlFooter.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlStockLevel.ResumeLayout(False)
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlStockLevel As System.Windows.Forms.Panel
    Friend WithEvents lblBufferLevel As System.Windows.Forms.Label
    Friend WithEvents lblReorderLevel As System.Windows.Forms.Label
    Friend WithEvents lblMinimumLevel As System.Windows.Forms.Label
    Friend WithEvents lblMaximumLevel As System.Windows.Forms.Label
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents dgvSearchResult As System.Windows.Forms.DataGridView
    Friend WithEvents lblResultCount As System.Windows.Forms.Label
    Friend WithEvents ttStockLevel As System.Windows.Forms.ToolTip
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents lblOpeningBalance As System.Windows.Forms.Label
    Friend WithEvents lblRackReference As System.Windows.Forms.Label
    Friend WithEvents lblExcelReport As System.Windows.Forms.Label
    Friend WithEvents colStockLevelAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemMAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubItemID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRackReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOpeningBalance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMinimumLevel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMaximumLevel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReorderLevel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBufferLevel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIsAvailable As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents lblItemMerge As System.Windows.Forms.Label
End Class
