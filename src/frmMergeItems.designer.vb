<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeItems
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMergeItems))
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.lblSelect = New System.Windows.Forms.Label()
        Me.lblExit = New System.Windows.Forms.Label()
        Me.pnlStockTransaction = New System.Windows.Forms.Panel()
        Me.lblItemMergeWith = New System.Windows.Forms.Label()
        Me.lblItemToMerge = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.ttpStockTransaction = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlFooter.SuspendLayout()
        Me.pnlStockTransaction.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblSelect)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 207)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(492, 70)
        Me.pnlFooter.TabIndex = 2
        '
        'lblSelect
        '
        Me.lblSelect.BackColor = System.Drawing.Color.Transparent
        Me.lblSelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSelect.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblSelect.Image = My.Resources.Resources.Select2
        Me.lblSelect.Location = New System.Drawing.Point(422, 0)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(70, 70)
        Me.lblSelect.TabIndex = 1
        Me.lblSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttpStockTransaction.SetToolTip(Me.lblSelect, "Merge [Enter]")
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
        Me.pnlStockTransaction.Controls.Add(Me.lblItemMergeWith)
        Me.pnlStockTransaction.Controls.Add(Me.lblItemToMerge)
        Me.pnlStockTransaction.Controls.Add(Me.Label1)
        Me.pnlStockTransaction.Controls.Add(Me.lblSource)
        Me.pnlStockTransaction.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlStockTransaction.Location = New System.Drawing.Point(11, 70)
        Me.pnlStockTransaction.Name = "pnlStockTransaction"
        Me.pnlStockTransaction.Size = New System.Drawing.Size(468, 130)
        Me.pnlStockTransaction.TabIndex = 1
        '
        'lblItemMergeWith
        '
        Me.lblItemMergeWith.BackColor = System.Drawing.Color.White
        Me.lblItemMergeWith.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemMergeWith.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemMergeWith.Location = New System.Drawing.Point(92, 69)
        Me.lblItemMergeWith.Name = "lblItemMergeWith"
        Me.lblItemMergeWith.Size = New System.Drawing.Size(350, 34)
        Me.lblItemMergeWith.TabIndex = 8
        Me.lblItemMergeWith.Text = "Select"
        Me.lblItemMergeWith.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemToMerge
        '
        Me.lblItemToMerge.BackColor = System.Drawing.Color.White
        Me.lblItemToMerge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemToMerge.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItemToMerge.Location = New System.Drawing.Point(92, 26)
        Me.lblItemToMerge.Name = "lblItemToMerge"
        Me.lblItemToMerge.Size = New System.Drawing.Size(350, 34)
        Me.lblItemToMerge.TabIndex = 7
        Me.lblItemToMerge.Text = "Select"
        Me.lblItemToMerge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 26)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "With [F7]"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSource
        '
        Me.lblSource.Location = New System.Drawing.Point(10, 30)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(78, 26)
        Me.lblSource.TabIndex = 5
        Me.lblSource.Text = "From [F6]"
        Me.lblSource.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.lblTitle.Text = "Merge Items"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ttpStockTransaction
        '
        Me.ttpStockTransaction.IsBalloon = True
        '
        'frmMergeItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 277)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlStockTransaction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMergeItems"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Merge Items"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlStockTransaction.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents pnlStockTransaction As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents ttpStockTransaction As System.Windows.Forms.ToolTip
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lblItemMergeWith As System.Windows.Forms.Label
    Friend WithEvents lblItemToMerge As System.Windows.Forms.Label
End Class
