<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTax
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTax))
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pnlTax = New System.Windows.Forms.Panel
        Me.cmdSaveTax = New System.Windows.Forms.Button
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.lblAmountCaption = New System.Windows.Forms.Label
        Me.lblResultCount = New System.Windows.Forms.Label
        Me.lblTaxTypeCaption = New System.Windows.Forms.Label
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView
        Me.colPurchaseTAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTaxID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTaxTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTaxAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsTaxRemove = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.cmbTaxTypeID = New System.Windows.Forms.ComboBox
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblExit = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.ttTax = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTax.SuspendLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsTaxRemove.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(19, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(460, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Tax"
        '
        'pnlTax
        '
        Me.pnlTax.BackColor = System.Drawing.Color.Silver
        Me.pnlTax.Controls.Add(Me.cmdSaveTax)
        Me.pnlTax.Controls.Add(Me.txtAmount)
        Me.pnlTax.Controls.Add(Me.lblAmountCaption)
        Me.pnlTax.Controls.Add(Me.lblResultCount)
        Me.pnlTax.Controls.Add(Me.lblTaxTypeCaption)
        Me.pnlTax.Controls.Add(Me.dgvSearchResult)
        Me.pnlTax.Controls.Add(Me.cmbTaxTypeID)
        Me.pnlTax.Location = New System.Drawing.Point(11, 70)
        Me.pnlTax.Name = "pnlTax"
        Me.pnlTax.Size = New System.Drawing.Size(468, 314)
        Me.pnlTax.TabIndex = 1
        '
        'cmdSaveTax
        '
        Me.cmdSaveTax.BackColor = System.Drawing.Color.White
        Me.cmdSaveTax.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSaveTax.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSaveTax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveTax.Image = My.Resources.Resources.WZSAVE11
        Me.cmdSaveTax.Location = New System.Drawing.Point(411, 266)
        Me.cmdSaveTax.Name = "cmdSaveTax"
        Me.cmdSaveTax.Size = New System.Drawing.Size(23, 25)
        Me.cmdSaveTax.TabIndex = 5
        Me.ttTax.SetToolTip(Me.cmdSaveTax, "Save Tax")
        Me.cmdSaveTax.UseVisualStyleBackColor = False
        '
        'txtAmount
        '
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmount.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(311, 266)
        Me.txtAmount.MaxLength = 100
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(98, 25)
        Me.txtAmount.TabIndex = 4
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAmountCaption
        '
        Me.lblAmountCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblAmountCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmountCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmountCaption.ForeColor = System.Drawing.Color.White
        Me.lblAmountCaption.Location = New System.Drawing.Point(312, 20)
        Me.lblAmountCaption.Name = "lblAmountCaption"
        Me.lblAmountCaption.Size = New System.Drawing.Size(122, 24)
        Me.lblAmountCaption.TabIndex = 1
        Me.lblAmountCaption.Tag = ""
        Me.lblAmountCaption.Text = "Amount"
        Me.lblAmountCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblResultCount
        '
        Me.lblResultCount.BackColor = System.Drawing.Color.Transparent
        Me.lblResultCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultCount.Location = New System.Drawing.Point(511, 508)
        Me.lblResultCount.Name = "lblResultCount"
        Me.lblResultCount.Size = New System.Drawing.Size(453, 23)
        Me.lblResultCount.TabIndex = 13
        Me.lblResultCount.Text = "0 Result(s) Found"
        Me.lblResultCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxTypeCaption
        '
        Me.lblTaxTypeCaption.BackColor = System.Drawing.Color.Maroon
        Me.lblTaxTypeCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTaxTypeCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxTypeCaption.ForeColor = System.Drawing.Color.White
        Me.lblTaxTypeCaption.Location = New System.Drawing.Point(35, 20)
        Me.lblTaxTypeCaption.Name = "lblTaxTypeCaption"
        Me.lblTaxTypeCaption.Size = New System.Drawing.Size(276, 24)
        Me.lblTaxTypeCaption.TabIndex = 0
        Me.lblTaxTypeCaption.Tag = ""
        Me.lblTaxTypeCaption.Text = "Tax Type"
        Me.lblTaxTypeCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.dgvSearchResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPurchaseTAutoID, Me.colTaxID, Me.colTaxTitle, Me.colTaxAmount})
        Me.dgvSearchResult.ContextMenuStrip = Me.cmsTaxRemove
        Me.dgvSearchResult.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSearchResult.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvSearchResult.EnableHeadersVisualStyles = False
        Me.dgvSearchResult.Location = New System.Drawing.Point(35, 45)
        Me.dgvSearchResult.MultiSelect = False
        Me.dgvSearchResult.Name = "dgvSearchResult"
        Me.dgvSearchResult.ReadOnly = True
        Me.dgvSearchResult.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSearchResult.RowHeadersVisible = False
        Me.dgvSearchResult.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSearchResult.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvSearchResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSearchResult.Size = New System.Drawing.Size(399, 216)
        Me.dgvSearchResult.TabIndex = 2
        Me.dgvSearchResult.TabStop = False
        '
        'colPurchaseTAutoID
        '
        Me.colPurchaseTAutoID.DataPropertyName = "PurchaseTAutoID"
        Me.colPurchaseTAutoID.HeaderText = "PurchaseTAutoID"
        Me.colPurchaseTAutoID.Name = "colPurchaseTAutoID"
        Me.colPurchaseTAutoID.ReadOnly = True
        Me.colPurchaseTAutoID.Visible = False
        '
        'colTaxID
        '
        Me.colTaxID.DataPropertyName = "TaxID"
        Me.colTaxID.HeaderText = "TaxID"
        Me.colTaxID.Name = "colTaxID"
        Me.colTaxID.ReadOnly = True
        Me.colTaxID.Visible = False
        '
        'colTaxTitle
        '
        Me.colTaxTitle.DataPropertyName = "TaxTitle"
        Me.colTaxTitle.HeaderText = "TaxTitle"
        Me.colTaxTitle.Name = "colTaxTitle"
        Me.colTaxTitle.ReadOnly = True
        Me.colTaxTitle.Width = 276
        '
        'colTaxAmount
        '
        Me.colTaxAmount.DataPropertyName = "TaxAmount"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colTaxAmount.DefaultCellStyle = DataGridViewCellStyle5
        Me.colTaxAmount.HeaderText = "TaxAmount"
        Me.colTaxAmount.Name = "colTaxAmount"
        Me.colTaxAmount.ReadOnly = True
        Me.colTaxAmount.Width = 122
        '
        'cmsTaxRemove
        '
        Me.cmsTaxRemove.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemove})
        Me.cmsTaxRemove.Name = "cmsTaxRemove"
        Me.cmsTaxRemove.Size = New System.Drawing.Size(118, 26)
        '
        'tsmRemove
        '
        Me.tsmRemove.Name = "tsmRemove"
        Me.tsmRemove.Size = New System.Drawing.Size(117, 22)
        Me.tsmRemove.Text = "Remove"
        '
        'cmbTaxTypeID
        '
        Me.cmbTaxTypeID.BackColor = System.Drawing.Color.White
        Me.cmbTaxTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTaxTypeID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbTaxTypeID.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTaxTypeID.ForeColor = System.Drawing.Color.Black
        Me.cmbTaxTypeID.FormattingEnabled = True
        Me.cmbTaxTypeID.Location = New System.Drawing.Point(35, 266)
        Me.cmbTaxTypeID.Name = "cmbTaxTypeID"
        Me.cmbTaxTypeID.Size = New System.Drawing.Size(274, 28)
        Me.cmbTaxTypeID.TabIndex = 3
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 400)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(492, 70)
        Me.pnlFooter.TabIndex = 5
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
        Me.ttTax.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(178, 22)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(235, 27)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ttTax
        '
        Me.ttTax.IsBalloon = True
        '
        'frmTax
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 470)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlTax)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(ComponentResourceManager.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTax"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tax"
        Me.pnlTax.ResumeLayout(False)
        Me.pnlTax.PerformLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsTaxRemove.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlTax As System.Windows.Forms.Panel
    Friend WithEvents cmbTaxTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblAmountCaption As System.Windows.Forms.Label
    Friend WithEvents lblResultCount As System.Windows.Forms.Label
    Friend WithEvents lblTaxTypeCaption As System.Windows.Forms.Label
    Friend WithEvents dgvSearchResult As System.Windows.Forms.DataGridView
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents cmdSaveTax As System.Windows.Forms.Button
    Friend WithEvents ttTax As System.Windows.Forms.ToolTip
    Friend WithEvents cmsTaxRemove As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colPurchaseTAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTaxID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTaxTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTaxAmount As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
