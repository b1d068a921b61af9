<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockReport))
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblExcelSheet = New System.Windows.Forms.Label
        Me.lblPrint = New System.Windows.Forms.Label
        Me.lblExit = New System.Windows.Forms.Label
        Me.pnlStockTransaction = New System.Windows.Forms.Panel
        Me.cmbConsumption = New System.Windows.Forms.ComboBox
        Me.chkConsumption = New System.Windows.Forms.CheckBox
        Me.lblToDate = New System.Windows.Forms.Label
        Me.lblFromDate = New System.Windows.Forms.Label
        Me.chkItemName = New System.Windows.Forms.CheckBox
        Me.cmbItemSubgroup = New System.Windows.Forms.ComboBox
        Me.cmbItemCategory = New System.Windows.Forms.ComboBox
        Me.chkSubgroupItems = New System.Windows.Forms.CheckBox
        Me.chkGroupItems = New System.Windows.Forms.CheckBox
        Me.chkCategory = New System.Windows.Forms.CheckBox
        Me.chkLocation = New System.Windows.Forms.CheckBox
        Me.chkTransactionType = New System.Windows.Forms.CheckBox
        Me.cmbDestination = New System.Windows.Forms.ComboBox
        Me.cmbItemName = New System.Windows.Forms.ComboBox
        Me.cmbItemGroup = New System.Windows.Forms.ComboBox
        Me.cmbTransactionType = New System.Windows.Forms.ComboBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.ttpStockTransaction = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlFooter.SuspendLayout()
        Me.pnlStockTransaction.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblExcelSheet)
        Me.pnlFooter.Controls.Add(Me.lblPrint)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 400)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(492, 70)
        Me.pnlFooter.TabIndex = 2
        '
        'lblExcelSheet
        '
        Me.lblExcelSheet.BackColor = System.Drawing.Color.Transparent
        Me.lblExcelSheet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExcelSheet.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblExcelSheet.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExcelSheet.Image = My.Resources.Resources.Excel
        Me.lblExcelSheet.Location = New System.Drawing.Point(352, 0)
        Me.lblExcelSheet.Name = "lblExcelSheet"
        Me.lblExcelSheet.Size = New System.Drawing.Size(70, 70)
        Me.lblExcelSheet.TabIndex = 1
        Me.lblExcelSheet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttpStockTransaction.SetToolTip(Me.lblExcelSheet, "Export To CSV [Ctrl + E]")
        '
        'lblPrint
        '
        Me.lblPrint.BackColor = System.Drawing.Color.Transparent
        Me.lblPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPrint.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblPrint.Enabled = False
        Me.lblPrint.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrint.Image = My.Resources.Resources.Print
        Me.lblPrint.Location = New System.Drawing.Point(422, 0)
        Me.lblPrint.Name = "lblPrint"
        Me.lblPrint.Size = New System.Drawing.Size(70, 70)
        Me.lblPrint.TabIndex = 2
        Me.lblPrint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttpStockTransaction.SetToolTip(Me.lblPrint, "Print [Ctrl + P]")
        '
        'lblExit
        '
        Me.lblExit.BackColor = System.Drawing.Color.Transparent
        Me.lblExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExit.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblExit.Image = My.Resources.Resources._Return
        Me.lblExit.Location = New System.Drawing.Point(0, 0)
        Me.lblExit.Name = "lblExit"
        Me.lblExit.Size = New System.Drawing.Size(70, 70)
        Me.lblExit.TabIndex = 0
        Me.lblExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttpStockTransaction.SetToolTip(Me.lblExit, "Close [Esc]")
        '
        'pnlStockTransaction
        '
        Me.pnlStockTransaction.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlStockTransaction.Controls.Add(Me.cmbConsumption)
        Me.pnlStockTransaction.Controls.Add(Me.chkConsumption)
        Me.pnlStockTransaction.Controls.Add(Me.lblToDate)
        Me.pnlStockTransaction.Controls.Add(Me.lblFromDate)
        Me.pnlStockTransaction.Controls.Add(Me.chkItemName)
        Me.pnlStockTransaction.Controls.Add(Me.cmbItemSubgroup)
        Me.pnlStockTransaction.Controls.Add(Me.cmbItemCategory)
        Me.pnlStockTransaction.Controls.Add(Me.chkSubgroupItems)
        Me.pnlStockTransaction.Controls.Add(Me.chkGroupItems)
        Me.pnlStockTransaction.Controls.Add(Me.chkCategory)
        Me.pnlStockTransaction.Controls.Add(Me.chkLocation)
        Me.pnlStockTransaction.Controls.Add(Me.chkTransactionType)
        Me.pnlStockTransaction.Controls.Add(Me.cmbDestination)
        Me.pnlStockTransaction.Controls.Add(Me.cmbItemName)
        Me.pnlStockTransaction.Controls.Add(Me.cmbItemGroup)
        Me.pnlStockTransaction.Controls.Add(Me.cmbTransactionType)
        Me.pnlStockTransaction.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlStockTransaction.Location = New System.Drawing.Point(11, 70)
        Me.pnlStockTransaction.Name = "pnlStockTransaction"
        Me.pnlStockTransaction.Size = New System.Drawing.Size(468, 314)
        Me.pnlStockTransaction.TabIndex = 1
        '
        'cmbConsumption
        '
        Me.cmbConsumption.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbConsumption.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbConsumption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConsumption.Enabled = False
        Me.cmbConsumption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbConsumption.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbConsumption.FormattingEnabled = True
        Me.cmbConsumption.Location = New System.Drawing.Point(170, 260)
        Me.cmbConsumption.Name = "cmbConsumption"
        Me.cmbConsumption.Size = New System.Drawing.Size(282, 25)
        Me.cmbConsumption.TabIndex = 15
        Me.cmbConsumption.Visible = False
        '
        'chkConsumption
        '
        Me.chkConsumption.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkConsumption.Location = New System.Drawing.Point(15, 260)
        Me.chkConsumption.Name = "chkConsumption"
        Me.chkConsumption.Size = New System.Drawing.Size(149, 24)
        Me.chkConsumption.TabIndex = 14
        Me.chkConsumption.Text = "C&onsumption"
        Me.chkConsumption.UseVisualStyleBackColor = True
        '
        'lblToDate
        '
        Me.lblToDate.BackColor = System.Drawing.Color.White
        Me.lblToDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblToDate.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToDate.Location = New System.Drawing.Point(302, 16)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(150, 30)
        Me.lblToDate.TabIndex = 1
        Me.lblToDate.Text = "..."
        Me.lblToDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttpStockTransaction.SetToolTip(Me.lblToDate, "Modify Date [Ctrl + 2]")
        '
        'lblFromDate
        '
        Me.lblFromDate.BackColor = System.Drawing.Color.White
        Me.lblFromDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFromDate.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFromDate.Location = New System.Drawing.Point(15, 16)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(150, 30)
        Me.lblFromDate.TabIndex = 0
        Me.lblFromDate.Text = "..."
        Me.lblFromDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttpStockTransaction.SetToolTip(Me.lblFromDate, "Modify Date [Ctrl + 1]")
        '
        'chkItemName
        '
        Me.chkItemName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkItemName.Location = New System.Drawing.Point(15, 229)
        Me.chkItemName.Name = "chkItemName"
        Me.chkItemName.Size = New System.Drawing.Size(149, 24)
        Me.chkItemName.TabIndex = 12
        Me.chkItemName.Text = "&Item name"
        Me.chkItemName.UseVisualStyleBackColor = True
        '
        'cmbItemSubgroup
        '
        Me.cmbItemSubgroup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbItemSubgroup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbItemSubgroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemSubgroup.Enabled = False
        Me.cmbItemSubgroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbItemSubgroup.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemSubgroup.FormattingEnabled = True
        Me.cmbItemSubgroup.Location = New System.Drawing.Point(170, 198)
        Me.cmbItemSubgroup.Name = "cmbItemSubgroup"
        Me.cmbItemSubgroup.Size = New System.Drawing.Size(282, 25)
        Me.cmbItemSubgroup.TabIndex = 11
        '
        'cmbItemCategory
        '
        Me.cmbItemCategory.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbItemCategory.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbItemCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemCategory.Enabled = False
        Me.cmbItemCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbItemCategory.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemCategory.FormattingEnabled = True
        Me.cmbItemCategory.Location = New System.Drawing.Point(170, 136)
        Me.cmbItemCategory.Name = "cmbItemCategory"
        Me.cmbItemCategory.Size = New System.Drawing.Size(282, 25)
        Me.cmbItemCategory.TabIndex = 7
        '
        'chkSubgroupItems
        '
        Me.chkSubgroupItems.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkSubgroupItems.Location = New System.Drawing.Point(15, 198)
        Me.chkSubgroupItems.Name = "chkSubgroupItems"
        Me.chkSubgroupItems.Size = New System.Drawing.Size(149, 24)
        Me.chkSubgroupItems.TabIndex = 10
        Me.chkSubgroupItems.Text = "&Subgroup"
        Me.chkSubgroupItems.UseVisualStyleBackColor = True
        '
        'chkGroupItems
        '
        Me.chkGroupItems.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkGroupItems.Location = New System.Drawing.Point(15, 167)
        Me.chkGroupItems.Name = "chkGroupItems"
        Me.chkGroupItems.Size = New System.Drawing.Size(149, 24)
        Me.chkGroupItems.TabIndex = 8
        Me.chkGroupItems.Text = "&Group"
        Me.chkGroupItems.UseVisualStyleBackColor = True
        '
        'chkCategory
        '
        Me.chkCategory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkCategory.Location = New System.Drawing.Point(15, 136)
        Me.chkCategory.Name = "chkCategory"
        Me.chkCategory.Size = New System.Drawing.Size(149, 24)
        Me.chkCategory.TabIndex = 6
        Me.chkCategory.Text = "&Category"
        Me.chkCategory.UseVisualStyleBackColor = True
        '
        'chkLocation
        '
        Me.chkLocation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkLocation.Location = New System.Drawing.Point(15, 105)
        Me.chkLocation.Name = "chkLocation"
        Me.chkLocation.Size = New System.Drawing.Size(149, 24)
        Me.chkLocation.TabIndex = 4
        Me.chkLocation.Text = "&Location"
        Me.chkLocation.UseVisualStyleBackColor = True
        '
        'chkTransactionType
        '
        Me.chkTransactionType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkTransactionType.Location = New System.Drawing.Point(15, 74)
        Me.chkTransactionType.Name = "chkTransactionType"
        Me.chkTransactionType.Size = New System.Drawing.Size(149, 24)
        Me.chkTransactionType.TabIndex = 2
        Me.chkTransactionType.Text = "&Transaction"
        Me.chkTransactionType.UseVisualStyleBackColor = True
        '
        'cmbDestination
        '
        Me.cmbDestination.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbDestination.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDestination.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestination.Enabled = False
        Me.cmbDestination.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDestination.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDestination.FormattingEnabled = True
        Me.cmbDestination.Location = New System.Drawing.Point(170, 105)
        Me.cmbDestination.Name = "cmbDestination"
        Me.cmbDestination.Size = New System.Drawing.Size(282, 25)
        Me.cmbDestination.TabIndex = 5
        '
        'cmbItemName
        '
        Me.cmbItemName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbItemName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbItemName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemName.Enabled = False
        Me.cmbItemName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbItemName.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemName.FormattingEnabled = True
        Me.cmbItemName.Location = New System.Drawing.Point(170, 229)
        Me.cmbItemName.Name = "cmbItemName"
        Me.cmbItemName.Size = New System.Drawing.Size(282, 25)
        Me.cmbItemName.TabIndex = 13
        '
        'cmbItemGroup
        '
        Me.cmbItemGroup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbItemGroup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbItemGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemGroup.Enabled = False
        Me.cmbItemGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbItemGroup.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemGroup.FormattingEnabled = True
        Me.cmbItemGroup.Location = New System.Drawing.Point(170, 167)
        Me.cmbItemGroup.Name = "cmbItemGroup"
        Me.cmbItemGroup.Size = New System.Drawing.Size(282, 25)
        Me.cmbItemGroup.TabIndex = 9
        '
        'cmbTransactionType
        '
        Me.cmbTransactionType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbTransactionType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbTransactionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransactionType.Enabled = False
        Me.cmbTransactionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTransactionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTransactionType.FormattingEnabled = True
        Me.cmbTransactionType.Location = New System.Drawing.Point(170, 73)
        Me.cmbTransactionType.Name = "cmbTransactionType"
        Me.cmbTransactionType.Size = New System.Drawing.Size(282, 26)
        Me.cmbTransactionType.TabIndex = 3
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(12, 23)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(467, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Stock Transaction"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ttpStockTransaction
        '
        Me.ttpStockTransaction.IsBalloon = True
        '
        'frmStockReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 470)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlStockTransaction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStockReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stock Transaction"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlStockTransaction.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents pnlStockTransaction As System.Windows.Forms.Panel
    Friend WithEvents cmbTransactionType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbItemGroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmbItemName As System.Windows.Forms.ComboBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmbDestination As System.Windows.Forms.ComboBox
    Friend WithEvents chkCategory As System.Windows.Forms.CheckBox
    Friend WithEvents chkLocation As System.Windows.Forms.CheckBox
    Friend WithEvents chkTransactionType As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupItems As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrint As System.Windows.Forms.Label
    Friend WithEvents ttpStockTransaction As System.Windows.Forms.ToolTip
    Friend WithEvents chkSubgroupItems As System.Windows.Forms.CheckBox
    Friend WithEvents lblExcelSheet As System.Windows.Forms.Label
    Friend WithEvents cmbItemCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents chkItemName As System.Windows.Forms.CheckBox
    Friend WithEvents cmbItemSubgroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmbConsumption As System.Windows.Forms.ComboBox
    Friend WithEvents chkConsumption As System.Windows.Forms.CheckBox
End Class
