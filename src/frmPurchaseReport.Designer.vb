<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchaseReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchaseReport))
        Me.pnlStockTransaction = New System.Windows.Forms.Panel()
        Me.chkItemsWithLastPurchaseReference = New System.Windows.Forms.CheckBox()
        Me.chkIncludeItemDetails = New System.Windows.Forms.CheckBox()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.chkItemName = New System.Windows.Forms.CheckBox()
        Me.chkSupplier = New System.Windows.Forms.CheckBox()
        Me.cmbSupplier = New System.Windows.Forms.ComboBox()
        Me.cmbItemName = New System.Windows.Forms.ComboBox()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.lblExcelSheet = New System.Windows.Forms.Label()
        Me.lblPrint = New System.Windows.Forms.Label()
        Me.lblReturn = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.ttPurchaseReport = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkReferenceType = New System.Windows.Forms.CheckBox()
        Me.cmbReferenceType = New System.Windows.Forms.ComboBox()
        Me.pnlStockTransaction.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlStockTransaction
        '
        Me.pnlStockTransaction.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlStockTransaction.Controls.Add(Me.chkReferenceType)
        Me.pnlStockTransaction.Controls.Add(Me.cmbReferenceType)
        Me.pnlStockTransaction.Controls.Add(Me.chkItemsWithLastPurchaseReference)
        Me.pnlStockTransaction.Controls.Add(Me.chkIncludeItemDetails)
        Me.pnlStockTransaction.Controls.Add(Me.lblToDate)
        Me.pnlStockTransaction.Controls.Add(Me.lblFromDate)
        Me.pnlStockTransaction.Controls.Add(Me.chkItemName)
        Me.pnlStockTransaction.Controls.Add(Me.chkSupplier)
        Me.pnlStockTransaction.Controls.Add(Me.cmbSupplier)
        Me.pnlStockTransaction.Controls.Add(Me.cmbItemName)
        Me.pnlStockTransaction.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlStockTransaction.Location = New System.Drawing.Point(11, 70)
        Me.pnlStockTransaction.Name = "pnlStockTransaction"
        Me.pnlStockTransaction.Size = New System.Drawing.Size(468, 314)
        Me.pnlStockTransaction.TabIndex = 1
        '
        'chkItemsWithLastPurchaseReference
        '
        Me.chkItemsWithLastPurchaseReference.AutoSize = True
        Me.chkItemsWithLastPurchaseReference.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkItemsWithLastPurchaseReference.Location = New System.Drawing.Point(19, 224)
        Me.chkItemsWithLastPurchaseReference.Name = "chkItemsWithLastPurchaseReference"
        Me.chkItemsWithLastPurchaseReference.Size = New System.Drawing.Size(240, 24)
        Me.chkItemsWithLastPurchaseReference.TabIndex = 11
        Me.chkItemsWithLastPurchaseReference.Text = "Item &List with Last Purchase Reference"
        Me.chkItemsWithLastPurchaseReference.UseVisualStyleBackColor = True
        '
        'chkIncludeItemDetails
        '
        Me.chkIncludeItemDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkIncludeItemDetails.Location = New System.Drawing.Point(19, 185)
        Me.chkIncludeItemDetails.Name = "chkIncludeItemDetails"
        Me.chkIncludeItemDetails.Size = New System.Drawing.Size(167, 24)
        Me.chkIncludeItemDetails.TabIndex = 10
        Me.chkIncludeItemDetails.Text = "Included Item &Details"
        Me.chkIncludeItemDetails.UseVisualStyleBackColor = True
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
        Me.ttPurchaseReport.SetToolTip(Me.lblToDate, "Modify Date [Ctrl + 2]")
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
        Me.ttPurchaseReport.SetToolTip(Me.lblFromDate, "Modify Date [Ctrl + 1]")
        '
        'chkItemName
        '
        Me.chkItemName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkItemName.Location = New System.Drawing.Point(19, 146)
        Me.chkItemName.Name = "chkItemName"
        Me.chkItemName.Size = New System.Drawing.Size(167, 24)
        Me.chkItemName.TabIndex = 6
        Me.chkItemName.Text = "&Item name"
        Me.chkItemName.UseVisualStyleBackColor = True
        '
        'chkSupplier
        '
        Me.chkSupplier.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkSupplier.Location = New System.Drawing.Point(19, 107)
        Me.chkSupplier.Name = "chkSupplier"
        Me.chkSupplier.Size = New System.Drawing.Size(167, 24)
        Me.chkSupplier.TabIndex = 4
        Me.chkSupplier.Text = "&Supplier"
        Me.chkSupplier.UseVisualStyleBackColor = True
        '
        'cmbSupplier
        '
        Me.cmbSupplier.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbSupplier.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSupplier.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSupplier.FormattingEnabled = True
        Me.cmbSupplier.Location = New System.Drawing.Point(195, 107)
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(262, 25)
        Me.cmbSupplier.TabIndex = 5
        '
        'cmbItemName
        '
        Me.cmbItemName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbItemName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbItemName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbItemName.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemName.FormattingEnabled = True
        Me.cmbItemName.Location = New System.Drawing.Point(195, 146)
        Me.cmbItemName.Name = "cmbItemName"
        Me.cmbItemName.Size = New System.Drawing.Size(262, 25)
        Me.cmbItemName.TabIndex = 7
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblExcelSheet)
        Me.pnlFooter.Controls.Add(Me.lblPrint)
        Me.pnlFooter.Controls.Add(Me.lblReturn)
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
        Me.lblExcelSheet.Image = My.Resources.Excel
        Me.lblExcelSheet.Location = New System.Drawing.Point(354, 0)
        Me.lblExcelSheet.Name = "lblExcelSheet"
        Me.lblExcelSheet.Size = New System.Drawing.Size(69, 70)
        Me.lblExcelSheet.TabIndex = 1
        Me.lblExcelSheet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchaseReport.SetToolTip(Me.lblExcelSheet, "Export To CSV [Ctrl + E]")
        '
        'lblPrint
        '
        Me.lblPrint.BackColor = System.Drawing.Color.Transparent
        Me.lblPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPrint.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblPrint.Enabled = False
        Me.lblPrint.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrint.Image = My.Resources.Print
        Me.lblPrint.Location = New System.Drawing.Point(423, 0)
        Me.lblPrint.Name = "lblPrint"
        Me.lblPrint.Size = New System.Drawing.Size(69, 70)
        Me.lblPrint.TabIndex = 0
        Me.lblPrint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchaseReport.SetToolTip(Me.lblPrint, "Print [Ctrl + P]")
        '
        'lblReturn
        '
        Me.lblReturn.BackColor = System.Drawing.Color.Transparent
        Me.lblReturn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblReturn.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblReturn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblReturn.Image = My.Resources._Return
        Me.lblReturn.Location = New System.Drawing.Point(0, 0)
        Me.lblReturn.Name = "lblReturn"
        Me.lblReturn.Size = New System.Drawing.Size(69, 70)
        Me.lblReturn.TabIndex = 0
        Me.lblReturn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPurchaseReport.SetToolTip(Me.lblReturn, "Close [Esc]")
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
        Me.lblTitle.Text = "Purchase Reports"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ttPurchaseReport
        '
        Me.ttPurchaseReport.IsBalloon = True
        '
        'chkReferenceType
        '
        Me.chkReferenceType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkReferenceType.Location = New System.Drawing.Point(19, 68)
        Me.chkReferenceType.Name = "chkReferenceType"
        Me.chkReferenceType.Size = New System.Drawing.Size(167, 24)
        Me.chkReferenceType.TabIndex = 12
        Me.chkReferenceType.Text = "&Reference Type"
        Me.chkReferenceType.UseVisualStyleBackColor = True
        '
        'cmbReferenceType
        '
        Me.cmbReferenceType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbReferenceType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbReferenceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReferenceType.Enabled = False
        Me.cmbReferenceType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbReferenceType.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReferenceType.FormattingEnabled = True
        Me.cmbReferenceType.Location = New System.Drawing.Point(195, 68)
        Me.cmbReferenceType.Name = "cmbReferenceType"
        Me.cmbReferenceType.Size = New System.Drawing.Size(262, 25)
        Me.cmbReferenceType.TabIndex = 13
        '
        'frmPurchaseReport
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
        Me.Name = "frmPurchaseReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Purchase Reports"
        Me.pnlStockTransaction.ResumeLayout(False)
        Me.pnlStockTransaction.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlStockTransaction As System.Windows.Forms.Panel
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents chkItemName As System.Windows.Forms.CheckBox
    Friend WithEvents chkSupplier As System.Windows.Forms.CheckBox
    Friend WithEvents cmbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents cmbItemName As System.Windows.Forms.ComboBox
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblExcelSheet As System.Windows.Forms.Label
    Friend WithEvents lblPrint As System.Windows.Forms.Label
    Friend WithEvents lblReturn As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents ttPurchaseReport As System.Windows.Forms.ToolTip
    Friend WithEvents chkIncludeItemDetails As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemsWithLastPurchaseReference As System.Windows.Forms.CheckBox
    Friend WithEvents chkReferenceType As System.Windows.Forms.CheckBox
    Friend WithEvents cmbReferenceType As System.Windows.Forms.ComboBox
End Class
