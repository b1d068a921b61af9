' Shows and edits per-item stock levels for one location (department) and financial year, and
' saves them one row at a time. On load, the location, the database date and the year ID are
' fixed. LoadStockLevel then builds one grid row for every stockable item matching the search
' text, filling in any stored levels. UpdateData checks each row and passes it to SetDataToObject,
' which writes it through a StockLevel object. lblTitle.Tag carries the department ID shared by
' loading, saving and location switching, and ExportToExcel writes the grid's available rows to
' CSV.
Imports System.Data.SqlClient
Imports LiveLineD20

Public Class frmStockLevel
    ''' <summary>
    ''' Holds the StockLevel object for the row most recently saved; it is replaced on every save
    ''' and cleared when the form closes.
    ''' </summary>
    Private _StockLevel As StockLevel
    ''' <summary>
    ''' Financial-year ID derived from the database date at load; it filters the stored levels and
    ''' is stamped on every save.
    ''' </summary>
    Private _YearID As String = Nothing
    Private _MySQL As String = Nothing
    ''' <summary>
    ''' Location currently shown; replaced when another location is picked from the title.
    ''' </summary>
    Private _Location As LocationR
    ''' <summary>
    ''' Database date and time read once at load; it is used for the year ID and for LastUpdatedDate
    ''' stamps.
    ''' </summary>
    Private _MyTodaysDate As Date

#Region "CONSTRUCTOR"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ApplySkin()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "APPLY SKIN"
    Private Sub ApplySkin()
        DLLObjects.Skin.SkinForm(Me)
        DLLObjects.Skin.SkinLogo(picLogo)
        DLLObjects.Skin.SkinPanel(pnlStockLevel)
        DLLObjects.Skin.SkinTitle(lblTitle)
        DLLObjects.Skin.SkinCellHeader(lblItemName)
        DLLObjects.Skin.SkinGrid(dgvSearchResult)
        DLLObjects.Skin.SkinCellHeader(lblMinimumLevel)
        DLLObjects.Skin.SkinCellHeader(lblMaximumLevel)
        DLLObjects.Skin.SkinCellHeader(lblReorderLevel)
        DLLObjects.Skin.SkinCellHeader(lblBufferLevel)
        DLLObjects.Skin.SkinCellHeader(lblAvailable)
        DLLObjects.Skin.SkinCellHeader(lblOpeningBalance)
        DLLObjects.Skin.SkinCellHeader(lblRackReference)
        txtSearch.BackColor = DLLObjects.Skin.NarrationColor

        Dim intPanelWidth As Integer

        ' Lays the captions out as percentage shares of the usable panel width, for example a
        ' 1330-pixel working area gives a 1280 panel, 1270 usable and dblPercent 12.7.
        pnlStockLevel.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        intPanelWidth = pnlStockLevel.Width - 10
        Dim dblPercent As Double = intPanelWidth / 100
        Dim intMargin As Integer = 5
        Dim CaptionLocation As New Point(5, 5 + lblItemName.Height)

        ' TotalWidth is reset before the captions are positioned.
        TotalWidth = 0

        ' Each call receives the margin returned by the previous one, so the captions run left to
        ' right in this order. The shares passed add up to 100: 35, six of 10, and 5.
        intMargin = SetCaptionPosition(lblItemName, dblPercent, 35, intMargin, "colItemName", dgvSearchResult)
        intMargin = SetCaptionPosition(lblRackReference, dblPercent, 10, intMargin, "colRackReference", dgvSearchResult)
        intMargin = SetCaptionPosition(lblOpeningBalance, dblPercent, 10, intMargin, "colOpeningBalance", dgvSearchResult)
        intMargin = SetCaptionPosition(lblMinimumLevel, dblPercent, 10, intMargin, "colMinimumLevel", dgvSearchResult)
        intMargin = SetCaptionPosition(lblMaximumLevel, dblPercent, 10, intMargin, "colMaximumLevel", dgvSearchResult)
        intMargin = SetCaptionPosition(lblReorderLevel, dblPercent, 10, intMargin, "colReorderLevel", dgvSearchResult)
        intMargin = SetCaptionPosition(lblBufferLevel, dblPercent, 10, intMargin, "colBufferLevel", dgvSearchResult)

        ' The select-all box sits just after the buffer caption and above the availability column
        ' that it toggles.
        chkAll.Top = 10
        chkAll.Left = intMargin + 18

        intMargin = SetCaptionPosition(lblAvailable, dblPercent, 5, intMargin, "colIsAvailable", dgvSearchResult)

        dgvSearchResult.Width = intPanelWidth
        ' The grid sits directly under the caption row and fills the rest of the panel height.
        dgvSearchResult.Height = pnlStockLevel.Height - (lblItemName.Height + 5)
        dgvSearchResult.Location = CaptionLocation
    End Sub
#End Region

#Region "CONTROL EVENTS"
    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The start location comes from MyLocation, while the date comes from the database
            ' rather than the local clock.
            _Location = MyLocation
            _MyTodaysDate = DB.GetDateTime
            Me.Text = "Stock Level [" & CurrentUser.UserTitle & " : " & _Location.LocationTitle & "]"
            lblTitle.Text = "Stock Level @ " & MyLocation.LocationTitle & ""
            ' The tag holds the department ID that LoadStockLevel filters on and SetDataToObject
            ' saves against.
            lblTitle.Tag = MyLocation.LocationAutoID
            _YearID = GetYearID(_MyTodaysDate)
            LoadStockLevel()
            txtSearch.Focus()
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()
                ' Enter reloads only while the search box has focus, so pressing Enter inside the
                ' grid does not rebuild it and discard unsaved edits.
                Case Keys.Enter, e.Modifiers = Keys.Control And Keys.F
                    If txtSearch.Focused = True Then
                        SearchItem(Nothing, Nothing)
                    End If
                Case e.Modifiers = Keys.Control And Keys.S
                    UpdateData(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.E
                    ExportToExcel(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.F5
                Case Keys.F3
                    txtSearch.Focus()
                ' Arrow keys and F4 send focus to the grid, and F3 sends it back to the search
                ' box.
                Case Keys.Up, Keys.Down, Keys.F4
                    dgvSearchResult.Focus()
                Case Keys.F5
                    ShowSearchLocation(Nothing, Nothing)
                Case Keys.F6
                    MergeItem(Nothing, Nothing)
            End Select
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub


#End Region

#Region "FORM METHODS"

#Region "LOAD STOCK LEVEL"
    ''' <summary>
    ''' Rebuilds the grid from the item list, not from stored levels, so every matching item appears
    ''' even if it has no stock-level record yet.
    ''' </summary>
    Private Sub LoadStockLevel()
        Dim dtStockLevel As New DataTable
        Dim dtFilterData As DataTable
        Dim dtItemsCopy As DataTable
        Dim tempRow As DataRow
        Dim dr As DataRow
        Dim rowStockLevel() As DataRow
        Dim drNew As DataRow
        Try
            lblStatus.Text = Nothing
            ' Unchecking select-all here runs SelectAll over the old rows when the box was
            ' checked, so a reload never starts with it ticked.
            chkAll.Checked = False
            _MySQL = LoadQuery.GetQuery(181)
            ' Query 181 carries placeholders that are replaced by whole conditions, so the year
            ' placeholder receives its own leading AND. Quotes are doubled inside the values.
            _MySQL = _MySQL.Replace("varDepartmentAutoID", "DepartmentAutoID='" & lblTitle.Tag.ToString.Replace("'", "''") & "'")
            _MySQL = _MySQL.Replace("varYearID", "AND YearID='" & Replace(_YearID, "'", "''") & "'")
            dtFilterData = DB.ExecuteQuery(_MySQL)
            ' Clone copies only the schema, giving an empty table with the query's columns to fill
            ' item by item.
            dtStockLevel = dtFilterData.Clone
            ' Only item types 1, 3, 4 and 5 are listed, ordered by full item name.
            dtItemsCopy = DB.FilterDataTable(dtItems, "ItemTypeID IN(1,3,5,4) ", "FullItemName")
            ' The search text matches anywhere in the short item name, and an empty search lists
            ' every item.
            For Each tempRow In dtItemsCopy.Select("ItemName LIKE '%" & txtSearch.Text.Trim.Replace("'", "''") & "%'")
                dr = tempRow
                ' Stored levels are matched on item ID plus sub-item ID. Only the first match is
                ' used.
                rowStockLevel = dtFilterData.Select("ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                drNew = dtStockLevel.NewRow
                With drNew
                    .Item("ItemMAutoID") = dr("ItemMAutoID").ToString
                    .Item("SubItemID") = dr("SubItemID").ToString
                    .Item("ItemName") = dr("FullItemName").ToString
                    If rowStockLevel.Length > 0 Then
                        .Item("StockLevelAutoID") = rowStockLevel(0)("StockLevelAutoID").ToString
                        .Item("OpeningBalance") = Val(rowStockLevel(0)("OpeningBalance").ToString)
                        .Item("RackReference") = rowStockLevel(0)("RackReference").ToString
                        .Item("MinimumLevel") = Val(rowStockLevel(0)("MinimumLevel").ToString)
                        .Item("MaximumLevel") = Val(rowStockLevel(0)("MaximumLevel").ToString)
                        .Item("ReorderLevel") = Val(rowStockLevel(0)("ReorderLevel").ToString)
                        .Item("BufferLevel") = Val(rowStockLevel(0)("BufferLevel").ToString)
                        .Item("IsAvailable") = rowStockLevel(0)("IsAvailable")
                    Else
                        .Item("OpeningBalance") = 0
                        .Item("MinimumLevel") = 0
                        .Item("MaximumLevel") = 0
                        .Item("ReorderLevel") = 0
                        .Item("BufferLevel") = 0
                        .Item("IsAvailable") = False
                    End If
                End With

                dtStockLevel.Rows.Add(drNew)
            Next

            dgvSearchResult.DataSource = dtStockLevel

            ' An asterisk in the count marks a filtered list, for example "[ 3 Item(s)* ]" after
            ' searching.
            If txtSearch.Text.Trim <> Nothing Then
                lblTitle.Text = "Stock Level @ " & _Location.LocationTitle & " [ " & dgvSearchResult.RowCount & " Item(s)* ]"
            Else
                lblTitle.Text = "Stock Level @ " & _Location.LocationTitle & " [ " & dgvSearchResult.RowCount & " Item(s) ]"
            End If

            dgvSearchResult.Focus()
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "UPDATE DATA"
    ''' <summary>
    ''' Saves the grid row by row. Available rows are validated and written, and unavailable rows
    ''' are written only to switch off a record that is stored as available.
    ''' </summary>
    Private Sub UpdateData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUpdate.Click
        Dim blnisSaved As Boolean = False
        Dim row As DataGridViewRow
        Dim dr As SqlDataReader
        Try
            ' An empty grid or a user without the update right leaves without saving anything.
            If dgvSearchResult.Rows.Count = 0 Then Exit Sub
            If CheckAccessRight(AppEnums.AccessRights.STOCK_LEVEL_UPDATE, False) = False Then Exit Sub
            LiveLine20Functions.ShowWait(objWaiting, True)
            lblStatus.Text = Nothing
            For Each row In dgvSearchResult.Rows
                ' For an available row the levels must satisfy Buffer ≤ Reorder ≤ Minimum ≤
                ' Maximum, checked in that order. For example, buffer 5, reorder 10 and minimum 8
                ' passes the first check and fails the second.
                If row.Cells("colIsAvailable").Value = True Then
                    If row.Cells("colBufferLevel").Value > row.Cells("colReorderLevel").Value Then
                        LiveLine20Functions.DisplayStatusMessage("Please Enter Correct Value of Buffer Level for " & row.Cells("colItemName").Value.ToString, lblStatus, Color.Red)
                        LiveLine20Functions.ShowWait(objWaiting, False)
                        ' The first failing row stops the whole loop, so rows above it have
                        ' already been saved and rows below it are not.
                        Exit Sub
                    ElseIf row.Cells("colReorderLevel").Value > row.Cells("colMinimumLevel").Value Then
                        LiveLine20Functions.DisplayStatusMessage("Please Enter Correct Value of Reorder Level for " & row.Cells("colItemName").Value.ToString, lblStatus, Color.Red)
                        LiveLine20Functions.ShowWait(objWaiting, False)
                        Exit Sub
                    ElseIf row.Cells("colMinimumLevel").Value > row.Cells("colMaximumLevel").Value Then
                        LiveLine20Functions.DisplayStatusMessage("Please Enter Correct Value of Maximum Level for " & row.Cells("colItemName").Value.ToString, lblStatus, Color.Red)
                        LiveLine20Functions.ShowWait(objWaiting, False)
                        Exit Sub
                    End If


                    SetDataToObject(row)
                    blnisSaved = True
                Else
                    ' An unticked row is saved only when its stored record is currently available,
                    ' which persists the untick. Items that were never stored and stay unticked
                    ' create no record.
                    dr = DB.LoadDataReader("SELECT IsAvailable FROM tblStockLevel WHERE ItemMAutoID='" & Convert.ToString(row.Cells("colItemMAutoID").Value).Replace("'", "''") & "' AND SubItemID=" & row.Cells("colSubItemID").Value & " AND IsDeleted=0")
                    If dr.Read Then
                        If dr("IsAvailable") = True Then
                            ' The reader is closed before SetDataToObject runs its own query and
                            ' update.
                            dr.Close()
                            blnisSaved = True
                            SetDataToObject(row)
                        End If
                    End If
                    dr.Close()
                End If
            Next
            lblStatus.Text = Nothing
            ' The success message appears only when at least one row was written.
            If blnisSaved = True Then
                LiveLine20Functions.DisplayStatusMessage("Stock Level Updated Successfully.", lblStatus, Color.Green)
            End If

            LiveLine20Functions.ShowWait(objWaiting, False)
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False)
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "SET DATA TO OBJECT"
    ''' <summary>
    ''' Copies one grid row into a StockLevel and updates it. Item attributes come from the item
    ''' list and the levels from the grid cells.
    ''' </summary>
    Private Sub SetDataToObject(ByVal dgvRow As DataGridViewRow)
        Dim dr As SqlDataReader
        Dim ItemsRow() As DataRow
        Dim OldOpeningBalance As Double
        Try
            With dgvRow
                ' The constructor receives the stored record ID from the grid, which is empty for
                ' items that have no record yet.
                _StockLevel = New StockLevel(.Cells("colStockLevelAutoID").Value.ToString)
                ' The grid holds only IDs, so category, group and sub-group are looked up again in
                ' the item list using the same item and sub-item key.
                ItemsRow = dtItems.Select("ItemMAutoID='" & .Cells("colItemMAutoID").Value.ToString & "' AND SubItemID=" & .Cells("colSubItemID").Value & "")
                _StockLevel.ItemMAutoID = ItemsRow(0)("ItemMAutoID")
                _StockLevel.ItemName = ItemsRow(0)("FullItemName")
                _StockLevel.ItemCategoryID = ItemsRow(0)("ItemCategoryID")
                _StockLevel.ItemGroupID = ItemsRow(0)("ItemGroupID")
                _StockLevel.ItemSubGroupID = ItemsRow(0)("ItemSubGroupID")
                _StockLevel.SubItemID = ItemsRow(0)("SubItemID")
                ' The department comes from the title tag, so saves go to whichever location is
                ' currently shown.
                _StockLevel.DepartmentAutoID = lblTitle.Tag
                _StockLevel.RackReference = .Cells("colRackReference").Value.ToString
                ' The stored opening balance comes off the closing balance before the grid's
                ' value replaces it, and the new one goes on below, so the closing balance moves
                ' by the change of the opening balance only (a new row starts from 0).
                _StockLevel.ClosingBalance -= _StockLevel.OpeningBalance
                _StockLevel.OpeningBalance = Val(.Cells("colOpeningBalance").Value.ToString)
                _StockLevel.ReorderLevel = Val(.Cells("colReorderLevel").Value.ToString)
                _StockLevel.BufferLevel = Val(.Cells("colBufferLevel").Value.ToString)
                _StockLevel.MaximumLevel = Val(.Cells("colMaximumLevel").Value.ToString)
                _StockLevel.MinimumLevel = Val(.Cells("colMinimumLevel").Value.ToString)
                _StockLevel.ClosingBalance += _StockLevel.OpeningBalance
                _StockLevel.IsAvailable = .Cells("colIsAvailable").Value
                _StockLevel.UserAutoID = CurrentUser.UserInfoAutoID
                _StockLevel.YearID = _YearID
                ' Reads the opening balance currently stored as available for this item and
                ' department, defaulting to 0 when no row is found.
                dr = DB.LoadDataReader("SELECT OpeningBalance FROM tblStockLevel WHERE ItemDAutoID='" & Replace(_StockLevel.ItemDAutoID, "'", "''") & "' AND DepartmentAutoID='" & Replace(_StockLevel.DepartmentAutoID, "'", "''") & "' AND IsAvailable=1 AND IsDeleted=0")
                OldOpeningBalance = 0
                If dr.Read Then
                    OldOpeningBalance = Val(dr("OpeningBalance").ToString)
                End If
                dr.Close()

                ' The last-updated stamp changes only when the opening balance differs from the
                ' stored one, and it uses the date captured at form load.
                If OldOpeningBalance <> _StockLevel.OpeningBalance Then
                    _StockLevel.LastUpdatedDate = Format(_MyTodaysDate, "dd MMM yyyy HH:mm")
                End If
                _StockLevel.Update()
                ' The ID written back into the grid means a later save of this row passes it to
                ' the StockLevel constructor.
                .Cells("colStockLevelAutoID").Value = _StockLevel.StockLevelAutoID
            End With
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "SELECT CHECKBOX"
    ''' <summary>
    ''' Ticks or unticks availability on every grid row to match the select-all box.
    ''' </summary>
    Private Sub SelectAll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        Dim row As DataGridViewRow
        Try
            lblStatus.Text = Nothing
            For Each row In dgvSearchResult.Rows
                row.Cells("colIsAvailable").Value = chkAll.Checked
            Next
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "SEARCH DATA"

    Private Sub SearchItem(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSearch.Click
        Try
            LoadStockLevel()
            dgvSearchResult.Focus()
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "MERGE ITEM"
    Private Sub MergeItem(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblItemMerge.Click
        Try
            ItemMerge()
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "CELL CONTENT CLICK"
    ''' <summary>
    ''' Toggles availability manually because the checkbox column's value is flipped here on content
    ''' click.
    ''' </summary>
    Private Sub dgvSearchResult_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSearchResult.CellContentClick
        Try
            lblStatus.Text = Nothing
            ' Only a click on the availability column toggles it; rows whose availability is DBNull
            ' are left untoggled.
            If e.ColumnIndex = dgvSearchResult.Columns("colIsAvailable").Index AndAlso Not IsDBNull(dgvSearchResult.Item("colIsAvailable", dgvSearchResult.CurrentRow.Index).Value) Then
                dgvSearchResult.Item("colIsAvailable", dgvSearchResult.CurrentRow.Index).Value = Not dgvSearchResult.Item("colIsAvailable", dgvSearchResult.CurrentRow.Index).Value
            End If
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Lets the user pick another location, then reloads the grid for it.
    ''' </summary>
    Private Sub ShowSearchLocation(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.Click
        Dim bytLocationID As String
        Try
            ' The search is cleared so the new location shows its full item list.
            txtSearch.Text = Nothing
            bytLocationID = SelectLocation(_Location.LocationAutoID)
            ' If no location is chosen, the current one is kept and the grid is simply reloaded.
            If bytLocationID <> Nothing Then _Location = New LocationR(bytLocationID)
            lblTitle.Text = "Stock Level @ " & _Location.LocationTitle
            ' Updating the tag redirects later loads and saves to the new department.
            lblTitle.Tag = _Location.LocationAutoID

            LoadStockLevel()
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try

    End Sub


#Region "CELL END EDIT"
    ''' <summary>
    ''' Any positive opening, minimum, maximum, reorder or buffer value marks the current row
    ''' available. For example, opening 0 with minimum 5 ticks it. This never unticks a row.
    ''' </summary>
    Private Sub dgvSearchResult_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSearchResult.CellEndEdit
        Try
            If Val(dgvSearchResult.Item("colOpeningBalance", dgvSearchResult.CurrentRow.Index).Value.ToString) > 0 Or Val(dgvSearchResult.Item("colMinimumLevel", dgvSearchResult.CurrentRow.Index).Value.ToString) > 0 Or Val(dgvSearchResult.Item("colMaximumLevel", dgvSearchResult.CurrentRow.Index).Value.ToString) > 0 Or Val(dgvSearchResult.Item("colReorderLevel", dgvSearchResult.CurrentRow.Index).Value.ToString) > 0 Or Val(dgvSearchResult.Item("colBufferLevel", dgvSearchResult.CurrentRow.Index).Value.ToString) > 0 Then
                dgvSearchResult.Item("colIsAvailable", dgvSearchResult.CurrentRow.Index).Value = True
            End If
        Catch ex As Exception

            LiveLine20Functions.ShowError(Err)
        End Try

    End Sub
#End Region

#Region "EXPORT TO EXCEL"
    ''' <summary>
    ''' Exports only ticked rows, with levels converted through Val, to a CSV file under a header
    ''' line taken from the title text.
    ''' </summary>
    Private Sub ExportToExcel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExcelReport.Click
        Dim dtCurrent As DataTable
        Dim row As DataGridViewRow
        Dim drNew As DataRow
        Dim msg As MessageBox2

        Try
            LiveLine20Functions.ShowWait(objWaiting, True)
            dtCurrent = New DataTable
            dtCurrent.Columns.Add("Full Item Name")
            dtCurrent.Columns.Add("Rack")
            dtCurrent.Columns.Add("Opening")
            dtCurrent.Columns.Add("Minimum")
            dtCurrent.Columns.Add("Maximum")
            dtCurrent.Columns.Add("Reorder")
            dtCurrent.Columns.Add("Buffer")
            For Each row In dgvSearchResult.Rows
                If row.Cells("colIsAvailable").Value = True Then
                    drNew = dtCurrent.NewRow
                    With drNew
                        .Item("Full Item Name") = row.Cells("colItemName").Value.ToString
                        .Item("Rack") = row.Cells("colRackReference").Value.ToString
                        .Item("Opening") = Val(row.Cells("colOpeningBalance").Value.ToString)
                        .Item("Minimum") = Val(row.Cells("colMinimumLevel").Value.ToString)
                        .Item("Maximum") = Val(row.Cells("colMaximumLevel").Value.ToString)
                        .Item("Reorder") = Val(row.Cells("colReorderLevel").Value.ToString)
                        .Item("Buffer") = Val(row.Cells("colBufferLevel").Value.ToString)
                    End With
                    dtCurrent.Rows.Add(drNew)
                End If
            Next
            LiveLine20Functions.ShowWait(objWaiting, False)
            ' If no ticked rows are found, a message is shown and no file is written.
            If dtCurrent.Rows.Count = 0 Then
                LiveLine20Functions.ShowWait(objWaiting, False)
                msg = New MessageBox2("Nothing to Print", "Stock Level")
                msg.ShowDialog()
                Exit Sub
            Else
                ' The title text, including the location and item count, becomes the first line of
                ' the file.
                DLLObjects.DB.ExportCSV(dtCurrent, "StockLevel.CSV", lblTitle.Text & vbNewLine)
            End If
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False)
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "CLOSE FORM EVENT"
    Private Sub CloseFormEvent(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Drops the reference to the last saved StockLevel when the form closes.
            _StockLevel = Nothing
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "CLOSE FORM"
    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub
#End Region

#End Region


End Class
