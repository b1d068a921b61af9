<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManagePriceList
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManagePriceList))
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.lblSearch = New System.Windows.Forms.Label
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView
        Me.colPriceListAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPriceListTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colExpiryDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colIsSystemDefined = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPriceListTitleID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsRemovePriceList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemovePriceListTitle = New System.Windows.Forms.ToolStripMenuItem
        Me.lblResultCount = New System.Windows.Forms.Label
        Me.lblSearchType = New System.Windows.Forms.Label
        Me.lblSearchTitle = New System.Windows.Forms.Label
        Me.lblPriceListTitle = New System.Windows.Forms.Label
        Me.gbWeekDays = New System.Windows.Forms.GroupBox
        Me.chkSunday = New System.Windows.Forms.CheckBox
        Me.chkThursday = New System.Windows.Forms.CheckBox
        Me.chkSaturday = New System.Windows.Forms.CheckBox
        Me.chkMonday = New System.Windows.Forms.CheckBox
        Me.chkFriday = New System.Windows.Forms.CheckBox
        Me.chkWednesday = New System.Windows.Forms.CheckBox
        Me.chkTuesday = New System.Windows.Forms.CheckBox
        Me.gbPriceListScheduleDate = New System.Windows.Forms.GroupBox
        Me.lblExpiryDate = New System.Windows.Forms.Label
        Me.dtpExpiryDate = New System.Windows.Forms.DateTimePicker
        Me.dtpActivationDate = New System.Windows.Forms.DateTimePicker
        Me.lblActivationDate = New System.Windows.Forms.Label
        Me.gbPriceListTiming = New System.Windows.Forms.GroupBox
        Me.dtpEndTime = New System.Windows.Forms.DateTimePicker
        Me.dtpStartTime = New System.Windows.Forms.DateTimePicker
        Me.lblEndTime = New System.Windows.Forms.Label
        Me.lblStartTime = New System.Windows.Forms.Label
        Me.txtPriceListTitle = New System.Windows.Forms.TextBox
        Me.chkIsDefault = New System.Windows.Forms.CheckBox
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.chkIsPause = New System.Windows.Forms.CheckBox
        Me.chkIsForce = New System.Windows.Forms.CheckBox
        Me.lblSystemDefinedPriceList = New System.Windows.Forms.Label
        Me.ttPriceList = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblAddNew = New System.Windows.Forms.Label
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.lblExit = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblStatus = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pnlRight.SuspendLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsRemovePriceList.SuspendLayout()
        Me.gbWeekDays.SuspendLayout()
        Me.gbPriceListScheduleDate.SuspendLayout()
        Me.gbPriceListTiming.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRight.Controls.Add(Me.lblSearch)
        Me.pnlRight.Controls.Add(Me.txtSearch)
        Me.pnlRight.Controls.Add(Me.dgvSearchResult)
        Me.pnlRight.Controls.Add(Me.lblResultCount)
        Me.pnlRight.Controls.Add(Me.lblSearchType)
        Me.pnlRight.Controls.Add(Me.lblSearchTitle)
        Me.pnlRight.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlRight.Location = New System.Drawing.Point(529, 80)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(480, 550)
        Me.pnlRight.TabIndex = 1
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.White
        Me.lblSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSearch.Image = My.Resources.Resources.WZFIND
        Me.lblSearch.Location = New System.Drawing.Point(311, 22)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(26, 23)
        Me.lblSearch.TabIndex = 1
        Me.ttPriceList.SetToolTip(Me.lblSearch, "Find [Ctrl + F]")
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(14, 22)
        Me.txtSearch.MaxLength = 20
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(291, 25)
        Me.txtSearch.TabIndex = 0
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
        Me.dgvSearchResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPriceListAutoID, Me.colPriceListTitle, Me.colExpiryDate, Me.colIsSystemDefined, Me.colPriceListTitleID})
        Me.dgvSearchResult.ContextMenuStrip = Me.cmsRemovePriceList
        Me.dgvSearchResult.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvSearchResult.EnableHeadersVisualStyles = False
        Me.dgvSearchResult.Location = New System.Drawing.Point(14, 91)
        Me.dgvSearchResult.MultiSelect = False
        Me.dgvSearchResult.Name = "dgvSearchResult"
        Me.dgvSearchResult.ReadOnly = True
        Me.dgvSearchResult.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSearchResult.RowHeadersVisible = False
        Me.dgvSearchResult.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSearchResult.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvSearchResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSearchResult.Size = New System.Drawing.Size(453, 413)
        Me.dgvSearchResult.TabIndex = 4
        Me.dgvSearchResult.TabStop = False
        '
        'colPriceListAutoID
        '
        Me.colPriceListAutoID.DataPropertyName = "PriceListAutoID"
        Me.colPriceListAutoID.HeaderText = "ResultAutoID"
        Me.colPriceListAutoID.Name = "colPriceListAutoID"
        Me.colPriceListAutoID.ReadOnly = True
        Me.colPriceListAutoID.Visible = False
        '
        'colPriceListTitle
        '
        Me.colPriceListTitle.DataPropertyName = "PriceListTitle"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colPriceListTitle.DefaultCellStyle = DataGridViewCellStyle1
        Me.colPriceListTitle.HeaderText = "ResultTitle"
        Me.colPriceListTitle.Name = "colPriceListTitle"
        Me.colPriceListTitle.ReadOnly = True
        Me.colPriceListTitle.Width = 291
        '
        'colExpiryDate
        '
        Me.colExpiryDate.DataPropertyName = "ExpiryDate"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Format = "dd MMM yyyy"
        Me.colExpiryDate.DefaultCellStyle = DataGridViewCellStyle2
        Me.colExpiryDate.HeaderText = "ExpiryDate"
        Me.colExpiryDate.Name = "colExpiryDate"
        Me.colExpiryDate.ReadOnly = True
        Me.colExpiryDate.Width = 160
        '
        'colIsSystemDefined
        '
        Me.colIsSystemDefined.DataPropertyName = "IsSystemDefined"
        Me.colIsSystemDefined.HeaderText = "SystemDefined"
        Me.colIsSystemDefined.Name = "colIsSystemDefined"
        Me.colIsSystemDefined.ReadOnly = True
        Me.colIsSystemDefined.Visible = False
        '
        'colPriceListTitleID
        '
        Me.colPriceListTitleID.DataPropertyName = "PriceListTitleID"
        Me.colPriceListTitleID.HeaderText = "PriceListTitleID"
        Me.colPriceListTitleID.Name = "colPriceListTitleID"
        Me.colPriceListTitleID.ReadOnly = True
        Me.colPriceListTitleID.Visible = False
        '
        'cmsRemovePriceList
        '
        Me.cmsRemovePriceList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemovePriceListTitle})
        Me.cmsRemovePriceList.Name = "cmsDeletePriceList"
        Me.cmsRemovePriceList.Size = New System.Drawing.Size(162, 26)
        '
        'tsmRemovePriceListTitle
        '
        Me.tsmRemovePriceListTitle.Name = "tsmRemovePriceListTitle"
        Me.tsmRemovePriceListTitle.Size = New System.Drawing.Size(161, 22)
        Me.tsmRemovePriceListTitle.Text = "Remove [Delete]"
        '
        'lblResultCount
        '
        Me.lblResultCount.BackColor = System.Drawing.Color.Transparent
        Me.lblResultCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultCount.Location = New System.Drawing.Point(14, 509)
        Me.lblResultCount.Name = "lblResultCount"
        Me.lblResultCount.Size = New System.Drawing.Size(453, 23)
        Me.lblResultCount.TabIndex = 5
        Me.lblResultCount.Text = "0 Result (s) Count"
        Me.lblResultCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSearchType
        '
        Me.lblSearchType.BackColor = System.Drawing.Color.Maroon
        Me.lblSearchType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchType.ForeColor = System.Drawing.Color.White
        Me.lblSearchType.Location = New System.Drawing.Point(307, 66)
        Me.lblSearchType.Name = "lblSearchType"
        Me.lblSearchType.Size = New System.Drawing.Size(160, 24)
        Me.lblSearchType.TabIndex = 3
        Me.lblSearchType.Tag = ""
        Me.lblSearchType.Text = "Expiry Date"
        Me.lblSearchType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSearchTitle
        '
        Me.lblSearchTitle.BackColor = System.Drawing.Color.Maroon
        Me.lblSearchTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchTitle.ForeColor = System.Drawing.Color.White
        Me.lblSearchTitle.Location = New System.Drawing.Point(14, 66)
        Me.lblSearchTitle.Name = "lblSearchTitle"
        Me.lblSearchTitle.Size = New System.Drawing.Size(291, 24)
        Me.lblSearchTitle.TabIndex = 2
        Me.lblSearchTitle.Tag = ""
        Me.lblSearchTitle.Text = "Price List Title"
        Me.lblSearchTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPriceListTitle
        '
        Me.lblPriceListTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceListTitle.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceListTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceListTitle.Location = New System.Drawing.Point(49, 24)
        Me.lblPriceListTitle.Name = "lblPriceListTitle"
        Me.lblPriceListTitle.Size = New System.Drawing.Size(126, 20)
        Me.lblPriceListTitle.TabIndex = 0
        Me.lblPriceListTitle.Tag = "PRICE LIST TITLE"
        Me.lblPriceListTitle.Text = "&Price List Title"
        Me.lblPriceListTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbWeekDays
        '
        Me.gbWeekDays.BackColor = System.Drawing.Color.Transparent
        Me.gbWeekDays.Controls.Add(Me.chkSunday)
        Me.gbWeekDays.Controls.Add(Me.chkThursday)
        Me.gbWeekDays.Controls.Add(Me.chkSaturday)
        Me.gbWeekDays.Controls.Add(Me.chkMonday)
        Me.gbWeekDays.Controls.Add(Me.chkFriday)
        Me.gbWeekDays.Controls.Add(Me.chkWednesday)
        Me.gbWeekDays.Controls.Add(Me.chkTuesday)
        Me.gbWeekDays.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbWeekDays.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbWeekDays.Location = New System.Drawing.Point(49, 76)
        Me.gbWeekDays.Name = "gbWeekDays"
        Me.gbWeekDays.Size = New System.Drawing.Size(166, 277)
        Me.gbWeekDays.TabIndex = 2
        Me.gbWeekDays.TabStop = False
        Me.gbWeekDays.Text = "Available On"
        '
        'chkSunday
        '
        Me.chkSunday.AutoSize = True
        Me.chkSunday.BackColor = System.Drawing.Color.Transparent
        Me.chkSunday.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkSunday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSunday.Location = New System.Drawing.Point(29, 35)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Size = New System.Drawing.Size(66, 24)
        Me.chkSunday.TabIndex = 0
        Me.chkSunday.Tag = "SUNDAY"
        Me.chkSunday.Text = "Su&nday"
        Me.chkSunday.UseVisualStyleBackColor = False
        '
        'chkThursday
        '
        Me.chkThursday.AutoSize = True
        Me.chkThursday.BackColor = System.Drawing.Color.Transparent
        Me.chkThursday.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkThursday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkThursday.Location = New System.Drawing.Point(29, 167)
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.Size = New System.Drawing.Size(77, 24)
        Me.chkThursday.TabIndex = 4
        Me.chkThursday.Tag = "THURSDAY"
        Me.chkThursday.Text = "T&hursday"
        Me.chkThursday.UseVisualStyleBackColor = False
        '
        'chkSaturday
        '
        Me.chkSaturday.AutoSize = True
        Me.chkSaturday.BackColor = System.Drawing.Color.Transparent
        Me.chkSaturday.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkSaturday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaturday.Location = New System.Drawing.Point(30, 233)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Size = New System.Drawing.Size(73, 24)
        Me.chkSaturday.TabIndex = 6
        Me.chkSaturday.Tag = "SATURDAY"
        Me.chkSaturday.Text = "&Saturday"
        Me.chkSaturday.UseVisualStyleBackColor = False
        '
        'chkMonday
        '
        Me.chkMonday.AutoSize = True
        Me.chkMonday.BackColor = System.Drawing.Color.Transparent
        Me.chkMonday.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkMonday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMonday.Location = New System.Drawing.Point(30, 68)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Size = New System.Drawing.Size(69, 24)
        Me.chkMonday.TabIndex = 1
        Me.chkMonday.Tag = "MONDAY"
        Me.chkMonday.Text = "&Monday"
        Me.chkMonday.UseVisualStyleBackColor = False
        '
        'chkFriday
        '
        Me.chkFriday.AutoSize = True
        Me.chkFriday.BackColor = System.Drawing.Color.Transparent
        Me.chkFriday.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkFriday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFriday.Location = New System.Drawing.Point(30, 200)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Size = New System.Drawing.Size(59, 24)
        Me.chkFriday.TabIndex = 5
        Me.chkFriday.Tag = "FRIDAY"
        Me.chkFriday.Text = "&Friday"
        Me.chkFriday.UseVisualStyleBackColor = False
        '
        'chkWednesday
        '
        Me.chkWednesday.AutoSize = True
        Me.chkWednesday.BackColor = System.Drawing.Color.Transparent
        Me.chkWednesday.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkWednesday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWednesday.Location = New System.Drawing.Point(29, 134)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.Size = New System.Drawing.Size(89, 24)
        Me.chkWednesday.TabIndex = 3
        Me.chkWednesday.Tag = "WEDNESDAY"
        Me.chkWednesday.Text = "&Wednesday"
        Me.chkWednesday.UseVisualStyleBackColor = False
        '
        'chkTuesday
        '
        Me.chkTuesday.AutoSize = True
        Me.chkTuesday.BackColor = System.Drawing.Color.Transparent
        Me.chkTuesday.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkTuesday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTuesday.Location = New System.Drawing.Point(29, 101)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Size = New System.Drawing.Size(73, 24)
        Me.chkTuesday.TabIndex = 2
        Me.chkTuesday.Tag = "TUESDAY"
        Me.chkTuesday.Text = "&Tuesday"
        Me.chkTuesday.UseVisualStyleBackColor = False
        '
        'gbPriceListScheduleDate
        '
        Me.gbPriceListScheduleDate.BackColor = System.Drawing.Color.Transparent
        Me.gbPriceListScheduleDate.Controls.Add(Me.lblExpiryDate)
        Me.gbPriceListScheduleDate.Controls.Add(Me.dtpExpiryDate)
        Me.gbPriceListScheduleDate.Controls.Add(Me.dtpActivationDate)
        Me.gbPriceListScheduleDate.Controls.Add(Me.lblActivationDate)
        Me.gbPriceListScheduleDate.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbPriceListScheduleDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbPriceListScheduleDate.Location = New System.Drawing.Point(221, 76)
        Me.gbPriceListScheduleDate.Name = "gbPriceListScheduleDate"
        Me.gbPriceListScheduleDate.Size = New System.Drawing.Size(235, 125)
        Me.gbPriceListScheduleDate.TabIndex = 3
        Me.gbPriceListScheduleDate.TabStop = False
        Me.gbPriceListScheduleDate.Text = "Schedule Date"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.BackColor = System.Drawing.Color.Transparent
        Me.lblExpiryDate.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(16, 72)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(83, 21)
        Me.lblExpiryDate.TabIndex = 2
        Me.lblExpiryDate.Tag = "EXPIRY"
        Me.lblExpiryDate.Text = "E&xpiry"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpExpiryDate
        '
        Me.dtpExpiryDate.CustomFormat = "dd MMM yyyy"
        Me.dtpExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiryDate.Location = New System.Drawing.Point(108, 68)
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.dtpExpiryDate.Size = New System.Drawing.Size(109, 25)
        Me.dtpExpiryDate.TabIndex = 3
        '
        'dtpActivationDate
        '
        Me.dtpActivationDate.CustomFormat = "dd MMM yyyy"
        Me.dtpActivationDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpActivationDate.Location = New System.Drawing.Point(109, 28)
        Me.dtpActivationDate.Name = "dtpActivationDate"
        Me.dtpActivationDate.Size = New System.Drawing.Size(109, 25)
        Me.dtpActivationDate.TabIndex = 1
        '
        'lblActivationDate
        '
        Me.lblActivationDate.BackColor = System.Drawing.Color.Transparent
        Me.lblActivationDate.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivationDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActivationDate.Location = New System.Drawing.Point(20, 28)
        Me.lblActivationDate.Name = "lblActivationDate"
        Me.lblActivationDate.Size = New System.Drawing.Size(83, 21)
        Me.lblActivationDate.TabIndex = 0
        Me.lblActivationDate.Tag = "ACTIVATION"
        Me.lblActivationDate.Text = "&Activation"
        Me.lblActivationDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbPriceListTiming
        '
        Me.gbPriceListTiming.BackColor = System.Drawing.Color.Transparent
        Me.gbPriceListTiming.Controls.Add(Me.dtpEndTime)
        Me.gbPriceListTiming.Controls.Add(Me.dtpStartTime)
        Me.gbPriceListTiming.Controls.Add(Me.lblEndTime)
        Me.gbPriceListTiming.Controls.Add(Me.lblStartTime)
        Me.gbPriceListTiming.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbPriceListTiming.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbPriceListTiming.Location = New System.Drawing.Point(221, 225)
        Me.gbPriceListTiming.Name = "gbPriceListTiming"
        Me.gbPriceListTiming.Size = New System.Drawing.Size(235, 128)
        Me.gbPriceListTiming.TabIndex = 4
        Me.gbPriceListTiming.TabStop = False
        Me.gbPriceListTiming.Text = "Timing"
        '
        'dtpEndTime
        '
        Me.dtpEndTime.CustomFormat = "HH:mm"
        Me.dtpEndTime.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndTime.Location = New System.Drawing.Point(108, 76)
        Me.dtpEndTime.Name = "dtpEndTime"
        Me.dtpEndTime.ShowUpDown = True
        Me.dtpEndTime.Size = New System.Drawing.Size(109, 25)
        Me.dtpEndTime.TabIndex = 3
        Me.dtpEndTime.Value = New Date(2010, 3, 8, 0, 0, 0, 0)
        '
        'dtpStartTime
        '
        Me.dtpStartTime.CustomFormat = "HH:mm"
        Me.dtpStartTime.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartTime.Location = New System.Drawing.Point(108, 36)
        Me.dtpStartTime.Name = "dtpStartTime"
        Me.dtpStartTime.ShowUpDown = True
        Me.dtpStartTime.Size = New System.Drawing.Size(109, 25)
        Me.dtpStartTime.TabIndex = 1
        Me.dtpStartTime.Value = New Date(2010, 3, 9, 0, 0, 0, 0)
        '
        'lblEndTime
        '
        Me.lblEndTime.BackColor = System.Drawing.Color.Transparent
        Me.lblEndTime.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndTime.Location = New System.Drawing.Point(10, 78)
        Me.lblEndTime.Name = "lblEndTime"
        Me.lblEndTime.Size = New System.Drawing.Size(89, 20)
        Me.lblEndTime.TabIndex = 2
        Me.lblEndTime.Tag = "END TIME"
        Me.lblEndTime.Text = "&End Time"
        Me.lblEndTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStartTime
        '
        Me.lblStartTime.BackColor = System.Drawing.Color.Transparent
        Me.lblStartTime.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartTime.Location = New System.Drawing.Point(10, 36)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(89, 21)
        Me.lblStartTime.TabIndex = 0
        Me.lblStartTime.Tag = "START TIME"
        Me.lblStartTime.Text = "Sta&rt Time"
        Me.lblStartTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPriceListTitle
        '
        Me.txtPriceListTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPriceListTitle.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriceListTitle.Location = New System.Drawing.Point(181, 22)
        Me.txtPriceListTitle.MaxLength = 50
        Me.txtPriceListTitle.Name = "txtPriceListTitle"
        Me.txtPriceListTitle.Size = New System.Drawing.Size(275, 25)
        Me.txtPriceListTitle.TabIndex = 1
        '
        'chkIsDefault
        '
        Me.chkIsDefault.AutoSize = True
        Me.chkIsDefault.BackColor = System.Drawing.Color.Transparent
        Me.chkIsDefault.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkIsDefault.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIsDefault.Location = New System.Drawing.Point(49, 406)
        Me.chkIsDefault.Name = "chkIsDefault"
        Me.chkIsDefault.Size = New System.Drawing.Size(111, 24)
        Me.chkIsDefault.TabIndex = 5
        Me.chkIsDefault.Tag = "MARK AS DEFAULT"
        Me.chkIsDefault.Text = "Mark As &Default"
        Me.chkIsDefault.UseVisualStyleBackColor = False
        Me.chkIsDefault.Visible = False
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlLeft.Controls.Add(Me.chkIsPause)
        Me.pnlLeft.Controls.Add(Me.chkIsForce)
        Me.pnlLeft.Controls.Add(Me.lblSystemDefinedPriceList)
        Me.pnlLeft.Controls.Add(Me.chkIsDefault)
        Me.pnlLeft.Controls.Add(Me.txtPriceListTitle)
        Me.pnlLeft.Controls.Add(Me.gbPriceListTiming)
        Me.pnlLeft.Controls.Add(Me.gbPriceListScheduleDate)
        Me.pnlLeft.Controls.Add(Me.gbWeekDays)
        Me.pnlLeft.Controls.Add(Me.lblPriceListTitle)
        Me.pnlLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlLeft.Location = New System.Drawing.Point(23, 80)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(500, 550)
        Me.pnlLeft.TabIndex = 1
        '
        'chkIsPause
        '
        Me.chkIsPause.AutoSize = True
        Me.chkIsPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkIsPause.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsPause.Location = New System.Drawing.Point(49, 369)
        Me.chkIsPause.Name = "chkIsPause"
        Me.chkIsPause.Size = New System.Drawing.Size(114, 24)
        Me.chkIsPause.TabIndex = 7
        Me.chkIsPause.Text = "Pa&use Price List"
        Me.chkIsPause.UseVisualStyleBackColor = True
        '
        'chkIsForce
        '
        Me.chkIsForce.AutoSize = True
        Me.chkIsForce.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkIsForce.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsForce.Location = New System.Drawing.Point(49, 444)
        Me.chkIsForce.Name = "chkIsForce"
        Me.chkIsForce.Size = New System.Drawing.Size(112, 24)
        Me.chkIsForce.TabIndex = 6
        Me.chkIsForce.Text = "F&orce Price List"
        Me.chkIsForce.UseVisualStyleBackColor = True
        Me.chkIsForce.Visible = False
        '
        'lblSystemDefinedPriceList
        '
        Me.lblSystemDefinedPriceList.BackColor = System.Drawing.Color.Red
        Me.lblSystemDefinedPriceList.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSystemDefinedPriceList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSystemDefinedPriceList.ForeColor = System.Drawing.Color.White
        Me.lblSystemDefinedPriceList.Location = New System.Drawing.Point(0, 481)
        Me.lblSystemDefinedPriceList.Name = "lblSystemDefinedPriceList"
        Me.lblSystemDefinedPriceList.Size = New System.Drawing.Size(500, 69)
        Me.lblSystemDefinedPriceList.TabIndex = 8
        Me.lblSystemDefinedPriceList.Text = "System Defined Price List"
        Me.lblSystemDefinedPriceList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSystemDefinedPriceList.Visible = False
        '
        'ttPriceList
        '
        Me.ttPriceList.IsBalloon = True
        '
        'lblAddNew
        '
        Me.lblAddNew.BackColor = System.Drawing.Color.Transparent
        Me.lblAddNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAddNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblAddNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblAddNew.Image = My.Resources.Resources.New1
        Me.lblAddNew.Location = New System.Drawing.Point(140, 0)
        Me.lblAddNew.Name = "lblAddNew"
        Me.lblAddNew.Size = New System.Drawing.Size(70, 70)
        Me.lblAddNew.TabIndex = 2
        Me.lblAddNew.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttPriceList.SetToolTip(Me.lblAddNew, "Add New [Ctrl + N]")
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
        Me.ttPriceList.SetToolTip(Me.lblUpdate, "Update [Ctrl + S]")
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
        Me.ttPriceList.SetToolTip(Me.lblExit, "Exit [Esc]")
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblStatus)
        Me.pnlFooter.Controls.Add(Me.lblAddNew)
        Me.pnlFooter.Controls.Add(Me.lblUpdate)
        Me.pnlFooter.Controls.Add(Me.lblExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 670)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1018, 70)
        Me.pnlFooter.TabIndex = 10
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(210, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(808, 70)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(919, 1)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(90, 60)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLogo.TabIndex = 107
        Me.picLogo.TabStop = False
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.PictureBox1)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1018, 80)
        Me.pnlTop.TabIndex = 108
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(23, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(504, 23)
        Me.lblTitle.TabIndex = 104
        Me.lblTitle.Text = "Manage Price Lists"
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1.Location = New System.Drawing.Point(918, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 80)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 103
        Me.PictureBox1.TabStop = False
        '
        'ManagePriceList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "ManagePriceList"
        Me.Text = "Manage Price Lists"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsRemovePriceList.ResumeLayout(False)
        Me.gbWeekDays.ResumeLayout(False)
        Me.gbWeekDays.PerformLayout()
        Me.gbPriceListScheduleDate.ResumeLayout(False)
        Me.gbPriceListTiming.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeft.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents lblPriceListTitle As System.Windows.Forms.Label
    Friend WithEvents gbWeekDays As System.Windows.Forms.GroupBox
    Friend WithEvents chkSunday As System.Windows.Forms.CheckBox
    Friend WithEvents chkThursday As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonday As System.Windows.Forms.CheckBox
    Friend WithEvents chkFriday As System.Windows.Forms.CheckBox
    Friend WithEvents chkWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents gbPriceListScheduleDate As System.Windows.Forms.GroupBox
    Friend WithEvents lblExpiryDate As System.Windows.Forms.Label
    Friend WithEvents dtpExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpActivationDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblActivationDate As System.Windows.Forms.Label
    Friend WithEvents gbPriceListTiming As System.Windows.Forms.GroupBox
    Friend WithEvents dtpEndTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEndTime As System.Windows.Forms.Label
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents txtPriceListTitle As System.Windows.Forms.TextBox
    Friend WithEvents chkIsDefault As System.Windows.Forms.CheckBox
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents lblSystemDefinedPriceList As System.Windows.Forms.Label
    Friend WithEvents ttPriceList As System.Windows.Forms.ToolTip
    Friend WithEvents cmsRemovePriceList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmRemovePriceListTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkIsPause As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsForce As System.Windows.Forms.CheckBox
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents dgvSearchResult As System.Windows.Forms.DataGridView
    Friend WithEvents lblResultCount As System.Windows.Forms.Label
    Friend WithEvents lblSearchType As System.Windows.Forms.Label
    Friend WithEvents lblSearchTitle As System.Windows.Forms.Label
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblAddNew As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents colPriceListAutoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPriceListTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colExpiryDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIsSystemDefined As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPriceListTitleID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
