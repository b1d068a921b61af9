<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocationDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocationDetails))
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.txtLocationType = New System.Windows.Forms.TextBox
        Me.txtLocationTitle = New System.Windows.Forms.TextBox
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.txtSearchCategory = New System.Windows.Forms.TextBox
        Me.lblLocationCategory = New System.Windows.Forms.Label
        Me.cmdSaveLocation = New System.Windows.Forms.Button
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblLocationType = New System.Windows.Forms.Label
        Me.lbldgvLocationCategoryCaption = New System.Windows.Forms.Label
        Me.lbldgvLocationTitleCaption = New System.Windows.Forms.Label
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView
        Me.colLocationAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLocationTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLocationType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLocationCategory = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsLocaton = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.ttLocationDetails = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblExit = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblStatus = New System.Windows.Forms.Label
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.pnlInput = New System.Windows.Forms.Panel
        Me.pnlMain.SuspendLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsLocaton.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInput.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDescription
        '
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescription.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(618, 4)
        Me.txtDescription.MaxLength = 300
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(320, 25)
        Me.txtDescription.TabIndex = 4
        '
        'txtLocationType
        '
        Me.txtLocationType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLocationType.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocationType.Location = New System.Drawing.Point(215, 4)
        Me.txtLocationType.MaxLength = 50
        Me.txtLocationType.Name = "txtLocationType"
        Me.txtLocationType.Size = New System.Drawing.Size(200, 25)
        Me.txtLocationType.TabIndex = 1
        '
        'txtLocationTitle
        '
        Me.txtLocationTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLocationTitle.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocationTitle.Location = New System.Drawing.Point(13, 4)
        Me.txtLocationTitle.MaxLength = 50
        Me.txtLocationTitle.Name = "txtLocationTitle"
        Me.txtLocationTitle.Size = New System.Drawing.Size(201, 25)
        Me.txtLocationTitle.TabIndex = 0
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlInput)
        Me.pnlMain.Controls.Add(Me.lblDescription)
        Me.pnlMain.Controls.Add(Me.lblLocationType)
        Me.pnlMain.Controls.Add(Me.lbldgvLocationCategoryCaption)
        Me.pnlMain.Controls.Add(Me.lbldgvLocationTitleCaption)
        Me.pnlMain.Controls.Add(Me.dgvSearchResult)
        Me.pnlMain.Location = New System.Drawing.Point(16, 80)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(986, 550)
        Me.pnlMain.TabIndex = 0
        '
        'txtSearchCategory
        '
        Me.txtSearchCategory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchCategory.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchCategory.Location = New System.Drawing.Point(416, 4)
        Me.txtSearchCategory.MaxLength = 50
        Me.txtSearchCategory.Name = "txtSearchCategory"
        Me.txtSearchCategory.Size = New System.Drawing.Size(67, 25)
        Me.txtSearchCategory.TabIndex = 2
        '
        'lblLocationCategory
        '
        Me.lblLocationCategory.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLocationCategory.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationCategory.Location = New System.Drawing.Point(484, 5)
        Me.lblLocationCategory.Name = "lblLocationCategory"
        Me.lblLocationCategory.Size = New System.Drawing.Size(131, 23)
        Me.lblLocationCategory.TabIndex = 3
        Me.lblLocationCategory.Text = "Select Category [F6]"
        Me.lblLocationCategory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSaveLocation
        '
        Me.cmdSaveLocation.BackColor = System.Drawing.Color.White
        Me.cmdSaveLocation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSaveLocation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSaveLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveLocation.Image = My.Resources.Resources.WZSAVE11
        Me.cmdSaveLocation.Location = New System.Drawing.Point(940, 4)
        Me.cmdSaveLocation.Name = "cmdSaveLocation"
        Me.cmdSaveLocation.Size = New System.Drawing.Size(23, 25)
        Me.cmdSaveLocation.TabIndex = 5
        Me.ttLocationDetails.SetToolTip(Me.cmdSaveLocation, "Save Location [Ctrl + S]")
        Me.cmdSaveLocation.UseVisualStyleBackColor = False
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Maroon
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.White
        Me.lblDescription.Location = New System.Drawing.Point(622, 35)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(346, 24)
        Me.lblDescription.TabIndex = 3
        Me.lblDescription.Tag = ""
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLocationType
        '
        Me.lblLocationType.BackColor = System.Drawing.Color.Maroon
        Me.lblLocationType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLocationType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationType.ForeColor = System.Drawing.Color.White
        Me.lblLocationType.Location = New System.Drawing.Point(220, 35)
        Me.lblLocationType.Name = "lblLocationType"
        Me.lblLocationType.Size = New System.Drawing.Size(200, 24)
        Me.lblLocationType.TabIndex = 1
        Me.lblLocationType.Tag = ""
        Me.lblLocationType.Text = "Type"
        Me.lblLocationType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvLocationCategoryCaption
        '
        Me.lbldgvLocationCategoryCaption.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvLocationCategoryCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldgvLocationCategoryCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvLocationCategoryCaption.ForeColor = System.Drawing.Color.White
        Me.lbldgvLocationCategoryCaption.Location = New System.Drawing.Point(421, 35)
        Me.lbldgvLocationCategoryCaption.Name = "lbldgvLocationCategoryCaption"
        Me.lbldgvLocationCategoryCaption.Size = New System.Drawing.Size(200, 24)
        Me.lbldgvLocationCategoryCaption.TabIndex = 2
        Me.lbldgvLocationCategoryCaption.Tag = ""
        Me.lbldgvLocationCategoryCaption.Text = "Category"
        Me.lbldgvLocationCategoryCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvLocationTitleCaption
        '
        Me.lbldgvLocationTitleCaption.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvLocationTitleCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldgvLocationTitleCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvLocationTitleCaption.ForeColor = System.Drawing.Color.White
        Me.lbldgvLocationTitleCaption.Location = New System.Drawing.Point(18, 35)
        Me.lbldgvLocationTitleCaption.Name = "lbldgvLocationTitleCaption"
        Me.lbldgvLocationTitleCaption.Size = New System.Drawing.Size(201, 24)
        Me.lbldgvLocationTitleCaption.TabIndex = 0
        Me.lbldgvLocationTitleCaption.Tag = ""
        Me.lbldgvLocationTitleCaption.Text = "Title"
        Me.lbldgvLocationTitleCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.dgvSearchResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLocationAutoID, Me.colLocationTitle, Me.colLocationType, Me.colLocationCategory, Me.colDescription})
        Me.dgvSearchResult.ContextMenuStrip = Me.cmsLocaton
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
        Me.dgvSearchResult.Location = New System.Drawing.Point(18, 60)
        Me.dgvSearchResult.MultiSelect = False
        Me.dgvSearchResult.Name = "dgvSearchResult"
        Me.dgvSearchResult.ReadOnly = True
        Me.dgvSearchResult.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSearchResult.RowHeadersVisible = False
        Me.dgvSearchResult.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSearchResult.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvSearchResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSearchResult.Size = New System.Drawing.Size(950, 447)
        Me.dgvSearchResult.TabIndex = 4
        Me.dgvSearchResult.TabStop = False
        '
        'colLocationAutoID
        '
        Me.colLocationAutoID.DataPropertyName = "LocationAutoID"
        Me.colLocationAutoID.HeaderText = "LocationAutoID"
        Me.colLocationAutoID.Name = "colLocationAutoID"
        Me.colLocationAutoID.ReadOnly = True
        Me.colLocationAutoID.Visible = False
        '
        'colLocationTitle
        '
        Me.colLocationTitle.DataPropertyName = "LocationTitle"
        Me.colLocationTitle.HeaderText = "LocationTitle"
        Me.colLocationTitle.Name = "colLocationTitle"
        Me.colLocationTitle.ReadOnly = True
        Me.colLocationTitle.Width = 200
        '
        'colLocationType
        '
        Me.colLocationType.DataPropertyName = "LocationType"
        Me.colLocationType.HeaderText = "LocationType"
        Me.colLocationType.Name = "colLocationType"
        Me.colLocationType.ReadOnly = True
        Me.colLocationType.Width = 201
        '
        'colLocationCategory
        '
        Me.colLocationCategory.DataPropertyName = "LocationCategory"
        Me.colLocationCategory.HeaderText = "LocationCategory"
        Me.colLocationCategory.Name = "colLocationCategory"
        Me.colLocationCategory.ReadOnly = True
        Me.colLocationCategory.Width = 201
        '
        'colDescription
        '
        Me.colDescription.DataPropertyName = "Description"
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.ReadOnly = True
        Me.colDescription.Width = 348
        '
        'cmsLocaton
        '
        Me.cmsLocaton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemoveLocation})
        Me.cmsLocaton.Name = "cmsLocaton"
        Me.cmsLocaton.Size = New System.Drawing.Size(118, 26)
        '
        'tsmRemoveLocation
        '
        Me.tsmRemoveLocation.Name = "tsmRemoveLocation"
        Me.tsmRemoveLocation.Size = New System.Drawing.Size(117, 22)
        Me.tsmRemoveLocation.Text = "Remove"
        '
        'ttLocationDetails
        '
        Me.ttLocationDetails.IsBalloon = True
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
        Me.ttLocationDetails.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 110
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(358, 24)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(366, 27)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.picLogo)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1018, 80)
        Me.pnlTop.TabIndex = 111
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(504, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Manage Locations"
        '
        'picLogo
        '
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Right
        Me.picLogo.Location = New System.Drawing.Point(918, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(100, 80)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 103
        Me.picLogo.TabStop = False
        '
        'pnlInput
        '
        Me.pnlInput.Controls.Add(Me.lblLocationCategory)
        Me.pnlInput.Controls.Add(Me.txtSearchCategory)
        Me.pnlInput.Controls.Add(Me.txtLocationTitle)
        Me.pnlInput.Controls.Add(Me.txtLocationType)
        Me.pnlInput.Controls.Add(Me.cmdSaveLocation)
        Me.pnlInput.Controls.Add(Me.txtDescription)
        Me.pnlInput.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInput.Location = New System.Drawing.Point(0, 516)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Size = New System.Drawing.Size(986, 34)
        Me.pnlInput.TabIndex = 6
        '
        'frmLocationDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmLocationDetails"
        Me.Text = "Manage Locations"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlMain.ResumeLayout(False)
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsLocaton.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInput.ResumeLayout(False)
        Me.pnlInput.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtLocationType As System.Windows.Forms.TextBox
    Friend WithEvents txtLocationTitle As System.Windows.Forms.TextBox
    Friend WithEvents dgvSearchResult As System.Windows.Forms.DataGridView
    Friend WithEvents lbldgvLocationCategoryCaption As System.Windows.Forms.Label
    Friend WithEvents lbldgvLocationTitleCaption As System.Windows.Forms.Label
    Friend WithEvents ttLocationDetails As System.Windows.Forms.ToolTip
    Friend WithEvents cmsLocaton As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmRemoveLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblLocationType As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents cmdSaveLocation As System.Windows.Forms.Button
    Friend WithEvents colLocationAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocationTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocationType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocationCategory As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtSearchCategory As System.Windows.Forms.TextBox
    Friend WithEvents lblLocationCategory As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlInput As System.Windows.Forms.Panel
End Class
