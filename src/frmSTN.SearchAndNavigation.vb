' Handles the stock transfer note form's lookup and navigation clicks: choosing a note type, a
' destination location, an item or a date, and loading or copying notes. The item and department
' searches filter the in-memory tables _Items and dtLocations with LIKE. They take a single match
' directly, fall back to a picker otherwise, and keep the chosen ID in the label's Tag. Those Tags
' on lblItemName, lblDepartmentSearch and lblStocktransferNote are the shared state most handlers
' read, and both searches finish by calling SetClosingBalance to refill the stock grids. _AutoSTN,
' set by SetControlsAvailability for consumption, damage and loss notes, makes several handlers
' exit early. GoToLastSTN and SearchSTN first ask for a note type if none is set, then hand a note
' number to SetDataToControls.
Imports System.Data.SqlClient
Imports LiveLineD20.LiveLine20Functions
Imports LiveLineD20.DLLObjects
Imports LiveLineD20

Partial Public Class frmSTN
    Inherits System.Windows.Forms.Form

    Private Sub SetClosingBalance()
        Try

            ' lblItemName.Tag holds the selected ItemAutoID; without it there is no item to look
            ' up and both grids keep their old contents.
            If lblItemName.Tag = Nothing Then Exit Sub

            ' Only the first matching item row is used because the loop ends with Exit For; if
            ' nothing matches, the grids are left unchanged.
            For Each RowItems As DataRow In _Items.Select("ItemAutoID='" & lblItemName.Tag & "'")
                ' Source stock comes from GetSourceClosingBalance, while the destination and every
                ' other location use _StoredProcedureClass.GetClosingBalance with a date.
                Dim SourceClosingStock As Double = GetSourceClosingBalance(RowItems("ItemMAutoID"), RowItems("SubItemID"))
                ' dtSource is rebuilt on each call and holds at most two rows: the source location
                ' first, then the destination if one is chosen.
                Dim dtSource As New DataTable
                dtSource.Columns.Add("LocationAutoID")
                dtSource.Columns.Add("LocationTitle")
                dtSource.Columns.Add("MinimumLevel", Type.GetType("System.Double"))
                dtSource.Columns.Add("MaximumLevel", Type.GetType("System.Double"))
                dtSource.Columns.Add("ClosingStock", Type.GetType("System.Double"))
                Dim RowSource As DataRow = dtSource.NewRow
                RowSource("LocationAutoID") = MyLocation.LocationAutoID
                RowSource("LocationTitle") = MyLocation.LocationTitle
                RowSource("ClosingStock") = SourceClosingStock
                ' Levels come only from an available, non-deleted tblStockLevel row. If there is
                ' none, MinimumLevel and MaximumLevel stay DBNull in the row; Val on ToString
                ' turns a NULL column into 0.
                _MySQL = "SELECT MinimumLevel,MaximumLevel FROM tblStockLevel WHERE DepartmentAutoID='" & MyLocation.LocationAutoID & "' AND ItemMAutoID='" & RowItems("ItemMAutoID") & "' AND SubItemID=" & RowItems("SubItemID") & " AND IsAvailable=1 AND IsDeleted=0"
                Dim DR As SqlDataReader = DB.LoadDataReader(_MySQL)
                If DR.Read = True Then
                    RowSource("MinimumLevel") = Val(DR("MinimumLevel").ToString)
                    RowSource("MaximumLevel") = Val(DR("MaximumLevel").ToString)
                End If
                DR.Close()
                dtSource.Rows.Add(RowSource)
                ' A destination row is added only when one is selected; for consumption notes the
                ' Tag is cleared, so only the source row appears.
                If lblDepartmentSearch.Tag <> Nothing Then
                    Dim RowDestination As DataRow = dtSource.NewRow
                    RowDestination("LocationAutoID") = lblDepartmentSearch.Tag
                    RowDestination("LocationTitle") = lblDepartmentSearch.Text
                    _MySQL = "SELECT MinimumLevel,MaximumLevel FROM tblStockLevel WHERE DepartmentAutoID='" & lblDepartmentSearch.Tag & "' AND ItemMAutoID='" & RowItems("ItemMAutoID") & "' AND SubItemID=" & RowItems("SubItemID") & " AND IsAvailable=1 AND IsDeleted=0"
                    Dim DR1 As SqlDataReader = DB.LoadDataReader(_MySQL)
                    If DR1.Read = True Then
                        RowDestination("MinimumLevel") = Val(DR1("MinimumLevel").ToString)
                        RowDestination("MaximumLevel") = Val(DR1("MaximumLevel").ToString)
                    End If
                    DR1.Close()
                    ' The balance is asked for as of the day after the note date, e.g. a note
                    ' dated the 10th passes the 11th.
                    RowDestination("ClosingStock") = _StoredProcedureClass.GetClosingBalance(RowItems("ItemMAutoID"), RowItems("SubItemID"), lblDepartmentSearch.Tag, _MySTNDate.AddDays(1))
                    dtSource.Rows.Add(RowDestination)
                End If
                ' With no destination chosen, the empty Tag concatenates as '' and only the source
                ' is excluded. The zero columns give each row slots that the loop below fills in
                ' place.
                _MySQL = "SELECT LocationAutoID,LocationTitle,0.0 AS MinimumLevel,0.0 AS MaximumLevel,0.0 AS ClosingStock FROM tblLocation WHERE LocationAutoID NOT IN('" & MyLocation.LocationAutoID & "','" & lblDepartmentSearch.Tag & "')"
                Dim Dt As DataTable = DB.ExecuteQuery(_MySQL, True)
                For Each RowAll As DataRow In Dt.Rows
                    ' One level query and one balance call run per remaining location, so the cost
                    ' grows with the number of locations.
                    _MySQL = "SELECT MinimumLevel,MaximumLevel FROM tblStockLevel WHERE DepartmentAutoID='" & RowAll("LocationAutoID") & "' AND ItemMAutoID='" & RowItems("ItemMAutoID") & "' AND SubItemID=" & RowItems("SubItemID") & " AND IsAvailable=1 AND IsDeleted=0"
                    Dim DR1 As SqlDataReader = DB.LoadDataReader(_MySQL)
                    If DR1.Read = True Then
                        RowAll("MinimumLevel") = Val(DR1("MinimumLevel").ToString)
                        RowAll("MaximumLevel") = Val(DR1("MaximumLevel").ToString)
                    End If
                    DR1.Close()
                    RowAll("ClosingStock") = _StoredProcedureClass.GetClosingBalance(RowItems("ItemMAutoID"), RowItems("SubItemID"), RowAll("LocationAutoID"), _MySTNDate.AddDays(1))
                Next
                ' The top grid shows source and destination; the lower grid shows all other
                ' locations from Dt.
                dgvSourceDestinationClosingStock.DataSource = dtSource
                dgvClosingStock.DataSource = Dt
                ' The unit label shows the item's last applicable purchase unit; a
                ' LastApplicableUOMID of -1 means none and shows "...".
                Dim RetailPackageInfo As MyItemApplicablePurchase = GetItemApplicablePurchaseInfo(RowItems("ItemMAutoID"), RowItems("SubItemID"))
                If RetailPackageInfo.LastApplicableUOMID <> -1 Then
                    lblItemUnit.Text = RetailPackageInfo.LastApplicableUOMTitle
                Else
                    lblItemUnit.Text = "..."
                End If
                ' Clearing selection after binding leaves no row highlighted in either grid.
                dgvClosingStock.ClearSelection()
                dgvSourceDestinationClosingStock.ClearSelection()
                Exit For
            Next
        Catch ex As Exception
            ' Errors are reported through ShowError(Err) and not rethrown, so the form stays open.
            ShowError(Err)

        End Try
    End Sub

    Private Sub SearchItemName(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblItemName.Click

        Try
            ' Item selection is locked while an automatic note type is active.
            If _AutoSTN = True Then Exit Sub
            lblStatus.Text = Nothing
            ' Quotes are doubled to keep the DataTable filter valid; an empty search matches every
            ' item.
            Dim RowItems() As DataRow = _Items.Select("ItemName LIKE '%" & txtSearchItem.Text.Trim.Replace("'", "''") & "%'")
            ' Exactly one match is taken directly; zero or several matches open the SetItemInfo
            ' picker with the same search text.
            If RowItems.Length = 1 Then
                lblItemName.Tag = RowItems(0).Item("ItemAutoID").ToString
                lblItemName.Text = RowItems(0).Item("FullItemName").ToString
                txtQuantity.Focus()
            Else
                Dim _Item As New MyItem
                _Item = SetItemInfo(False, _Items, txtSearchItem.Text.Trim)
                ' When the picker yields no AutoID, the previous Tag is not cleared, so the
                ' refresh below can still run for the earlier item.
                If _Item.AutoID <> Nothing Then
                    lblItemName.Text = _Item.Title
                    lblItemName.Tag = _Item.AutoID
                    txtQuantity.Focus()
                Else
                    SetDefaultFocus()
                End If
            End If
            ' The closing balances are refreshed for whichever item is now in the Tag.
            If lblItemName.Tag <> Nothing Then SetClosingBalance()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SearchDepartment(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDepartmentSearch.Click
        Try
            If _AutoSTN = True Then Exit Sub
            lblStatus.Text = Nothing
            ' Consumption notes need no destination, so the department search is ignored for them.
            If lblStocktransferNote.Tag <> Nothing Then

                If lblStocktransferNote.Tag = AppEnums.STN_TYPE.STN_CONSUMPTION Then
                    Exit Sub
                End If

            End If

            ' Same quote-doubled LIKE filter as the item search; a single match is used without
            ' opening the picker.
            Dim RowLocations() As DataRow = dtLocations.Select("LocationTitle LIKE '%" & txtDepartment.Text.Trim.Replace("'", "''") & "%'")
            If RowLocations.Length = 1 Then
                lblDepartmentSearch.Text = RowLocations(0).Item("LocationTitle").ToString
                lblDepartmentSearch.Tag = RowLocations(0).Item("LocationAutoID").ToString
                _DestinationLocation = New LocationR(lblDepartmentSearch.Tag)
            Else
                ' SelectLocation is given the source location ID; a result with no LocationAutoID
                ' leaves the earlier destination in place.
                Dim DestinationID As String = SelectLocation(MyLocation.LocationAutoID)
                _DestinationLocation = New LocationR(DestinationID)
                If _DestinationLocation.LocationAutoID <> Nothing Then
                    lblDepartmentSearch.Text = _DestinationLocation.LocationTitle
                    lblDepartmentSearch.Tag = _DestinationLocation.LocationAutoID
                Else
                    SetDefaultFocus()
                End If
            End If
            ' Once a destination is set, the stock grids are refreshed and focus moves on to item
            ' entry.
            If lblDepartmentSearch.Tag <> Nothing Then
                SetClosingBalance()
                txtSearchItem.Focus()
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub ModifySTNDate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click
        Try
            If _AutoSTN = True Then Exit Sub
            lblStatus.Text = Nothing
            Dim _MyDate As New SelectMyDate(False)
            _MyDate.MyDate = _MySTNDate
            _MyDate.ShowDialog()
            ' Only a FinallyOK result commits the new date; any other result leaves _MySTNDate
            ' unchanged.
            If _MyDate.GetResults <> DLLObjects.MyReturnType.FinallyOK Then Exit Sub
            _MySTNDate = _MyDate.MyDate
            ' The new date is stored before LoadItems runs.
            LoadItems()
            ' _STNNumber 0 marks an unsaved note, giving "STN : New [date]"; otherwise, e.g. "STN
            ' : 42 [date]".
            If _STNNumber <> 0 Then
                lblTitle.Text = "STN : " & _STNNumber & " [" & _MyDate.MyDateString & "]"
            Else
                lblTitle.Text = "STN : New [" & _MyDate.MyDateString & "]"
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SetDefaultFocus()
        Try
            ' Focus follows entry order: destination first, then item.
            If lblDepartmentSearch.Tag = Nothing Then
                txtDepartment.Focus()
            Else
                txtSearchItem.Focus()
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub ExploreReports(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCSVReport.Click
        ' The report dialog is gated only by the STN_REPORTS right and not by _AutoSTN, so it
        ' opens for every note type.
        If ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.STN_REPORTS, False, False) = False Then Exit Sub
        Dim _StockReport As New frmStockReport
        _StockReport.ShowDialog()
    End Sub

    Private Sub StockTransferNoteClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStocktransferNote.Click
        Try
            lblStatus.Text = Nothing
            Dim _ShowChoice As New ShowChoice("Select STN Type", ShowChoice.FORM_MODE.SELECT_ITEM, dtSTN, "PromptValue", "PromptTag", False, False, Nothing, False, Nothing, Nothing)
            _ShowChoice.ShowDialog()
            Dim MyResults As ShowChoice.MyResults = _ShowChoice.GetResults
            ' A Nothing ReturnValue means nothing was picked; the previous type, labels and
            ' controls stay as they were.
            If MyResults.ReturnValue <> Nothing Then
                lblStocktransferNote.Tag = _ShowChoice.GetResults.ReturnValue
                lblStocktransferNote.Text = _ShowChoice.GetResults.ReturnTitle

                ' Clearing the destination Tag makes SetClosingBalance skip the destination row
                ' and makes SearchDepartment's checks see no destination.
                If lblStocktransferNote.Tag = AppEnums.STN_TYPE.STN_CONSUMPTION Then
                    lblDepartmentSearch.Text = "Destination Not Required"
                    lblDepartmentSearch.Tag = Nothing
                Else
                    ' When switching between non-consumption types, an already chosen destination
                    ' is kept.
                    If lblDepartmentSearch.Tag = Nothing Then lblDepartmentSearch.Text = "Select Department [ F5 ]"
                End If

                ' Called only after the Tag is set, because SetControlsAvailability may call
                ' GoToLastSTN, which reads that Tag.
                SetControlsAvailability(lblStocktransferNote.Tag)
            End If
            SetDefaultFocus()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SetControlsAvailability(ByVal STNType As AppEnums.STN_TYPE)
        Dim IsVisible As Boolean = True
        Select Case STNType
            ' These three types hide the entry controls and set _AutoSTN; every other type shows
            ' them and clears it.
            Case AppEnums.STN_TYPE.STN_CONSUMPTION, AppEnums.STN_TYPE.STN_DAMAGE, AppEnums.STN_TYPE.STN_LOSS
                IsVisible = False
                ' With an empty search box, the latest note of this type is loaded. This runs
                ' before _AutoSTN is updated below.
                If txtSearch.Text.Trim.ToString = Nothing Then GoToLastSTN(Nothing, Nothing)
        End Select

        Try
            txtSearchItem.Visible = IsVisible
            lblItemName.Visible = IsVisible
            txtQuantity.Visible = IsVisible
            cmdSaveDetails.Visible = IsVisible
            lblMoreItems.Visible = IsVisible
            lblItemUnit.Visible = IsVisible
            lblCopy.Enabled = IsVisible
            lblUpdate.Enabled = IsVisible
            lblAddNew.Enabled = IsVisible
            txtDepartment.Visible = IsVisible
            lblDepartmentSearch.Visible = IsVisible
            ' _AutoSTN is the flag that the item, department, date, details and copy handlers
            ' check before doing anything.
            _AutoSTN = Not IsVisible

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub ShowItemDetailsClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMoreItems.Click
        ' ItemDAutoID stays Nothing when no item is selected, so ItemManagement opens with no
        ' reference item.
        Dim ItemDAutoID As String = Nothing
        Try
            If _AutoSTN = True Then Exit Sub
            lblStatus.Text = Nothing
            If lblItemName.Tag = Nothing Then
                txtSearchItem.Focus()
            Else
                Dim RowItems As DataRow = GetItemRow(lblItemName.Tag)
                ' Takes the first non-deleted detail row for the item's master ID; no ORDER BY is
                ' given. An empty result makes Rows(0) throw, ShowError reports it, and the dialog
                ' is not opened.
                Dim SQLSTring As String = "SELECT ItemDAutoID FROM tblItemD WHERE ItemMAutoID='" & RowItems("ItemMAutoID").ToString & "' AND IsDeleted=0"
                Dim dt As DataTable = DB.ExecuteQuery(SQLSTring, True)
                ItemDAutoID = dt.Rows(0).Item("ItemDAutoID").ToString
                SetDefaultFocus()
            End If
            ' The dialog opens whether or not an item was selected.
            Dim _ItemManagement As New ItemManagement(AppEnums.ITEMPOSMODE.DORDERO_INVENTORY)
            _ItemManagement.SetReferenceItemAutoID = ItemDAutoID
            _ItemManagement.ShowDialog()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SetItemDetailsFromTable(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvSTN.DoubleClick
        Try
            lblStatus.Text = Nothing
            ' An empty grid has no current row to read.
            If dgvSTN.Rows.Count = 0 Then Exit Sub
            ' The selected line's ID is kept in sStockTransactionDAutoID and used to fetch its row
            ' from _STN.
            sStockTransactionDAutoID = dgvSTN("colStockTransactionDAutoID", dgvSTN.CurrentRow.Index).Value.ToString
            Dim _Row As DataRow = _STN.GetRow("tblStockTransactionD", sStockTransactionDAutoID)
            lblItemName.Text = _Row("ItemName")
            ' ItemAutoID is recovered from _Items by ItemMAutoID and SubItemID; if no item
            ' matches, RowItems(0) throws and ShowError reports it.
            Dim RowItems() As DataRow = _Items.Select("ItemMAutoID='" & dgvSTN("colItemMAutoID", dgvSTN.CurrentRow.Index).Value & "' AND SubItemID=" & dgvSTN("colSubItemID", dgvSTN.CurrentRow.Index).Value & "")
            lblItemName.Tag = RowItems(0).Item("ItemAutoID")
            ' Val turns the stored quantity into a number, and a NULL becomes 0.
            txtQuantity.Text = Val(_Row("TransactionQuantity").ToString)
            SetClosingBalance()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SearchSTN(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFind.Click
        Try
            lblStatus.Text = Nothing
            ' With no type chosen, the type picker is shown first; if it is cancelled, nothing
            ' loads.
            If lblStocktransferNote.Tag = Nothing Then StockTransferNoteClick(Nothing, Nothing)
            If lblStocktransferNote.Tag <> Nothing Then
                ' Val reads leading digits only, e.g. "12abc" gives 12 and non-numeric text gives
                ' 0.
                SetDataToControls(Val(txtSearch.Text.ToString), lblStocktransferNote.Tag)
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub CopyDetails(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCopy.Click
        Dim dt As DataTable
        Dim _Row As DataRow
        Try
            If _AutoSTN = True Then Exit Sub
            If ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.STN_COPY_DETAILS, False, False) = False Then Exit Sub
            lblStatus.Text = Nothing
            ' ToTable copies the current lines, sorted by ItemName, before AddNew runs, so the
            ' loop reads them as they were.
            dt = _STN.BindView("tblStockTransactionD", "ItemName").ToTable
            AddNew(Nothing, Nothing)

            For Each _SelectedRow As DataRow In dt.Rows
                ' Each line is fetched by its old ID, its fields are rewritten and it is linked to
                ' the new note through _STN.KeyValue.
                _Row = _STN.GetRow("tblStockTransactionD", _SelectedRow.Item("StockTransactionDAutoID").ToString)
                With _Row
                    .Item("StockTransactionMAutoID") = _STN.KeyValue
                    .Item("ItemDAutoID") = _SelectedRow.Item("ItemDAutoID").ToString
                    .Item("Barcode") = _SelectedRow.Item("Barcode").ToString
                    .Item("ItemName") = _SelectedRow.Item("ItemName").ToString
                    .Item("ItemMAutoID") = _SelectedRow.Item("ItemMAutoID").ToString
                    .Item("SubItemID") = Val(_SelectedRow.Item("SubItemID").ToString)
                    .Item("ItemCategoryID") = Val(_SelectedRow.Item("ItemCategoryID").ToString)
                    .Item("ItemGroupID") = Val(_SelectedRow.Item("ItemGroupID").ToString)
                    .Item("ItemSubGroupID") = Val(_SelectedRow.Item("ItemSubGroupID").ToString)
                    .Item("TransactionQuantity") = Val(_SelectedRow.Item("TransactionQuantity").ToString)
                    .Item("TransactionValuation") = Val(_SelectedRow.Item("TransactionValuation").ToString)
                End With
                _STN.UpdateRow("tblStockTransactionD", _Row, False)
            Next
            SetDataToGrid()
            ' The caption shows the line count, e.g. "Particulars  [ 5 ] ".
            lblItemNameCaption.Text = "Particulars  [ " & dgvSTN.RowCount.ToString & " ] "
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub GoToLastSTN(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGoLast.Click
        Try
            lblStatus.Text = Nothing
            ' Clearing the search box makes the result the latest note rather than a searched
            ' number.
            txtSearch.Text = Nothing
            If lblStocktransferNote.Tag = Nothing Then StockTransferNoteClick(Nothing, Nothing)
            If lblStocktransferNote.Tag = Nothing Then Exit Sub
            ' Takes the highest non-deleted number for this note type, limited to notes whose
            ' source is the current location.
            Dim DR As SqlDataReader = DB.LoadDataReader("SELECT MAX(TransactionNumber) AS TransactionNumber FROM tblStockTransactionM WHERE IsDeleted=0 AND TransactionTypeID=" & lblStocktransferNote.Tag & " AND SourceAutoID='" & MyLocation.LocationAutoID & "'")
            If DR.Read = True Then
                ' With no earlier note of this type for this location, MAX returns NULL.
                ' _STNNumber is then set to 0 so a new note is shown.
                If IsDBNull(DR("TransactionNumber")) Then
                    _STNNumber = 0
                Else
                    _STNNumber = DR("TransactionNumber")
                End If
            End If
            DR.Close()
            ' Loads that note, or a new note when _STNNumber is 0.
            SetDataToControls(_STNNumber, lblStocktransferNote.Tag)
            txtSearch.BackColor = DLLObjects.Skin.MySkin.TextNarrationColor
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

End Class
