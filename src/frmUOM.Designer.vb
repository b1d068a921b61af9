<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUOM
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUOM))
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblExit = New System.Windows.Forms.Label
        Me.cmsRemove = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.lblTitle = New System.Windows.Forms.Label
        Me.ttUOM = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblUOMType = New System.Windows.Forms.Label
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlInput = New System.Windows.Forms.Panel
        Me.txtParentTitle = New System.Windows.Forms.TextBox
        Me.chkIsAvailable = New System.Windows.Forms.CheckBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtConversionRatio = New System.Windows.Forms.TextBox
        Me.chkIsDefault = New System.Windows.Forms.CheckBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.lbldgvIsAvailable = New System.Windows.Forms.Label
        Me.lbldgvIsDefault = New System.Windows.Forms.Label
        Me.lbldgvConversionRatio = New System.Windows.Forms.Label
        Me.lbldgvParentTitle = New System.Windows.Forms.Label
        Me.lbldgvType = New System.Windows.Forms.Label
        Me.lbldgvTitle = New System.Windows.Forms.Label
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView
        Me.colUOMID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUOMTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUOMType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUOMParentTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colConversionRatio = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colIsDefault = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colIsAvailable = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAvailable = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDefault = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.pnlFooter.SuspendLayout()
        Me.cmsRemove.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlInput.SuspendLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 11
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(70, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(948, 70)
        Me.lblStatus.TabIndex = 1
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.ttUOM.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'cmsRemove
        '
        Me.cmsRemove.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemove})
        Me.cmsRemove.Name = "cmsRemove"
        Me.cmsRemove.Size = New System.Drawing.Size(118, 26)
        '
        'tsmRemove
        '
        Me.tsmRemove.Name = "tsmRemove"
        Me.tsmRemove.Size = New System.Drawing.Size(117, 22)
        Me.tsmRemove.Text = "Remove"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(504, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Unit of Measurement"
        '
        'ttUOM
        '
        Me.ttUOM.IsBalloon = True
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.White
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.WZSAVE11
        Me.cmdSave.Location = New System.Drawing.Point(945, 5)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(23, 25)
        Me.cmdSave.TabIndex = 15
        Me.ttUOM.SetToolTip(Me.cmdSave, "Update [Ctrl + S]")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'lblUOMType
        '
        Me.lblUOMType.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUOMType.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUOMType.Location = New System.Drawing.Point(289, 6)
        Me.lblUOMType.Name = "lblUOMType"
        Me.lblUOMType.Size = New System.Drawing.Size(131, 23)
        Me.lblUOMType.TabIndex = 10
        Me.lblUOMType.Text = "Select Type [F6]"
        Me.lblUOMType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttUOM.SetToolTip(Me.lblUOMType, "Select UOM Type [F6]")
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlInput)
        Me.pnlMain.Controls.Add(Me.lbldgvIsAvailable)
        Me.pnlMain.Controls.Add(Me.lbldgvIsDefault)
        Me.pnlMain.Controls.Add(Me.lbldgvConversionRatio)
        Me.pnlMain.Controls.Add(Me.lbldgvParentTitle)
        Me.pnlMain.Controls.Add(Me.lbldgvType)
        Me.pnlMain.Controls.Add(Me.lbldgvTitle)
        Me.pnlMain.Controls.Add(Me.dgvSearchResult)
        Me.pnlMain.Location = New System.Drawing.Point(16, 80)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(986, 550)
        Me.pnlMain.TabIndex = 1
        '
        'pnlInput
        '
        Me.pnlInput.Controls.Add(Me.txtParentTitle)
        Me.pnlInput.Controls.Add(Me.chkIsAvailable)
        Me.pnlInput.Controls.Add(Me.txtTitle)
        Me.pnlInput.Controls.Add(Me.txtConversionRatio)
        Me.pnlInput.Controls.Add(Me.chkIsDefault)
        Me.pnlInput.Controls.Add(Me.cmdSave)
        Me.pnlInput.Controls.Add(Me.lblUOMType)
        Me.pnlInput.Controls.Add(Me.txtSearch)
        Me.pnlInput.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInput.Location = New System.Drawing.Point(0, 514)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Size = New System.Drawing.Size(986, 36)
        Me.pnlInput.TabIndex = 16
        '
        'txtParentTitle
        '
        Me.txtParentTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtParentTitle.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParentTitle.Location = New System.Drawing.Point(421, 5)
        Me.txtParentTitle.MaxLength = 50
        Me.txtParentTitle.Name = "txtParentTitle"
        Me.txtParentTitle.Size = New System.Drawing.Size(200, 25)
        Me.txtParentTitle.TabIndex = 11
        '
        'chkIsAvailable
        '
        Me.chkIsAvailable.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsAvailable.Location = New System.Drawing.Point(758, 5)
        Me.chkIsAvailable.Name = "chkIsAvailable"
        Me.chkIsAvailable.Size = New System.Drawing.Size(87, 24)
        Me.chkIsAvailable.TabIndex = 14
        Me.chkIsAvailable.Text = "&Available"
        Me.chkIsAvailable.UseVisualStyleBackColor = True
        '
        'txtTitle
        '
        Me.txtTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTitle.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.Location = New System.Drawing.Point(18, 5)
        Me.txtTitle.MaxLength = 50
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(201, 25)
        Me.txtTitle.TabIndex = 8
        '
        'txtConversionRatio
        '
        Me.txtConversionRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConversionRatio.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConversionRatio.Location = New System.Drawing.Point(623, 5)
        Me.txtConversionRatio.MaxLength = 300
        Me.txtConversionRatio.Name = "txtConversionRatio"
        Me.txtConversionRatio.Size = New System.Drawing.Size(129, 25)
        Me.txtConversionRatio.TabIndex = 12
        Me.txtConversionRatio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkIsDefault
        '
        Me.chkIsDefault.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsDefault.Location = New System.Drawing.Point(848, 5)
        Me.chkIsDefault.Name = "chkIsDefault"
        Me.chkIsDefault.Size = New System.Drawing.Size(91, 24)
        Me.chkIsDefault.TabIndex = 13
        Me.chkIsDefault.Text = "&Default"
        Me.chkIsDefault.UseVisualStyleBackColor = True
        Me.chkIsDefault.Visible = False
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(221, 5)
        Me.txtSearch.MaxLength = 50
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(67, 25)
        Me.txtSearch.TabIndex = 9
        '
        'lbldgvIsAvailable
        '
        Me.lbldgvIsAvailable.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvIsAvailable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldgvIsAvailable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvIsAvailable.ForeColor = System.Drawing.Color.White
        Me.lbldgvIsAvailable.Location = New System.Drawing.Point(753, 35)
        Me.lbldgvIsAvailable.Name = "lbldgvIsAvailable"
        Me.lbldgvIsAvailable.Size = New System.Drawing.Size(107, 24)
        Me.lbldgvIsAvailable.TabIndex = 6
        Me.lbldgvIsAvailable.Tag = ""
        Me.lbldgvIsAvailable.Text = "Available"
        Me.lbldgvIsAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvIsDefault
        '
        Me.lbldgvIsDefault.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvIsDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldgvIsDefault.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvIsDefault.ForeColor = System.Drawing.Color.White
        Me.lbldgvIsDefault.Location = New System.Drawing.Point(861, 35)
        Me.lbldgvIsDefault.Name = "lbldgvIsDefault"
        Me.lbldgvIsDefault.Size = New System.Drawing.Size(107, 24)
        Me.lbldgvIsDefault.TabIndex = 5
        Me.lbldgvIsDefault.Tag = ""
        Me.lbldgvIsDefault.Text = "Default"
        Me.lbldgvIsDefault.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvConversionRatio
        '
        Me.lbldgvConversionRatio.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvConversionRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldgvConversionRatio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvConversionRatio.ForeColor = System.Drawing.Color.White
        Me.lbldgvConversionRatio.Location = New System.Drawing.Point(622, 35)
        Me.lbldgvConversionRatio.Name = "lbldgvConversionRatio"
        Me.lbldgvConversionRatio.Size = New System.Drawing.Size(130, 24)
        Me.lbldgvConversionRatio.TabIndex = 4
        Me.lbldgvConversionRatio.Tag = ""
        Me.lbldgvConversionRatio.Text = "Conversion Ratio"
        Me.lbldgvConversionRatio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvParentTitle
        '
        Me.lbldgvParentTitle.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvParentTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldgvParentTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvParentTitle.ForeColor = System.Drawing.Color.White
        Me.lbldgvParentTitle.Location = New System.Drawing.Point(421, 35)
        Me.lbldgvParentTitle.Name = "lbldgvParentTitle"
        Me.lbldgvParentTitle.Size = New System.Drawing.Size(200, 24)
        Me.lbldgvParentTitle.TabIndex = 3
        Me.lbldgvParentTitle.Tag = ""
        Me.lbldgvParentTitle.Text = "Parent Title"
        Me.lbldgvParentTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvType
        '
        Me.lbldgvType.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldgvType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvType.ForeColor = System.Drawing.Color.White
        Me.lbldgvType.Location = New System.Drawing.Point(220, 35)
        Me.lbldgvType.Name = "lbldgvType"
        Me.lbldgvType.Size = New System.Drawing.Size(200, 24)
        Me.lbldgvType.TabIndex = 2
        Me.lbldgvType.Tag = ""
        Me.lbldgvType.Text = "Type"
        Me.lbldgvType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldgvTitle
        '
        Me.lbldgvTitle.BackColor = System.Drawing.Color.Maroon
        Me.lbldgvTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldgvTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldgvTitle.ForeColor = System.Drawing.Color.White
        Me.lbldgvTitle.Location = New System.Drawing.Point(18, 35)
        Me.lbldgvTitle.Name = "lbldgvTitle"
        Me.lbldgvTitle.Size = New System.Drawing.Size(201, 24)
        Me.lbldgvTitle.TabIndex = 1
        Me.lbldgvTitle.Tag = ""
        Me.lbldgvTitle.Text = "Title"
        Me.lbldgvTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.dgvSearchResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colUOMID, Me.colUOMTitle, Me.colUOMType, Me.colUOMParentTitle, Me.colConversionRatio, Me.colIsDefault, Me.colIsAvailable, Me.colAvailable, Me.colDefault})
        Me.dgvSearchResult.ContextMenuStrip = Me.cmsRemove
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
        Me.dgvSearchResult.Size = New System.Drawing.Size(950, 448)
        Me.dgvSearchResult.TabIndex = 7
        Me.dgvSearchResult.TabStop = False
        '
        'colUOMID
        '
        Me.colUOMID.DataPropertyName = "UOMID"
        Me.colUOMID.HeaderText = "UOMID"
        Me.colUOMID.Name = "colUOMID"
        Me.colUOMID.ReadOnly = True
        Me.colUOMID.Visible = False
        '
        'colUOMTitle
        '
        Me.colUOMTitle.DataPropertyName = "UOMTitle"
        Me.colUOMTitle.HeaderText = "UOMTitle"
        Me.colUOMTitle.Name = "colUOMTitle"
        Me.colUOMTitle.ReadOnly = True
        Me.colUOMTitle.Width = 201
        '
        'colUOMType
        '
        Me.colUOMType.DataPropertyName = "UOMType"
        Me.colUOMType.HeaderText = "UOMType"
        Me.colUOMType.Name = "colUOMType"
        Me.colUOMType.ReadOnly = True
        Me.colUOMType.Width = 201
        '
        'colUOMParentTitle
        '
        Me.colUOMParentTitle.DataPropertyName = "UOMParentTitle"
        Me.colUOMParentTitle.HeaderText = "UOMParentTitle"
        Me.colUOMParentTitle.Name = "colUOMParentTitle"
        Me.colUOMParentTitle.ReadOnly = True
        Me.colUOMParentTitle.Width = 201
        '
        'colConversionRatio
        '
        Me.colConversionRatio.DataPropertyName = "ConversionRatio"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colConversionRatio.DefaultCellStyle = DataGridViewCellStyle2
        Me.colConversionRatio.HeaderText = "ConversionRatio"
        Me.colConversionRatio.Name = "colConversionRatio"
        Me.colConversionRatio.ReadOnly = True
        Me.colConversionRatio.Width = 131
        '
        'colIsDefault
        '
        Me.colIsDefault.DataPropertyName = "IsDefault"
        Me.colIsDefault.HeaderText = "IsDefault"
        Me.colIsDefault.Name = "colIsDefault"
        Me.colIsDefault.ReadOnly = True
        Me.colIsDefault.Visible = False
        '
        'colIsAvailable
        '
        Me.colIsAvailable.DataPropertyName = "IsAvailable"
        Me.colIsAvailable.HeaderText = "IsAvailable"
        Me.colIsAvailable.Name = "colIsAvailable"
        Me.colIsAvailable.ReadOnly = True
        Me.colIsAvailable.Visible = False
        '
        'colAvailable
        '
        Me.colAvailable.DataPropertyName = "Available"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colAvailable.DefaultCellStyle = DataGridViewCellStyle3
        Me.colAvailable.HeaderText = "Available"
        Me.colAvailable.Name = "colAvailable"
        Me.colAvailable.ReadOnly = True
        Me.colAvailable.Width = 108
        '
        'colDefault
        '
        Me.colDefault.DataPropertyName = "Default"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDefault.DefaultCellStyle = DataGridViewCellStyle4
        Me.colDefault.HeaderText = "Default"
        Me.colDefault.Name = "colDefault"
        Me.colDefault.ReadOnly = True
        Me.colDefault.Width = 108
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.picLogo)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1018, 80)
        Me.pnlTop.TabIndex = 12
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
        'frmUOM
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
        Me.Name = "frmUOM"
        Me.Text = "Unit of Measurement"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlFooter.ResumeLayout(False)
        Me.cmsRemove.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlInput.ResumeLayout(False)
        Me.pnlInput.PerformLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents ttUOM As System.Windows.Forms.ToolTip
    Friend WithEvents cmsRemove As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblUOMType As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lbldgvConversionRatio As System.Windows.Forms.Label
    Friend WithEvents lbldgvParentTitle As System.Windows.Forms.Label
    Friend WithEvents txtConversionRatio As System.Windows.Forms.TextBox
    Friend WithEvents txtParentTitle As System.Windows.Forms.TextBox
    Friend WithEvents lbldgvType As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lbldgvTitle As System.Windows.Forms.Label
    Friend WithEvents dgvSearchResult As System.Windows.Forms.DataGridView
    Friend WithEvents lbldgvIsAvailable As System.Windows.Forms.Label
    Friend WithEvents lbldgvIsDefault As System.Windows.Forms.Label
    Friend WithEvents chkIsDefault As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsAvailable As System.Windows.Forms.CheckBox
    Friend WithEvents colUOMID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUOMTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUOMType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUOMParentTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConversionRatio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIsDefault As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIsAvailable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAvailable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDefault As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlInput As System.Windows.Forms.Panel
End Class
