' This partial form builds the detail lines of a stock transfer note in the _STN object's
' tblStockTransactionD rows, shows them in a grid, and saves the header. UpdateDetails validates
' one entered line, writes it, then calls ClearDetailsControls, which calls SetDataToGrid, so
' every saved line rebuilds the grid and resets the item controls. SetDataToControls loads an
' existing note for the current location by number and type, or calls AddNew when none is found.
' SetDataToObject fills the header, writes the note through UpdateTable, then refreshes closing
' balances per line. The methods share _STN, _MySTNDate, _STNNumber, _DestinationLocation and
' sStockTransactionDAutoID.
Imports LiveLineD20
Imports LiveLineD20.LiveLine20Functions
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.ApplicationEssential
Partial Public Class frmSTN
    Inherits System.Windows.Forms.Form

    Private Sub UpdateDetails(sender As Object, e As System.EventArgs) Handles cmdSaveDetails.Click
        Try
            ' Val returns 0 for text that is not numeric, so such input fails the quantity check
            ' below; a number such as 2.34567 becomes "2.346" before any check runs.
            txtQuantity.Text = CStr(Math.Round(Val(txtQuantity.Text), 3))
            lblStatus.Text = Nothing
            ' Only the default note type needs a department; for it the department prompt opens
            ' and the save stops.
            If lblStocktransferNote.Tag = AppEnums.STN_TYPE.STN_DEFAULT Then
                If lblDepartmentSearch.Tag = Nothing Then
                    DisplayStatusMessage("Select the Department Name", lblStatus, Color.Red, True)
                    SearchDepartment(Nothing, Nothing)
                    cmdSaveDetails.Focus()
                    Exit Sub
                End If
            End If

            If lblStocktransferNote.Tag = Nothing Then
                DisplayStatusMessage("Select STN Type", lblStatus, Color.Red, True)
                StockTransferNoteClick(Nothing, Nothing)
                cmdSaveDetails.Focus()
                Exit Sub
            End If
            If lblItemName.Tag = Nothing Then
                DisplayStatusMessage("Select Item Name", lblStatus, Color.Red, True)
                txtSearchItem.Focus()
                Exit Sub
            End If

            ' Zero and negative quantities are rejected, including the 0 that Val gives for
            ' non-numeric text.
            If Val(txtQuantity.Text.ToString) <= 0 Then
                DisplayStatusMessage("Enter Proper Item Quantity.", lblStatus, Color.Red, True)
                txtQuantity.Focus()
                Exit Sub
            End If
            Dim dQty As Double = 0
            ' aItems(0) supplies the master ID, sub-item and category IDs that are copied into the
            ' detail row below.
            Dim aItems() As DataRow = _Items.Select("ItemAutoID='" & lblItemName.Tag & "'")
            ' Available stock is the first row of the source/destination grid plus, except in
            ' Append mode, this item's quantity on lines with TransactionNumber 0, which are lines
            ' not yet in the database.
            ' A missing item or an empty grid throws and ends in ShowError.
            dQty = Val(dgvSTN.DataSource.Compute("SUM(TransactionQuantity)", _
                                                 "ItemMAutoID='" & aItems(0)("ItemMAutoID") & "' AND SubItemID=" & aItems(0)("SubItemID") & " AND TransactionNumber=0").ToString)
            If lblSTNItemMode.Tag = STNItemMode.Append Then dQty = 0
            If Not chkAllowNegativeStock.Checked = True Then
                ' Example without Append mode: closing stock 10 and 4 units on unsaved lines give
                ' 14, so an entered 12 passes and 15 is rejected. In Append mode the existing
                ' quantity is only added after this check, so just the newly entered amount is
                ' tested.
                If dgvSourceDestinationClosingStock.Item("colClosingStock", 0).Value + dQty < Val(Me.txtQuantity.Text.Trim.ToString) Then
                    DisplayStatusMessage("Insufficient or Out Of Stock", lblStatus, Color.Red, True)
                    txtQuantity.Focus()
                    Exit Sub
                End If
            End If
            Dim dr As DataRow = Nothing
            ' Unique mode finds the row by sStockTransactionDAutoID, which ClearDetailsControls
            ' resets after each save; OverWrite and Append find it by item and sub-item.
            Select Case lblSTNItemMode.Tag
                Case STNItemMode.Unique
                    dr = _STN.FindRow("tblStockTransactionD", "StockTransactionDAutoID='" & sStockTransactionDAutoID & "' AND IsDeleted=0", True)
                Case STNItemMode.OverWrite
                    dr = _STN.FindRow("tblStockTransactionD", "ItemMAutoID='" & aItems(0)("ItemMAutoID") & "' AND SubItemID=" & aItems(0)("SubItemID") & " AND IsDeleted=0", True)
                Case STNItemMode.Append
                    dr = _STN.FindRow("tblStockTransactionD", "ItemMAutoID='" & aItems(0)("ItemMAutoID") & "' AND SubItemID=" & aItems(0)("SubItemID") & " AND IsDeleted=0", True)
                    ' Append adds the row's stored quantity to the entered one, e.g. 5 stored plus
                    ' 3 entered makes the text 8, and that total is written and valued below.
                    txtQuantity.Text = CStr(Val(txtQuantity.Text.ToString) + dr.Item("TransactionQuantity"))
            End Select

            dr("StockTransactionMAutoID") = _STN.KeyValue
            dr("ItemName") = lblItemName.Text
            dr("ItemDAutoID") = aItems(0)("ItemDAutoID")
            dr("TransactionQuantity") = Val(txtQuantity.Text.ToString)
            dr("ItemCategoryID") = Val(aItems(0)("ItemCategoryID").ToString)
            dr("ItemGroupID") = Val(aItems(0)("ItemGroupID").ToString)
            dr("ItemSubGroupID") = Val(aItems(0)("ItemSubGroupID").ToString)
            dr("ItemMAutoID") = CStr(aItems(0)("ItemMAutoID").ToString)
            dr("SubItemID") = Val(aItems(0)("SubItemID").ToString)

            ' Valuation is quantity times the first row's ApplicableUnitPrice from the last
            ' purchase price as of _MySTNDate, rounded to 2 places; 2.5 × 12.345 = 30.8625 gives
            ' 30.86.
            Dim dtPCSD As DataTable = _MyReports.GetItemApplicablePrice(_MySTNDate, AppEnums.PURCHASE_PRICE.LAST_PURCHASE_PRICE, CStr(aItems(0)("ItemMAutoID").ToString), CInt(Val(aItems(0)("SubItemID").ToString)))
            If dtPCSD.Rows.Count > 0 Then
                dr("TransactionValuation") = Math.Round(Val(CStr(txtQuantity.Text.ToString)) * Val(dtPCSD.Rows(0)("ApplicableUnitPrice").ToString), 2)
            Else
                dr("TransactionValuation") = 0
            End If
            ' After the row is updated, ClearDetailsControls rebuilds the grid and resets the item
            ' entry controls.
            _STN.UpdateRow("tblStockTransactionD", dr, False)
            ClearDetailsControls()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' The _STNNumber parameter hides the class member of the same name, so the assignment in this
    ''' method changes only the parameter used for the title.
    ''' </summary>
    Private Sub SetDataToControls(ByVal _STNNumber As Integer, ByVal _STNType As AppEnums.STN_TYPE)
        Try
            ' Query loads the note and its lines into _STN; FindRow then picks the header row, and
            ' Nothing means no such note exists for this location.
            _STN.Query("TransactionNumber=" & _STNNumber & " AND TransactionTypeID=" & CInt(_STNType) & " AND SourceAutoID='" & MyLocation.LocationAutoID & "' ")
            Dim dr As DataRow = _STN.FindRow("tblStockTransactionM", "TransactionNumber=" & _STNNumber & " AND TransactionTypeID=" & CInt(_STNType) & " AND SourceAutoID='" & MyLocation.LocationAutoID & "'", False)
            If Not dr Is Nothing Then
                _STNNumber = dr("TransactionNumber")
                ' _MySTNDate keeps only the date part, and later price and closing-balance lookups
                ' use it.
                _MySTNDate = Format(Convert.ToDateTime(dr("TransactionDateTime")), "dd MMM yyyy")
                lblTitle.Text = "STN : " & _STNNumber & " [" & Format(Convert.ToDateTime(dr("TransactionDateTime")), "dd MMM yyyy") & "]"
                If Not MyLocation.LocationAutoID = dr("SourceAutoID").ToString Then
                    Dim lo As New LocationR(dr("SourceAutoID").ToString)
                    Me.Text = "STN [" & CurrentUser.UserTitle & " : " & lo.LocationTitle & "]"
                End If
                ' A destination of "0" is what SetDataToObject writes for consumption notes; then
                ' the department tag is cleared and _DestinationLocation is left as it was.
                If dr("DestinationAutoID").ToString = "0" Then
                    lblDepartmentSearch.Text = "Destination Not Required."
                    lblDepartmentSearch.Tag = Nothing
                Else
                    _DestinationLocation = New LocationR(dr("DestinationAutoID").ToString)
                    lblDepartmentSearch.Text = _DestinationLocation.LocationTitle
                    lblDepartmentSearch.Tag = _DestinationLocation.LocationAutoID
                End If
                ' The type caption comes from dtSTN by PromptValue; a type missing from dtSTN
                ' throws and ends in ShowError.
                Dim dtSTNFilterDR() As DataRow = dtSTN.Select("PromptValue='" & dr("TransactionTypeID").ToString & "'")
                lblStocktransferNote.Text = dtSTNFilterDR(0)("PromptTag").ToString()
                lblStocktransferNote.Tag = dr("TransactionTypeID").ToString
                ' The note's value is the sum of TransactionValuation over its detail rows; on no
                ' rows the sum is empty and Val turns it into 0.
                lblSTNValue.Text = FormatText(Val(_STN.BindView("tblStockTransactionD", "StockTransactionDAutoID", 0, Nothing).ToTable().Compute("SUM(TransactionValuation)", "").ToString), FormatType.Amount, 2)
                ClearDetailsControls()
                txtSearch.BackColor = MyGreen
            Else
                ' Green search text marks a found note; red marks a new blank one started by
                ' AddNew.
                Call AddNew(Nothing, Nothing)
                txtSearch.BackColor = MyRed
                txtSearch.Focus()
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub SetDataToObject()
        Try
            Dim dr As DataRow = _STN.GetRow("tblStockTransactionM", CStr(_STN.KeyValue))
            ' A note that has no number yet gets one more than the highest non-deleted number of
            ' the same type across all locations, e.g. 41 gives 42, and none gives 1 through
            ' ISNULL.
            If Val(dr("TransactionNumber").ToString) = 0 Then
                _STNNumber = DB.LoadDataTable("SELECT ISNULL(MAX(TransactionNumber),0)+1 AS STNNumber FROM tblStockTransactionM WHERE IsDeleted=0 AND TransactionTypeID=" & lblStocktransferNote.Tag & "").Rows(0).Item("STNNumber")
            Else
                _STNNumber = CInt(Val(dr("TransactionNumber").ToString))
            End If
            With dr
                .Item("TransactionNumber") = _STNNumber
                .Item("ReferenceAutoID") = ""
                ' If the database already holds this number and type, the stored date and time are
                ' kept to the minute and copied into _MySTNDate; otherwise the date of _MySTNDate
                ' is joined with the current time, such as " 14:07".
                If DB.GetRowCount("tblStockTransactionM", "TransactionNumber=" & _STNNumber & " AND TransactionTypeID=" & lblStocktransferNote.Tag & " AND IsDeleted=0") > 0 Then
                    .Item("TransactionDateTime") = Format(.Item("TransactionDateTime"), "dd MMM yyyy HH:mm")
                    _MySTNDate = .Item("TransactionDateTime")
                Else
                    .Item("TransactionDateTime") = Format(_MySTNDate, "dd MMM yyyy") & Format(Date.Now, " HH:mm")
                End If
                .Item("TransactionTypeID") = Val(lblStocktransferNote.Tag.ToString)
                .Item("TransactionStatusID") = AppEnums.TRANSACTION_STATUS.PROCESSED
                .Item("SourceAutoID") = MyLocation.LocationAutoID

                ' Consumption notes store "0" as destination, which SetDataToControls reads back
                ' as "Destination Not Required."
                If lblStocktransferNote.Tag = AppEnums.STN_TYPE.STN_CONSUMPTION Then
                    .Item("DestinationAutoID") = "0"
                Else
                    .Item("DestinationAutoID") = lblDepartmentSearch.Tag
                End If
                .Item("CompanyID") = CurrentUser.OrganizationID.Trim.ToString
                .Item("LocationID") = CurrentUser.LocationID.Trim.ToString
                .Item("UserAutoID") = CurrentUser.UserInfoAutoID.Trim.ToString
            End With
            _STN.UpdateRow("tblStockTransactionM", dr, False)
            ' Closing balances are refreshed only after UpdateTable, once per detail row, for the
            ' source location and for the destination when a location object is held.
            _STN.UpdateTable(Nothing)
            For Each drD As DataRow In _STN.BindView("tblStockTransactionD", "ItemName", 0, Nothing).ToTable().Rows
                _StoredProcedureClass.UpdateClosingBalance(MyLocation, drD("ItemMAutoID").ToString, CInt(drD("SubItemID")), Date.MinValue)
                If Not _DestinationLocation Is Nothing Then
                    _StoredProcedureClass.UpdateClosingBalance(_DestinationLocation, drD("ItemMAutoID").ToString, CInt(drD("SubItemID")), Date.MinValue)
                End If
            Next


        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Columns without a type hold strings; TransactionNumber is Int32 so that UpdateDetails can
    ''' sum quantities of lines marked 0. Running this twice on the same table throws on the
    ''' duplicate column and ends in ShowError.
    ''' </summary>
    Private Sub CreateVirtualTable()
        Try
            _StockTransactionDetails.Columns.Add("StockTransactionMAutoID")
            _StockTransactionDetails.Columns.Add("StockTransactionDAutoID")
            _StockTransactionDetails.Columns.Add("ItemMAutoID")
            _StockTransactionDetails.Columns.Add("SubItemID")
            _StockTransactionDetails.Columns.Add("TransactionNumber", System.Type.GetType("System.Int32"))
            _StockTransactionDetails.Columns.Add("TransactionValuation", System.Type.GetType("System.Double"))
            _StockTransactionDetails.Columns.Add("TransactionQuantity", System.Type.GetType("System.Double"))
            _StockTransactionDetails.Columns.Add("UOMTitle")
            _StockTransactionDetails.Columns.Add("ItemName")
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub SetDataToGrid()
        Try
            _StockTransactionDetails.Rows.Clear()
            ' These are the detail IDs already stored in the database for this header, used to
            ' tell saved lines from new ones.
            Dim dtPOSTransactionDetails As DataTable = _
                DB.LoadDataTable("SELECT StockTransactionDAutoID " & _
                                 "FROM tblStockTransactionD " & _
                                 "WHERE StockTransactionMAutoID='" & _STN.KeyValue & "' AND IsDeleted=0")
            For Each dr As DataRow In _STN.BindView("tblStockTransactionD", "ItemName", 0, Nothing).ToTable().Rows
                Dim MyNewRow As DataRow = _StockTransactionDetails.NewRow()
                With MyNewRow
                    .Item("StockTransactionMAutoID") = dr("StockTransactionMAutoID")
                    .Item("StockTransactionDAutoID") = dr("StockTransactionDAutoID")
                    .Item("ItemMAutoID") = dr("ItemMAutoID")
                    .Item("SubItemID") = dr("SubItemID")
                    ' Stored lines get the current note number and new lines get 0; UpdateDetails
                    ' counts the lines marked 0 as stock not yet taken.
                    If dtPOSTransactionDetails.Select("StockTransactionDAutoID='" & dr("StockTransactionDAutoID") & "'").Length > 0 Then
                        .Item("TransactionNumber") = _STNNumber
                    Else
                        .Item("TransactionNumber") = 0
                    End If
                    .Item("TransactionValuation") = dr("TransactionValuation")
                    .Item("TransactionQuantity") = dr("TransactionQuantity")
                    .Item("ItemName") = dr("ItemName")

                    ' One lookup per row supplies the unit title, and the shared
                    ' MyItemApplicablePurchaseInformation is left holding the last row's data.
                    MyItemApplicablePurchaseInformation = GetItemApplicablePurchaseInfo(CStr(dr("ItemMAutoID")), CInt(dr("SubItemID")))
                    .Item("UOMTitle") = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle

                End With
                _StockTransactionDetails.Rows.Add(MyNewRow)
            Next
            dgvSTN.DataSource = _StockTransactionDetails
            ' ClearDetailsControls calls this before it clears the item label, so the line just
            ' saved is selected again by matching its item name.
            If lblItemName.Tag <> Nothing Then
                For Each Row As DataGridViewRow In dgvSTN.Rows
                    If Row.Cells("colItemName").Value.ToString = lblItemName.Text Then
                        dgvSTN.CurrentCell = Row.Cells("colItemName")
                        dgvSTN.CurrentRow.Selected = True
                        Exit For
                    End If
                Next
            End If


        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub ClearDetailsControls()
        Try
            SetDataToGrid()
            lblItemName.Text = "Select Item Name [ F7 ]"
            lblItemName.Tag = Nothing
            lblItemUnit.Text = "..."
            ' Both stock grids are bound to the one table this query returns, which gives them the
            ' columns LocationAutoID through ClosingStock.
            _MySQL = "SELECT '' AS LocationAutoID,'' AS LocationTitle,0 AS MinimumLevel,0 AS MaximumLevel,0 AS ClosingStock FROM tblStockLevel WHERE StockLevelAutoID='xyz'"
            Dim dt As DataTable = DB.ExecuteQuery(_MySQL, True)
            dgvSourceDestinationClosingStock.DataSource = dt
            dgvClosingStock.DataSource = dt
            dgvClosingStock.ClearSelection()
            dgvSourceDestinationClosingStock.ClearSelection()
            ' Clearing this means Unique mode needs a line ID set again before the next save.
            sStockTransactionDAutoID = Nothing
            txtQuantity.Text = Nothing
            txtSearchItem.Text = Nothing
            ' The caption shows the number of grid rows after the rebuild.
            lblItemNameCaption.Text = "Particulars  [ " & dgvSTN.RowCount.ToString & " ] "
            txtSearchItem.Focus()

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub ShowNoteTagForm(sender As Object, e As EventArgs) Handles lblNoteTag.Click
        ' The narration is keyed by the header's key value, so it belongs to the whole note.
        ShowNoteBox(CStr(_STN.KeyValue), "Narration")
    End Sub
    ''' <summary>
    ''' Three stored queries are run with their placeholders replaced, each date read feeding the
    ''' next query's varPurchaseDate; the value returned comes only from GetClosingBalance. On any
    ''' error ShowError runs and 0 is returned.
    ''' </summary>
    Private Function GetSourceClosingBalance(ByVal ItemMAutoID As String, ByVal SubItemID As Integer) As Double
        Dim dClosingStock As Double = 0
        Try
            _MySQL = LoadQuery.GetQuery(189)
            _MySQL = _MySQL.Replace("varStoreAutoID", MyLocation.LocationAutoID)
            _MySQL = _MySQL.Replace("varItemMAutoID", ItemMAutoID)
            _MySQL = _MySQL.Replace("varSubItemID", CStr(SubItemID))
            ' The first query's cut-off is 23:59 on the day after the note date.
            _MySQL = _MySQL.Replace("varPurchaseDate", Format(_MySTNDate.AddDays(1), "dd MMM yyyy") & " 23:59")
            Dim dr_SourceClosingPurchaseDate As SqlClient.SqlDataReader = DB.LoadDataReader(_MySQL)
            Dim dSourceClosingPurchaseDate As Date = MyFirstDate
            If dr_SourceClosingPurchaseDate.Read Then
                If Not IsDBNull(dr_SourceClosingPurchaseDate("PurchaseDate")) Then dSourceClosingPurchaseDate = CDate(dr_SourceClosingPurchaseDate("PurchaseDate"))
            End If
            dr_SourceClosingPurchaseDate.Close()
            Dim dDestinationClosingPurchaseDate As Date = MyFirstDate
            _MySQL = LoadQuery.GetQuery(190)
            _MySQL = _MySQL.Replace("varStoreAutoID", MyLocation.LocationAutoID)
            _MySQL = _MySQL.Replace("varItemMAutoID", ItemMAutoID)
            _MySQL = _MySQL.Replace("varSubItemID", CStr(SubItemID))
            _MySQL = _MySQL.Replace("varPurchaseDate", Format(_MySTNDate, "dd MMM yyyy") & " 23:59")
            dr_SourceClosingPurchaseDate = DB.LoadDataReader(_MySQL)
            If dr_SourceClosingPurchaseDate.Read Then
                ' No row leaves MyFirstDate, while a row with a null date falls back to the note
                ' date; that date sets the cut-off for query 191.
                If Not IsDBNull(dr_SourceClosingPurchaseDate("PurchaseDate")) Then dDestinationClosingPurchaseDate = CDate(dr_SourceClosingPurchaseDate("PurchaseDate")) Else dDestinationClosingPurchaseDate = _MySTNDate
            End If
            dr_SourceClosingPurchaseDate.Close()

            _MySQL = LoadQuery.GetQuery(191)
            _MySQL = _MySQL.Replace("varStoreAutoID", MyLocation.LocationAutoID)
            _MySQL = _MySQL.Replace("varItemMAutoID", ItemMAutoID)
            _MySQL = _MySQL.Replace("varSubItemID", CStr(SubItemID))
            _MySQL = _MySQL.Replace("varPurchaseDate", Format(dDestinationClosingPurchaseDate, "dd MMM yyyy") & " 23:59")
            Dim dr_SourcePurchaseDate As SqlClient.SqlDataReader = DB.LoadDataReader(_MySQL)
            Dim dSourcePurchaseDate As Date = MyFirstDate
            If dr_SourcePurchaseDate.Read Then
                If Not IsDBNull(dr_SourcePurchaseDate("TransactionDateTime")) Then dSourcePurchaseDate = CDate(dr_SourcePurchaseDate("TransactionDateTime"))
            End If
            dr_SourcePurchaseDate.Close()
            ' The balance is taken as of the day after the note date.
            dClosingStock = _StoredProcedureClass.GetClosingBalance(ItemMAutoID, SubItemID, MyLocation.LocationAutoID, _MySTNDate.AddDays(1))

        Catch ex As Exception
            ShowError(Err)
        End Try

        Return dClosingStock
    End Function
End Class
