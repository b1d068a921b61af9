<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockAnalysisReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockAnalysisReport))
        Me.pnlStockAnalysis = New System.Windows.Forms.Panel
        Me.cmbItem = New System.Windows.Forms.ComboBox
        Me.chkItemLedger = New System.Windows.Forms.CheckBox
        Me.chkConsumption = New System.Windows.Forms.CheckBox
        Me.chkShowPurchaseValuation = New System.Windows.Forms.CheckBox
        Me.cmbPurchasePrice = New System.Windows.Forms.ComboBox
        Me.cmbStockStatement = New System.Windows.Forms.ComboBox
        Me.chkStatement = New System.Windows.Forms.CheckBox
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.lblToDate = New System.Windows.Forms.Label
        Me.lblFromDate = New System.Windows.Forms.Label
        Me.cmbItemSubgroup = New System.Windows.Forms.ComboBox
        Me.cmbItemCategory = New System.Windows.Forms.ComboBox
        Me.chkItemSubGroup = New System.Windows.Forms.CheckBox
        Me.chkItemGroup = New System.Windows.Forms.CheckBox
        Me.chkCategory = New System.Windows.Forms.CheckBox
        Me.chkLocation = New System.Windows.Forms.CheckBox
        Me.cmbItemGroup = New System.Windows.Forms.ComboBox
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblExcelSheet = New System.Windows.Forms.Label
        Me.lblPrint = New System.Windows.Forms.Label
        Me.lblExit = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.ttStockAnalysis = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlStockAnalysis.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlStockAnalysis
        '
        Me.pnlStockAnalysis.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlStockAnalysis.Controls.Add(Me.cmbItem)
        Me.pnlStockAnalysis.Controls.Add(Me.chkItemLedger)
        Me.pnlStockAnalysis.Controls.Add(Me.chkConsumption)
        Me.pnlStockAnalysis.Controls.Add(Me.chkShowPurchaseValuation)
        Me.pnlStockAnalysis.Controls.Add(Me.cmbPurchasePrice)
        Me.pnlStockAnalysis.Controls.Add(Me.cmbStockStatement)
        Me.pnlStockAnalysis.Controls.Add(Me.chkStatement)
        Me.pnlStockAnalysis.Controls.Add(Me.cmbLocation)
        Me.pnlStockAnalysis.Controls.Add(Me.lblToDate)
        Me.pnlStockAnalysis.Controls.Add(Me.lblFromDate)
        Me.pnlStockAnalysis.Controls.Add(Me.cmbItemSubgroup)
        Me.pnlStockAnalysis.Controls.Add(Me.cmbItemCategory)
        Me.pnlStockAnalysis.Controls.Add(Me.chkItemSubGroup)
        Me.pnlStockAnalysis.Controls.Add(Me.chkItemGroup)
        Me.pnlStockAnalysis.Controls.Add(Me.chkCategory)
        Me.pnlStockAnalysis.Controls.Add(Me.chkLocation)
        Me.pnlStockAnalysis.Controls.Add(Me.cmbItemGroup)
        Me.pnlStockAnalysis.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlStockAnalysis.Location = New System.Drawing.Point(11, 70)
        Me.pnlStockAnalysis.Name = "pnlStockAnalysis"
        Me.pnlStockAnalysis.Size = New System.Drawing.Size(468, 314)
        Me.pnlStockAnalysis.TabIndex = 1
        '
        'cmbItem
        '
        Me.cmbItem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbItem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItem.Enabled = False
        Me.cmbItem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbItem.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItem.FormattingEnabled = True
        Me.cmbItem.Location = New System.Drawing.Point(176, 276)
        Me.cmbItem.Name = "cmbItem"
        Me.cmbItem.Size = New System.Drawing.Size(277, 25)
        Me.cmbItem.TabIndex = 16
        '
        'chkItemLedger
        '
        Me.chkItemLedger.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkItemLedger.Location = New System.Drawing.Point(15, 275)
        Me.chkItemLedger.Name = "chkItemLedger"
        Me.chkItemLedger.Size = New System.Drawing.Size(150, 24)
        Me.chkItemLedger.TabIndex = 15
        Me.chkItemLedger.Text = "&Item Ledger"
        Me.chkItemLedger.UseVisualStyleBackColor = True
        '
        'chkConsumption
        '
        Me.chkConsumption.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkConsumption.Location = New System.Drawing.Point(15, 244)
        Me.chkConsumption.Name = "chkConsumption"
        Me.chkConsumption.Size = New System.Drawing.Size(149, 24)
        Me.chkConsumption.TabIndex = 14
        Me.chkConsumption.Text = "C&onsumption"
        Me.chkConsumption.UseVisualStyleBackColor = True
        '
        'chkShowPurchaseValuation
        '
        Me.chkShowPurchaseValuation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkShowPurchaseValuation.Location = New System.Drawing.Point(15, 182)
        Me.chkShowPurchaseValuation.Name = "chkShowPurchaseValuation"
        Me.chkShowPurchaseValuation.Size = New System.Drawing.Size(158, 24)
        Me.chkShowPurchaseValuation.TabIndex = 10
        Me.chkShowPurchaseValuation.Text = "&Valuation Statement"
        Me.chkShowPurchaseValuation.UseVisualStyleBackColor = True
        '
        'cmbPurchasePrice
        '
        Me.cmbPurchasePrice.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPurchasePrice.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPurchasePrice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPurchasePrice.Enabled = False
        Me.cmbPurchasePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPurchasePrice.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPurchasePrice.FormattingEnabled = True
        Me.cmbPurchasePrice.Location = New System.Drawing.Point(176, 182)
        Me.cmbPurchasePrice.Name = "cmbPurchasePrice"
        Me.cmbPurchasePrice.Size = New System.Drawing.Size(277, 25)
        Me.cmbPurchasePrice.TabIndex = 11
        '
        'cmbStockStatement
        '
        Me.cmbStockStatement.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStockStatement.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStockStatement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStockStatement.Enabled = False
        Me.cmbStockStatement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbStockStatement.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStockStatement.FormattingEnabled = True
        Me.cmbStockStatement.Location = New System.Drawing.Point(176, 213)
        Me.cmbStockStatement.Name = "cmbStockStatement"
        Me.cmbStockStatement.Size = New System.Drawing.Size(277, 25)
        Me.cmbStockStatement.TabIndex = 13
        '
        'chkStatement
        '
        Me.chkStatement.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkStatement.Location = New System.Drawing.Point(15, 213)
        Me.chkStatement.Name = "chkStatement"
        Me.chkStatement.Size = New System.Drawing.Size(149, 24)
        Me.chkStatement.TabIndex = 12
        Me.chkStatement.Text = "S&tatement Type"
        Me.chkStatement.UseVisualStyleBackColor = True
        '
        'cmbLocation
        '
        Me.cmbLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Enabled = False
        Me.cmbLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbLocation.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.Location = New System.Drawing.Point(176, 58)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(277, 25)
        Me.cmbLocation.TabIndex = 3
        '
        'lblToDate
        '
        Me.lblToDate.BackColor = System.Drawing.Color.White
        Me.lblToDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblToDate.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToDate.Location = New System.Drawing.Point(303, 16)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(150, 30)
        Me.lblToDate.TabIndex = 1
        Me.lblToDate.Text = "..."
        Me.lblToDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttStockAnalysis.SetToolTip(Me.lblToDate, "Modify Date [Ctrl + 2]")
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
        Me.ttStockAnalysis.SetToolTip(Me.lblFromDate, "Modify Date [Ctrl + 1]")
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
        Me.cmbItemSubgroup.Location = New System.Drawing.Point(176, 151)
        Me.cmbItemSubgroup.Name = "cmbItemSubgroup"
        Me.cmbItemSubgroup.Size = New System.Drawing.Size(277, 25)
        Me.cmbItemSubgroup.TabIndex = 9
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
        Me.cmbItemCategory.Location = New System.Drawing.Point(176, 89)
        Me.cmbItemCategory.Name = "cmbItemCategory"
        Me.cmbItemCategory.Size = New System.Drawing.Size(277, 25)
        Me.cmbItemCategory.TabIndex = 5
        '
        'chkItemSubGroup
        '
        Me.chkItemSubGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkItemSubGroup.Location = New System.Drawing.Point(15, 151)
        Me.chkItemSubGroup.Name = "chkItemSubGroup"
        Me.chkItemSubGroup.Size = New System.Drawing.Size(149, 24)
        Me.chkItemSubGroup.TabIndex = 8
        Me.chkItemSubGroup.Text = "&Subgroup"
        Me.chkItemSubGroup.UseVisualStyleBackColor = True
        '
        'chkItemGroup
        '
        Me.chkItemGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkItemGroup.Location = New System.Drawing.Point(15, 120)
        Me.chkItemGroup.Name = "chkItemGroup"
        Me.chkItemGroup.Size = New System.Drawing.Size(149, 24)
        Me.chkItemGroup.TabIndex = 6
        Me.chkItemGroup.Text = "&Group"
        Me.chkItemGroup.UseVisualStyleBackColor = True
        '
        'chkCategory
        '
        Me.chkCategory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkCategory.Location = New System.Drawing.Point(15, 89)
        Me.chkCategory.Name = "chkCategory"
        Me.chkCategory.Size = New System.Drawing.Size(149, 24)
        Me.chkCategory.TabIndex = 4
        Me.chkCategory.Text = "&Category"
        Me.chkCategory.UseVisualStyleBackColor = True
        '
        'chkLocation
        '
        Me.chkLocation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkLocation.Location = New System.Drawing.Point(15, 58)
        Me.chkLocation.Name = "chkLocation"
        Me.chkLocation.Size = New System.Drawing.Size(149, 24)
        Me.chkLocation.TabIndex = 2
        Me.chkLocation.Text = "&Location"
        Me.chkLocation.UseVisualStyleBackColor = True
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
        Me.cmbItemGroup.Location = New System.Drawing.Point(176, 120)
        Me.cmbItemGroup.Name = "cmbItemGroup"
        Me.cmbItemGroup.Size = New System.Drawing.Size(277, 25)
        Me.cmbItemGroup.TabIndex = 7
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
        Me.ttStockAnalysis.SetToolTip(Me.lblExcelSheet, "Export To CSV [Ctrl + E]")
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
        Me.ttStockAnalysis.SetToolTip(Me.lblPrint, "Print [Ctrl + P]")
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
        Me.ttStockAnalysis.SetToolTip(Me.lblExit, "Close [Esc]")
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(12, 23)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(397, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Stock Analysis"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ttStockAnalysis
        '
        Me.ttStockAnalysis.IsBalloon = True
        '
        'frmStockAnalysisReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 470)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlStockAnalysis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStockAnalysisReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stock Analysis"
        Me.pnlStockAnalysis.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlStockAnalysis As System.Windows.Forms.Panel
    Friend WithEvents cmbStockStatement As System.Windows.Forms.ComboBox
    Friend WithEvents chkStatement As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents cmbItemSubgroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmbItemCategory As System.Windows.Forms.ComboBox
    Friend WithEvents chkItemSubGroup As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemGroup As System.Windows.Forms.CheckBox
    Friend WithEvents chkCategory As System.Windows.Forms.CheckBox
    Friend WithEvents chkLocation As System.Windows.Forms.CheckBox
    Friend WithEvents cmbItemGroup As System.Windows.Forms.ComboBox
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblExcelSheet As System.Windows.Forms.Label
    Friend WithEvents lblPrint As System.Windows.Forms.Label
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents ttStockAnalysis As System.Windows.Forms.ToolTip
    Friend WithEvents chkShowPurchaseValuation As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPurchasePrice As System.Windows.Forms.ComboBox
    Friend WithEvents chkConsumption As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemLedger As System.Windows.Forms.CheckBox
    Friend WithEvents cmbItem As System.Windows.Forms.ComboBox
End Class
