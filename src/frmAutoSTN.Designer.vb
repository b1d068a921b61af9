<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoSTN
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoSTN))
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.lblReturn = New System.Windows.Forms.Label
        Me.pnlContent = New System.Windows.Forms.Panel
        Me.lblClosingBalanceCaption = New System.Windows.Forms.Label
        Me.chkChecked = New System.Windows.Forms.CheckBox
        Me.lblQuantityCaption = New System.Windows.Forms.Label
        Me.lblCheckCaption = New System.Windows.Forms.Label
        Me.lblItemNameCaption = New System.Windows.Forms.Label
        Me.dgvItems = New System.Windows.Forms.DataGridView
        Me.colItemMAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemCategoryID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemGroupID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemSubGroupID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSubItemID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colApplicableQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colClosingBalance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCheckedItems = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.lblDepartmentSearch = New System.Windows.Forms.Label
        Me.txtDepartment = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.ttAutoSTN = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlFooter.SuspendLayout()
        Me.pnlContent.SuspendLayout()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Controls.Add(Me.lblUpdate)
        Me.pnlFooter.Controls.Add(Me.lblReturn)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 402)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(494, 70)
        Me.pnlFooter.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(144, 22)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(338, 27)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdate.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblUpdate.Image = My.Resources.Resources.Update
        Me.lblUpdate.Location = New System.Drawing.Point(69, 0)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(69, 70)
        Me.lblUpdate.TabIndex = 1
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttAutoSTN.SetToolTip(Me.lblUpdate, "Update [Ctrl + S]")
        '
        'lblReturn
        '
        Me.lblReturn.BackColor = System.Drawing.Color.Transparent
        Me.lblReturn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblReturn.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblReturn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblReturn.Image = My.Resources.Resources._Exit
        Me.lblReturn.Location = New System.Drawing.Point(0, 0)
        Me.lblReturn.Name = "lblReturn"
        Me.lblReturn.Size = New System.Drawing.Size(69, 70)
        Me.lblReturn.TabIndex = 0
        Me.lblReturn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttAutoSTN.SetToolTip(Me.lblReturn, "Close [Esc]")
        '
        'pnlContent
        '
        Me.pnlContent.Controls.Add(Me.lblClosingBalanceCaption)
        Me.pnlContent.Controls.Add(Me.chkChecked)
        Me.pnlContent.Controls.Add(Me.lblQuantityCaption)
        Me.pnlContent.Controls.Add(Me.lblCheckCaption)
        Me.pnlContent.Controls.Add(Me.lblItemNameCaption)
        Me.pnlContent.Controls.Add(Me.dgvItems)
        Me.pnlContent.Controls.Add(Me.lblDepartmentSearch)
        Me.pnlContent.Controls.Add(Me.txtDepartment)
        Me.pnlContent.Location = New System.Drawing.Point(11, 70)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(471, 315)
        Me.pnlContent.TabIndex = 1
        '
        'lblClosingBalanceCaption
        '
        Me.lblClosingBalanceCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblClosingBalanceCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClosingBalanceCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClosingBalanceCaption.ForeColor = System.Drawing.Color.White
        Me.lblClosingBalanceCaption.Location = New System.Drawing.Point(365, 43)
        Me.lblClosingBalanceCaption.Name = "lblClosingBalanceCaption"
        Me.lblClosingBalanceCaption.Size = New System.Drawing.Size(65, 25)
        Me.lblClosingBalanceCaption.TabIndex = 4
        Me.lblClosingBalanceCaption.Tag = ""
        Me.lblClosingBalanceCaption.Text = "Closing"
        Me.lblClosingBalanceCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkChecked
        '
        Me.chkChecked.AutoSize = True
        Me.chkChecked.Location = New System.Drawing.Point(438, 49)
        Me.chkChecked.Name = "chkChecked"
        Me.chkChecked.Size = New System.Drawing.Size(15, 14)
        Me.chkChecked.TabIndex = 6
        Me.chkChecked.UseVisualStyleBackColor = True
        '
        'lblQuantityCaption
        '
        Me.lblQuantityCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblQuantityCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuantityCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuantityCaption.ForeColor = System.Drawing.Color.White
        Me.lblQuantityCaption.Location = New System.Drawing.Point(299, 43)
        Me.lblQuantityCaption.Name = "lblQuantityCaption"
        Me.lblQuantityCaption.Size = New System.Drawing.Size(65, 25)
        Me.lblQuantityCaption.TabIndex = 3
        Me.lblQuantityCaption.Tag = ""
        Me.lblQuantityCaption.Text = "Quantity"
        Me.lblQuantityCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCheckCaption
        '
        Me.lblCheckCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblCheckCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCheckCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckCaption.ForeColor = System.Drawing.Color.White
        Me.lblCheckCaption.Location = New System.Drawing.Point(431, 43)
        Me.lblCheckCaption.Name = "lblCheckCaption"
        Me.lblCheckCaption.Size = New System.Drawing.Size(30, 25)
        Me.lblCheckCaption.TabIndex = 5
        Me.lblCheckCaption.Tag = ""
        Me.lblCheckCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemNameCaption
        '
        Me.lblItemNameCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblItemNameCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemNameCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemNameCaption.ForeColor = System.Drawing.Color.White
        Me.lblItemNameCaption.Location = New System.Drawing.Point(13, 43)
        Me.lblItemNameCaption.Name = "lblItemNameCaption"
        Me.lblItemNameCaption.Size = New System.Drawing.Size(285, 25)
        Me.lblItemNameCaption.TabIndex = 2
        Me.lblItemNameCaption.Tag = ""
        Me.lblItemNameCaption.Text = "Item Name"
        Me.lblItemNameCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToAddRows = False
        Me.dgvItems.AllowUserToDeleteRows = False
        Me.dgvItems.AllowUserToResizeColumns = False
        Me.dgvItems.AllowUserToResizeRows = False
        Me.dgvItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvItems.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvItems.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvItems.ColumnHeadersVisible = False
        Me.dgvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colItemMAutoID, Me.colItemCategoryID, Me.colItemGroupID, Me.colItemSubGroupID, Me.colSubItemID, Me.colItemName, Me.colApplicableQuantity, Me.colClosingBalance, Me.colCheckedItems})
        Me.dgvItems.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvItems.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvItems.Location = New System.Drawing.Point(13, 69)
        Me.dgvItems.MultiSelect = False
        Me.dgvItems.Name = "dgvItems"
        Me.dgvItems.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvItems.RowHeadersVisible = False
        Me.dgvItems.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvItems.Size = New System.Drawing.Size(448, 232)
        Me.dgvItems.TabIndex = 7
        Me.dgvItems.TabStop = False
        '
        'colItemMAutoID
        '
        Me.colItemMAutoID.DataPropertyName = "ItemMAutoID"
        Me.colItemMAutoID.HeaderText = "ItemMAutoID"
        Me.colItemMAutoID.Name = "colItemMAutoID"
        Me.colItemMAutoID.ReadOnly = True
        Me.colItemMAutoID.Visible = False
        '
        'colItemCategoryID
        '
        Me.colItemCategoryID.DataPropertyName = "ItemCategoryID"
        Me.colItemCategoryID.HeaderText = "ItemCategoryID"
        Me.colItemCategoryID.Name = "colItemCategoryID"
        Me.colItemCategoryID.ReadOnly = True
        Me.colItemCategoryID.Visible = False
        '
        'colItemGroupID
        '
        Me.colItemGroupID.DataPropertyName = "ItemGroupID"
        Me.colItemGroupID.HeaderText = "ItemGroupID"
        Me.colItemGroupID.Name = "colItemGroupID"
        Me.colItemGroupID.ReadOnly = True
        Me.colItemGroupID.Visible = False
        '
        'colItemSubGroupID
        '
        Me.colItemSubGroupID.DataPropertyName = "ItemSubGroupID"
        Me.colItemSubGroupID.HeaderText = "ItemSubGroupID"
        Me.colItemSubGroupID.Name = "colItemSubGroupID"
        Me.colItemSubGroupID.ReadOnly = True
        Me.colItemSubGroupID.Visible = False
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
        Me.colItemName.HeaderText = "ItemName"
        Me.colItemName.Name = "colItemName"
        Me.colItemName.ReadOnly = True
        Me.colItemName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colItemName.Width = 285
        '
        'colApplicableQuantity
        '
        Me.colApplicableQuantity.DataPropertyName = "ApplicableQuantity"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colApplicableQuantity.DefaultCellStyle = DataGridViewCellStyle2
        Me.colApplicableQuantity.HeaderText = "ApplicableQuantity"
        Me.colApplicableQuantity.Name = "colApplicableQuantity"
        Me.colApplicableQuantity.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colApplicableQuantity.Width = 66
        '
        'colClosingBalance
        '
        Me.colClosingBalance.DataPropertyName = "ClosingBalance"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colClosingBalance.DefaultCellStyle = DataGridViewCellStyle3
        Me.colClosingBalance.HeaderText = "ClosingBalance"
        Me.colClosingBalance.Name = "colClosingBalance"
        Me.colClosingBalance.ReadOnly = True
        Me.colClosingBalance.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colClosingBalance.Width = 66
        '
        'colCheckedItems
        '
        Me.colCheckedItems.DataPropertyName = "CheckedItems"
        Me.colCheckedItems.FalseValue = "0"
        Me.colCheckedItems.HeaderText = "CheckedItems"
        Me.colCheckedItems.Name = "colCheckedItems"
        Me.colCheckedItems.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colCheckedItems.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colCheckedItems.TrueValue = "1"
        Me.colCheckedItems.Width = 31
        '
        'lblDepartmentSearch
        '
        Me.lblDepartmentSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblDepartmentSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDepartmentSearch.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartmentSearch.Location = New System.Drawing.Point(87, 10)
        Me.lblDepartmentSearch.Name = "lblDepartmentSearch"
        Me.lblDepartmentSearch.Size = New System.Drawing.Size(363, 23)
        Me.lblDepartmentSearch.TabIndex = 1
        Me.lblDepartmentSearch.Text = "Select Department [ F5 ]"
        Me.lblDepartmentSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttAutoSTN.SetToolTip(Me.lblDepartmentSearch, "Select Department [F5]")
        '
        'txtDepartment
        '
        Me.txtDepartment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDepartment.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepartment.Location = New System.Drawing.Point(13, 10)
        Me.txtDepartment.MaxLength = 50
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.Size = New System.Drawing.Size(67, 25)
        Me.txtDepartment.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(12, 23)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(366, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "STN : New []"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttAutoSTN.SetToolTip(Me.lblTitle, "Modify Date [Ctrl + 1]")
        '
        'ttAutoSTN
        '
        Me.ttAutoSTN.IsBalloon = True
        '
        'frmAutoSTN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 472)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.pnlFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoSTN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quick STN"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlContent.ResumeLayout(False)
        Me.pnlContent.PerformLayout()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblReturn As System.Windows.Forms.Label
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDepartmentSearch As System.Windows.Forms.Label
    Friend WithEvents txtDepartment As System.Windows.Forms.TextBox
    Friend WithEvents dgvItems As System.Windows.Forms.DataGridView
    Friend WithEvents lblQuantityCaption As System.Windows.Forms.Label
    Friend WithEvents lblCheckCaption As System.Windows.Forms.Label
    Friend WithEvents lblItemNameCaption As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chkChecked As System.Windows.Forms.CheckBox
    Friend WithEvents ttAutoSTN As System.Windows.Forms.ToolTip
    Friend WithEvents lblClosingBalanceCaption As System.Windows.Forms.Label
    Friend WithEvents colItemMAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemCategoryID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemGroupID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemSubGroupID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubItemID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colApplicableQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClosingBalance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCheckedItems As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
