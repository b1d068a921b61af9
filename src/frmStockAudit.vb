' Lets a user audit stock for one department as of a chosen day. It loads each item's closing
' balance and its ingredient-based usages, lists the items with a positive balance in a grid with
' physical stock and consumption prefilled, and saves the consumption, scrap and suspense figures
' the user enters. Form fields carry state between steps: _Location and lblTitle.Tag name the
' department, _AuditDateTime the day, and _ClosingStock, _ItemsUsages and _dtIngredient hold the
' loaded data. Loading, changing department and changing date each run LoadClosingBalance,
' CheckNegativeStock, LoadItemsUsages and BindDataToGrid in that order, because each step reads
' what the step before it filled. Saving writes up to three stock transactions and one
' tblStockAudit batch, and RollBack marks the latest audit day's transactions and batch deleted.
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions
Imports System.ComponentModel
Imports System.Text

Public Class frmStockAudit
    ''' <summary>
    ''' Shared SQL text buffer. Each method that builds a query overwrites it before use, so its
    ''' value means nothing between calls.
    ''' </summary>
    Dim _MySQL As String = Nothing
    ''' <summary>
    ''' Master/detail table set registered in FormLoad. UpdateData takes new master and detail rows
    ''' from it and links each detail to its master through KeyValue.
    ''' </summary>
    Dim _StockAudit As LiveLineD20.MyTables30
    ''' <summary>
    ''' The department being audited. SelectDepartment replaces it, and every query and write in
    ''' this form filters on its LocationAutoID.
    ''' </summary>
    Dim _Location As LocationR
    ''' <summary>
    ''' Closing balance per item and sub item at the current department, filled by
    ''' LoadClosingBalance. CheckNegativeStock scans it and BindDataToGrid looks up each item in it.
    ''' </summary>
    Dim _ClosingStock As DataTable
    ''' <summary>
    ''' The audit day. It starts at the day before the database date, and ShowModifyDate only
    ''' accepts a new day between LastAuditDate and _MyTodaysDate.
    ''' </summary>
    Dim _AuditDateTime As Date
    ''' <summary>
    ''' One row per ingredient use, rebuilt from scratch by each LoadItemsUsages call and summed per
    ''' item in BindDataToGrid.
    ''' </summary>
    Dim _ItemsUsages As New DataTable
    ''' <summary>
    ''' Keeps the starting value of _AuditDateTime, so it is the latest day ShowModifyDate accepts.
    ''' </summary>
    Dim _MyTodaysDate As Date
    ''' <summary>
    ''' Non-deleted ingredient setup rows, read once in FormLoad and searched by LoadItemsUsages for
    ''' each sold item.
    ''' </summary>
    Dim _dtIngredient As New DataTable
    ''' <summary>
    ''' Set after every closing-balance check. While it is True, UpdateData refuses to save.
    ''' </summary>
    Dim _NegativeStock As Boolean = False
    ''' <summary>
    ''' Direction for the next header click. SortResults flips it after each sort, whichever header
    ''' was clicked.
    ''' </summary>
    Dim iCurrentSortType As ListSortDirection = ListSortDirection.Ascending

#Region "Form"
    Public Sub New()
        InitializeComponent()
        ApplySkin()
    End Sub
    Private Sub ApplySkin()
        Skin.SkinForm(Me)
        Skin.SkinTitle(lblTitle, Nothing)
        Skin.SkinLogo(picLogo)
        Skin.SkinPanel(pnlStockAudit, Nothing)
        Skin.SkinGrid(dgvSearchResult, Nothing)
        Skin.SkinCellHeader(lbdgvlItemName, Nothing)
        Skin.SkinCellHeader(lbldgvUnit, Nothing)
        Skin.SkinCellHeader(lbldgvClosingStock, Nothing)
        Skin.SkinCellHeader(lbldgvConsumption, Nothing)
        Skin.SkinCellHeader(lbldgvPhysicalStock, Nothing)
        Skin.SkinCellHeader(lbldgvScrap, Nothing)
        Skin.SkinCellHeader(lbldgvSuspense, Nothing)
        Skin.SkinCellHeader(lbldgvUsages, Nothing)
        Skin.SkinCellHeader(lbldgvLastAuditDate, Nothing)
        lblToDate.ForeColor = Skin.MySkin.TitleColor
        ' The panel width follows the screen's working area less 50 pixels, so every caption and
        ' column position below is derived from it.
        pnlStockAudit.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        ' Percent is the width of one percent of the usable width. The caption shares are 28 plus
        ' eight times 9, which is 100. For example, a 1230 pixel panel gives iLength 1220 and
        ' Percent 12.2, so the item-name caption gets about 341.6 pixels.
        Dim iLength As Integer = pnlStockAudit.Width - 10
        Dim Percent As Double = iLength / 100
        Dim iLeft As Integer = 5
        ' The grid sits 5 pixels in from the panel edge and just below the caption row, so the
        ' captions act as its header.
        Dim MiniPoint As New Point(5, 5 + lbdgvlItemName.Height)
        ' TotalWidth is reset before the run of SetCaptionPosition calls. Each call's return value
        ' becomes the left edge of the next caption, so the order of the calls sets the
        ' left-to-right order of the columns.
        TotalWidth = 0
        iLeft = SetCaptionPosition(lbdgvlItemName, Percent, 28, iLeft, "colItemName", dgvSearchResult)
        iLeft = SetCaptionPosition(lbldgvUnit, Percent, 9, iLeft, "colUnit", dgvSearchResult)
        iLeft = SetCaptionPosition(lbldgvLastAuditDate, Percent, 9, iLeft, "colLastAuditDate", dgvSearchResult)
        iLeft = SetCaptionPosition(lbldgvClosingStock, Percent, 9, iLeft, "colClosingBalance", dgvSearchResult)
        iLeft = SetCaptionPosition(lbldgvUsages, Percent, 9, iLeft, "colUsages", dgvSearchResult)
        iLeft = SetCaptionPosition(lbldgvPhysicalStock, Percent, 9, iLeft, "colPhysicalStock", dgvSearchResult)
        iLeft = SetCaptionPosition(lbldgvConsumption, Percent, 9, iLeft, "colConsumption", dgvSearchResult)
        iLeft = SetCaptionPosition(lbldgvScrap, Percent, 9, iLeft, "colScrap", dgvSearchResult)
        iLeft = SetCaptionPosition(lbldgvSuspense, Percent, 9, iLeft, "colSuspense", dgvSearchResult)
        dgvSearchResult.Width = iLength
        dgvSearchResult.Height = pnlStockAudit.Height - (lbdgvlItemName.Height + 5)
        dgvSearchResult.Location = MiniPoint
        ' Each caption's Tag holds the grid column name. SortResults sorts by that name, so a Tag
        ' must match an existing grid column.
        lbdgvlItemName.Tag = "colItemName"
        lbldgvUnit.Tag = "colUnit"
        lbldgvLastAuditDate.Tag = "colLastAuditDate"
        lbldgvClosingStock.Tag = "colClosingBalance"
        lbldgvUsages.Tag = "colUsages"
        lbldgvPhysicalStock.Tag = "colPhysicalStock"
        lbldgvConsumption.Tag = "colConsumption"
        lbldgvScrap.Tag = "colScrap"
        lbldgvSuspense.Tag = "colSuspense"
    End Sub
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            _Location = MyLocation

            Me.Text = "Stock Audit" & " [" & CurrentUser.UserTitle & " : " & _Location.LocationTitle & "]"

            ' The audit day starts one day before the date returned by DB.GetDateTime(0).
            _AuditDateTime = DB.GetDateTime(0).AddDays(-1)
            _MyTodaysDate = _AuditDateTime
            ' The master table is registered before its detail table. Query(Nothing) runs here so
            ' that _StockAudit is ready before UpdateData asks it for rows.
            _StockAudit = New LiveLineD20.MyTables30(DB.SqlConnection)
            _StockAudit.AddTable(LiveLineD20.MyTables30.TableType.Transactional, "tblStockTransactionM", "StockTransactionMAutoID", "StockTransactionMAutoID", "TransactionDateTime", True)
            _StockAudit.AddTable(LiveLineD20.MyTables30.TableType.Detail, "tblStockTransactionD", "StockTransactionDAutoID", "StockTransactionMAutoID", "StockTransactionMAutoID", True)
            _StockAudit.Query(Nothing)
            ' The same call runs again after a save and after a rollback, before the data is
            ' reloaded.
            _StoredProcedureClass.LoadLastTransactionDates()
            lblToDate.Text = "Till Date : " & LiveLineD20.LiveLine20Functions.FormatText(_AuditDateTime, LiveLineD20.LiveLine20Functions.FormatType.DateMMMDDYYYY, 0)
            lblTitle.Text = "Stock Audit @ " & _Location.LocationTitle
            ' lblTitle.Tag carries the department id that LoadClosingBalance and LoadItemsUsages
            ' read, so it has to be set before either runs.
            lblTitle.Tag = _Location.LocationAutoID
            ' _ClosingStock must be filled before CheckNegativeStock scans it.
            LoadClosingBalance()
            '' Check For Negative Stock
            If CheckNegativeStock(_Location.LocationAutoID) = True Then
                _NegativeStock = True
                Dim messageBoxVB As New LiveLineD20.MessageBox2("Negative Stock at '" & _Location.LocationTitle & "'", "Stock Audit", LiveLineD20.MessageBox2.MessageIcons.Error_, False, 5, Nothing, False)
                messageBoxVB.ShowDialog()
            Else
                _NegativeStock = False
            End If
            ' Ingredient setup is read only here, so changing department or date reuses the same
            ' rows.
            _MySQL = "SELECT * FROM tblIngredientSetup WHERE IsDeleted=0"
            _dtIngredient = DB.ExecuteQuery(_MySQL, True)
            ' Usages are built before binding because BindDataToGrid reads _ItemsUsages for each
            ' item's Usages column.
            LoadItemsUsages()
            BindDataToGrid(lblTitle.Tag)
        Catch
            ' Any failure shows the error and leaves the form with whatever had loaded up to that
            ' point.
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' The Ctrl cases work through VB's Boolean-to-Integer conversion. With exactly Ctrl
            ' held, (e.Modifiers = Keys.Control) is True, or -1, and -1 And Keys.F5 equals
            ' Keys.F5, so the case matches. Without Ctrl it is 0 And Keys.F5, which is 0, so the
            ' key falls through to the next case. Because of this, Ctrl+F5 does nothing while
            ' plain F5 opens the department picker.
            Select Case e.KeyCode
                Case Keys.Escape : Me.Close()
                Case (e.Modifiers = Keys.Control) And Keys.F5 : Exit Sub
                Case Keys.F5 : SelectDepartment(Nothing, Nothing)
                Case (e.Modifiers = Keys.Control) And Keys.D1, (e.Modifiers = Keys.Control) And Keys.NumPad1 : ShowModifyDate(Nothing, Nothing)
                Case (e.Modifiers = Keys.Control) And Keys.S : UpdateData(Nothing, Nothing)
                Case (e.Modifiers = Keys.Control) And Keys.R : ExploreReports(Nothing, Nothing)
                Case (e.Modifiers = Keys.Control) And Keys.E : ExportToExcelSheet(Nothing, Nothing)
                ' Arrow keys and F4 move focus into the grid so that navigation continues there.
                Case Keys.Up, Keys.Down, Keys.F4 : dgvSearchResult.Focus()
            End Select
        Catch
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub LoadClosingBalance()
        Try
            ' Passes the day after the audit day, the same upper bound LoadItemsUsages uses for
            ' sales, so balances and usages cover the same period.
            _ClosingStock = _StoredProcedureClass.GetItemsClosingBalance(_AuditDateTime.AddDays(1), lblTitle.Tag, Nothing, -1)
        Catch
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub LoadItemsUsages()
        Dim foundrows() As DataRow
        Try
            ' With no department id, the method returns early and _ItemsUsages keeps its previous
            ' rows.
            If lblTitle.Tag = Nothing Then Exit Sub
            ' The usage-list template carries the placeholders varLocationAutoID and varCondition,
            ' which are filled by plain text replacement.
            _MySQL = LoadQuery.GetQuery(LiveLineD20.DLLObjects.QuerySelect.clsUsageList)
            _MySQL = _MySQL.Replace("varLocationAutoID", lblTitle.Tag)
            ' MyFirstDate marks "never audited". In that case, all sales before the day after the
            ' audit date count. Otherwise only sales from the day after the last audit date (the
            ' last audit counted its own day) through the day after the audit date count, with
            ' BETWEEN inclusive at both ends.
            If LastAuditDate.Date = MyFirstDate.Date Then
                _MySQL = _MySQL.Replace("varCondition", " AND CheckInDateTime<'" & LiveLineD20.LiveLine20Functions.FormatText(_AuditDateTime.AddDays(1), LiveLineD20.LiveLine20Functions.FormatType.DateMMMDDYYYY, 0) & "'")
            Else
                _MySQL = _MySQL.Replace("varCondition", " AND CheckInDateTime BETWEEN '" & LiveLineD20.LiveLine20Functions.FormatText(LastAuditDate.AddDays(1), LiveLineD20.LiveLine20Functions.FormatType.DateMMMDDYYYY, 0) & "' AND '" & LiveLineD20.LiveLine20Functions.FormatText(_AuditDateTime.AddDays(1), LiveLineD20.LiveLine20Functions.FormatType.DateMMMDDYYYY, 0) & "'")
            End If
            ' _ItemsUsages is recreated after the query, so rows from an earlier department or
            ' date never mix in. Usages is typed Double so that BindDataToGrid can sum it with
            ' CDbl.
            Dim dt As DataTable = DB.ExecuteQuery(_MySQL, True)
            _ItemsUsages = New DataTable
            _ItemsUsages.Columns.Add("ItemMAutoID")
            _ItemsUsages.Columns.Add("SubItemID")
            _ItemsUsages.Columns.Add("Usages", System.Type.GetType("System.Double"))
            For Each dRow As DataRow In dt.Rows
                ' Each sale row expands into one usage row per ingredient, keyed by the reference
                ' item. Usage = SaleQuantity × IngredientQuantity, e.g. 4 sold × 0.25 = 1.0. Rows
                ' are appended, so one ingredient can appear several times; BindDataToGrid sums them.
                foundrows = _dtIngredient.Select("ItemMAutoID='" & dRow("ItemAutoID") & "' AND SubItemID=" & dRow("SubItemID") & "")
                ' A sold item with no matching ingredient setup adds no usage rows.
                For Each dR As DataRow In foundrows
                    Dim _Row As DataRow = _ItemsUsages.NewRow
                    _Row("ItemMAutoID") = dR("ReferenceItemMAutoID")
                    _Row("SubItemID") = dR("ReferenceSubItemID")
                    _Row("Usages") = dRow("SaleQuantity") * dR("IngredientQuantity")
                    _ItemsUsages.Rows.Add(_Row)
                Next
            Next
        Catch
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True at the first closing balance below zero. Val reads the text, so "-2.5" counts
    ''' as negative, while a null balance gives "" and reads as 0. If an exception occurs, the error
    ''' is shown and False is returned.
    ''' </summary>
    Private Function CheckNegativeStock(ByVal LocationAutoID As String) As Boolean
        Dim IsNegative As Boolean = False
        Try
            For Each dRow As DataRow In _ClosingStock.Rows
                If Val(dRow("ClosingBalance").ToString) < 0 Then
                    IsNegative = True
                    Exit For
                End If
            Next
        Catch
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
        Return IsNegative
    End Function
    ''' <summary>
    ''' Bound to a click on the title and to F5.
    ''' </summary>
    Private Sub SelectDepartment(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.Click
        Try
            ' The department changes only when the picker returns an id. If it returns Nothing,
            ' the current department stays, but everything below still reloads.
            Dim LocationAutoID As String = SelectLocation(_Location.LocationAutoID)
            If LocationAutoID <> Nothing Then
                _Location = New LocationR(LocationAutoID)
            End If
            lblTitle.Text = "Stock Audit @ " & _Location.LocationTitle
            lblTitle.Tag = _Location.LocationAutoID
            LoadClosingBalance()
            '' Check For Negative Stock
            If CheckNegativeStock(_Location.LocationAutoID) = True Then
                Dim messageBoxVB As New LiveLineD20.MessageBox2("Negative Stock at '" & _Location.LocationTitle & "'", "Stock Audit", LiveLineD20.MessageBox2.MessageIcons.Error_, False, 5, Nothing, False)
                messageBoxVB.ShowDialog()
                _NegativeStock = True
            Else
                _NegativeStock = False
            End If
            ' Usages are rebuilt for the new department from the same _dtIngredient loaded in
            ' FormLoad.
            LoadItemsUsages()
            BindDataToGrid(lblTitle.Tag)
        Catch
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub ShowModifyDate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblToDate.Click
        Try
            ' The picker opens on the current audit day.
            Dim frmDate As New LiveLineD20.SelectMyDate(False)
            frmDate.MyDate = _AuditDateTime
            frmDate.ShowDialog()
            ' A day before the last audit, or after _MyTodaysDate, is dropped without any message
            ' and leaves the form unchanged.
            If frmDate.MyDate.Date < LastAuditDate.Date Then
                Exit Sub
            End If
            If frmDate.MyDate.Date > _MyTodaysDate Then
                Exit Sub
            End If
            ' Reloading happens only when the chosen day differs from the current audit day, so
            ' re-picking the same day costs nothing.
            If _AuditDateTime.Date <> Convert.ToDateTime(frmDate.MyDate).Date Then
                lblToDate.Text = "Till Date : " & frmDate.MyDateString
                ' The picker's full value is stored, and every later query formats it as needed.
                _AuditDateTime = frmDate.MyDate
                LoadClosingBalance()
                '' Check For Negative Stock
                If CheckNegativeStock(_Location.LocationAutoID) = True Then
                    _NegativeStock = True
                    Dim messageBoxVB As New LiveLineD20.MessageBox2("Negative Stock at '" & _Location.LocationTitle & "'", "Stock Audit", LiveLineD20.MessageBox2.MessageIcons.Error_, False, 5, Nothing, False)
                    messageBoxVB.ShowDialog()
                Else
                    _NegativeStock = False
                End If
                LoadItemsUsages()
                BindDataToGrid(_Location.LocationAutoID)
            End If
        Catch
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the grid table from the item list for the department. Only items whose closing
    ''' balance is above zero are listed. Usages are summed from _ItemsUsages, and Physical Stock is
    ''' prefilled as In Stock minus Usages.
    ''' </summary>
    Private Sub BindDataToGrid(ByVal LocationAutoID As String)
        Dim dtClosingStock As DataTable
        Dim CloseStock() As DataRow
        Dim StockValue As Double
        Dim mRow As DataRow
        Dim foundrow() As DataRow

        Try
            _MySQL = LoadQuery.GetQuery(LiveLineD20.DLLObjects.QuerySelect.clsItemList)
            _MySQL = _MySQL.Replace("varDepartmentAutoID", _Location.LocationAutoID)
            ' varToDate takes the audit day as text in dd MMM yyyy form, and varYearID takes
            ' GetYearID of ApplicationEssential.MyTodaysDate.
            _MySQL = _MySQL.Replace("varToDate", Format(_AuditDateTime, "dd MMM yyyy"))
            _MySQL = _MySQL.Replace("varYearID", LiveLineD20.LiveLine20Functions.GetYearID(ApplicationEssential.MyTodaysDate, 4))
            dtClosingStock = DB.ExecuteQuery(_MySQL, True)

            ' Column order and types are fixed here. ItemMAutoID and SubItemID stay in the table
            ' so that UpdateData can read the ids and ExportToExcelSheet can remove them.
            Dim ItemDataTable As DataTable = New DataTable
            ItemDataTable.Columns.Add("ItemMAutoID", System.Type.GetType("System.String"))
            ItemDataTable.Columns.Add("SubItemID", System.Type.GetType("System.Int32"))
            ItemDataTable.Columns.Add("Full Item Name", System.Type.GetType("System.String"))
            ItemDataTable.Columns.Add("Unit", System.Type.GetType("System.String"))
            ItemDataTable.Columns.Add("Last Audit Date", System.Type.GetType("System.String"))
            ItemDataTable.Columns.Add("In Stock", System.Type.GetType("System.Double"))
            ItemDataTable.Columns.Add("Usages", System.Type.GetType("System.Double"))
            ItemDataTable.Columns.Add("Physical Stock", System.Type.GetType("System.Double"))
            ItemDataTable.Columns.Add("Consumption", System.Type.GetType("System.Double"))
            ItemDataTable.Columns.Add("Scrap", System.Type.GetType("System.Double"))
            ItemDataTable.Columns.Add("Suspense", System.Type.GetType("System.Double"))

            For Each mRow In dtClosingStock.Select
                ' Items are matched on both ItemMAutoID and SubItemID. Only the first matching
                ' balance row is used.
                CloseStock = _ClosingStock.Select("ItemMAutoID='" & mRow("ItemMAutoID").ToString & "' AND SubItemID=" & mRow("SubItemID") & "")
                StockValue = 0
                If CloseStock.Length > 0 Then StockValue = CloseStock(0)("ClosingBalance")
                ' Items with no balance row, a zero balance or a negative balance are left out of
                ' the grid. For example, a balance of -3 is not listed, although
                ' CheckNegativeStock still flags it.
                If StockValue > 0 Then
                    Dim newRow As DataRow = ItemDataTable.NewRow
                    With newRow
                        .Item("ItemMAutoID") = mRow("ItemMAutoID").ToString
                        .Item("SubItemID") = mRow("SubItemID")
                        .Item("Full Item Name") = mRow("FullItemName").ToString
                        ' The shared purchase-info variable is overwritten for each item, and only
                        ' its unit title is read here.
                        MyItemApplicablePurchaseInformation = GetItemApplicablePurchaseInfo(mRow("ItemMAutoID"), mRow("SubItemID"))
                        .Item("Unit") = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                        ' The MyFirstDate marker means the item has never been audited, so "Never"
                        ' is shown instead of a date.
                        If Convert.ToDateTime(mRow("LastAuditDate")) = MyFirstDate Then
                            .Item("Last Audit Date") = "Never"
                        Else
                            .Item("Last Audit Date") = Format(Convert.ToDateTime(mRow("LastAuditDate")), "dd MMM yyyy")
                        End If
                        ' When no usage rows match, Usages stays null, and the Val calls below
                        ' read it as 0.
                        If _ItemsUsages.Rows.Count > 0 Then
                            ' The item's usage rows, one per sold item that uses it, are summed.
                            foundrow = _ItemsUsages.Select("ItemMAutoID='" & mRow("ItemMAutoID") & "' AND SubItemID=" & mRow("SubItemID") & "")
                            If foundrow.Length > 0 Then .Item("Usages") = foundrow.Sum(Function(r) CDbl(r("Usages")))
                        End If
                        .Item("In Stock") = StockValue
                        ' Example: 12 in stock and 2.5 used gives Physical Stock 9.5 and
                        ' Consumption 2.5, with Scrap and Suspense at 0. The prefilled row
                        ' therefore splits the balance exactly, which passes UpdateData's check
                        ' that the parts do not exceed the closing balance.
                        .Item("Physical Stock") = Val(.Item("In Stock").ToString()) - Val(.Item("Usages").ToString())
                        .Item("Consumption") = Val(.Item("Usages").ToString())
                        .Item("Scrap") = 0
                        .Item("Suspense") = 0
                    End With
                    ItemDataTable.Rows.Add(newRow)
                End If
            Next

            ' Sorting the view and copying it with ToTable gives the grid a plain DataTable
            ' already in name order. ExportToExcelSheet casts DataSource back to that table.
            ItemDataTable.DefaultView.Sort = "Full Item Name" 'One can choose any column (e.g "Item Name") as argument
            ItemDataTable = ItemDataTable.DefaultView.ToTable()
            dgvSearchResult.DataSource = ItemDataTable
            lblResultCount.Text = dgvSearchResult.RowCount & " Item(s)"
        Catch
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Bound to the update label and to Ctrl+S. Each check below stops the save before anything is
    ''' written. The writes then go in a fixed order: transactions by kind, the tblStockAudit batch,
    ''' the access log, and then balance recalculation.
    ''' </summary>
    Private Sub UpdateData(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUpdate.Click
        Try
            If dgvSearchResult.RowCount = 0 Then Exit Sub
            ' A negative closing balance at the department blocks any save, whatever the grid
            ' shows.
            If _NegativeStock = True Then
                LiveLineD20.LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                Dim messageBoxVB As New LiveLineD20.MessageBox2("Cannot Update" & vbCrLf & "Negative Stock at '" & _Location.LocationTitle & "'", "Stock Audit", LiveLineD20.MessageBox2.MessageIcons.Error_, False, 5, Nothing, False)
                messageBoxVB.ShowDialog()
                Exit Sub
            End If
            Dim MyAuth As New LiveLineD20.Authentication(550, False)
            MyAuth.ShowDialog()
            Dim MyResults As LiveLineD20.Authentication.MyResults = MyAuth.GetResults
            If MyResults.ReturnType <> MyReturnType.Positive Then Exit Sub
            ' If the audit day is older than the last audit, nothing is saved and no message is
            ' shown.
            If LastAuditDate.Date > _AuditDateTime.Date Then Exit Sub

            ' First pass: any negative figure in any row stops the save and selects that row's
            ' consumption cell, so the row at fault is shown.
            For Each row As DataGridViewRow In dgvSearchResult.Rows
                If Val(row.Cells("colPhysicalStock").Value.ToString) < 0 Or Val(row.Cells("colConsumption").Value.ToString) < 0 Or Val(row.Cells("colScrap").Value.ToString) < 0 Or Val(row.Cells("colSuspense").Value.ToString) < 0 Or Val(row.Cells("colClosingBalance").Value.ToString) < 0 Then
                    dgvSearchResult.CurrentCell = row.Cells("colConsumption")
                    dgvSearchResult.CurrentRow.Selected = True
                    LiveLineD20.LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                    Dim messageBoxVB As New LiveLineD20.MessageBox2("Stock In Negative", "Stock Audit", LiveLineD20.MessageBox2.MessageIcons.Error_, False, 5, Nothing, False)
                    messageBoxVB.ShowDialog()
                    Exit Sub
                End If
            Next

            For Each row As DataGridViewRow In dgvSearchResult.Rows
                ' Second pass: physical stock, consumption, scrap and suspense together must not
                ' exceed the closing balance. For example, with a closing balance of 10, figures
                ' of 6, 3 and 2 add up to 11 and are rejected, while a total of 9 is accepted.
                If Val(row.Cells("colPhysicalStock").Value.ToString) + Val(row.Cells("colConsumption").Value.ToString) + Val(row.Cells("colScrap").Value.ToString) + Val(row.Cells("colSuspense").Value.ToString) > Val(row.Cells("colClosingBalance").Value.ToString) Then
                    dgvSearchResult.CurrentCell = row.Cells("colPhysicalStock")
                    dgvSearchResult.CurrentRow.Selected = True
                    LiveLineD20.LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                    Dim messageBoxVB As New LiveLineD20.MessageBox2("Please Enter Proper Stock", "Stock Audit", LiveLineD20.MessageBox2.MessageIcons.Error_, False, 5, Nothing, False)
                    messageBoxVB.ShowDialog()
                    Exit Sub
                End If
            Next

            Dim _blnIsConsumption As Boolean = False
            Dim _blnIsScrap As Boolean = False
            Dim _blnIsSuspense As Boolean = False

            ' Records which of the three transaction kinds has at least one positive quantity. The
            ' loop stops early once all three are found.
            For Each row As DataGridViewRow In dgvSearchResult.Rows
                If Val(row.Cells("colConsumption").Value.ToString) > 0 Then _blnIsConsumption = True
                If Val(row.Cells("colScrap").Value.ToString) > 0 Then _blnIsScrap = True
                If Val(row.Cells("colSuspense").Value.ToString) > 0 Then _blnIsSuspense = True
                If _blnIsConsumption = True And _blnIsScrap = True And _blnIsSuspense = True Then Exit For
            Next

            If _blnIsConsumption = False And _blnIsScrap = False And _blnIsSuspense = False Then
                LiveLineD20.LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                Dim messageBoxVB As New LiveLineD20.MessageBox2("Nothing to Audit", "Stock Audit", LiveLineD20.MessageBox2.MessageIcons.Error_, False, 5, Nothing, False)
                messageBoxVB.ShowDialog()
                Exit Sub
            End If

            Dim _Row As DataRow
            Dim _ItemsTable As DataRow()

            Dim AccessLog As StringBuilder = New StringBuilder
            ' One GUID per save groups every tblStockAudit row written below. RollBack later
            ' deletes by this id, and it is also passed to UpdateAccessLog.
            Dim TimeValue As Guid = Guid.NewGuid()
            Dim BatchAutoID As String = TimeValue.ToString()

            ' Consumption gets one master transaction with one detail row per grid row whose
            ' consumption is positive. The master row is fetched before the details, and each
            ' detail takes _StockAudit.KeyValue as its link.
            If _blnIsConsumption = True Then
                Dim mRowM As DataRow = _StockAudit.GetRow("tblStockTransactionM", Nothing)
                For Each row As DataGridViewRow In dgvSearchResult.Rows
                    If Val(row.Cells("colConsumption").Value.ToString) > 0 Then
                        Dim mRow As DataRow = _StockAudit.GetRow("tblStockTransactionD", Nothing)
                        With mRow
                            .Item("StockTransactionMAutoID") = _StockAudit.KeyValue
                            .Item("ItemMAutoID") = row.Cells("colItemMAutoID").Value
                            .Item("SubItemID") = row.Cells("colSubItemID").Value
                            .Item("Barcode") = ""
                            .Item("ItemName") = row.Cells("colItemName").Value

                            ' Category, group and subgroup come from the first dtItems row that
                            ' matches the item and sub item.
                            _ItemsTable = dtItems.Select("ItemMAutoID='" & row.Cells("colItemMAutoID").Value & "' AND SubItemID=" & row.Cells("colSubItemID").Value & "")
                            .Item("ItemCategoryID") = Val(_ItemsTable(0)("ItemCategoryID").ToString)
                            .Item("ItemGroupID") = Val(_ItemsTable(0)("ItemGroupID").ToString)
                            .Item("ItemSubGroupID") = Val(_ItemsTable(0)("ItemSubGroupID").ToString)

                            ' Quantity is rounded to 3 decimals. Valuation is that quantity times
                            ' the last purchase unit price, rounded to 2 decimals; for example,
                            ' 2.5 × 40.125 = 100.3125, which becomes 100.31. With no price row,
                            ' the valuation is 0.
                            .Item("TransactionQuantity") = Math.Round(Val(row.Cells("colConsumption").Value), 3)
                            Dim dtApplicablePrices As DataTable = _MyReports.GetItemApplicablePrice(_AuditDateTime, PURCHASE_PRICE.LAST_PURCHASE_PRICE, .Item("ItemMAutoID").ToString, .Item("SubItemID"))
                            If dtApplicablePrices.Rows.Count > 0 Then
                                .Item("TransactionValuation") = Math.Round(Val(.Item("TransactionQuantity").ToString) * Val(dtApplicablePrices.Rows(0).Item("ApplicableUnitPrice").ToString), 2)
                            Else
                                .Item("TransactionValuation") = 0
                            End If

                        End With
                        _StockAudit.UpdateRow("tblStockTransactionD", mRow, False)
                        ' The item's LastAuditDate at this department becomes the audit day. The
                        ' invariant culture keeps the month name in English whatever the machine's
                        ' locale. An item with more than one kind gets the same value written
                        ' again in each block.
                        DB.ExecuteQuery("UPDATE tblStockLevel SET LastAuditDate='" & _AuditDateTime.ToString("dd MMM yyyy HH:mm", Globalization.CultureInfo.InvariantCulture) & "' WHERE ItemMAutoID='" & row.Cells("colItemMAutoID").Value.ToString & "' AND SubItemID=" & row.Cells("colSubItemID").Value & " AND DepartmentAutoID='" & _Location.LocationAutoID & "'", True)
                    End If
                Next
                With mRowM
                    .Item("TransactionTypeID") = STN_TYPE.STN_AUTO_CONSUMPTION
                    .Item("TransactionStatusID") = TRANSACTION_STATUS.PROCESSED
                    .Item("TransactionDateTime") = Format(_AuditDateTime, "dd MMM yyyy HH:mm")
                    ' The next number is the highest non-deleted number for this transaction type
                    ' plus one, or 1 when none exists. For example, a maximum of 41 gives 42. The
                    ' count covers this type across every location.
                    _MySQL = "SELECT ISNULL(MAX(TransactionNumber),0)+1 AS TransactionNumber  FROM tblStockTransactionM WHERE IsDeleted=0 AND TransactionTypeID=varTransactionTypeID"
                    _MySQL = _MySQL.Replace("varTransactionTypeID", STN_TYPE.STN_AUTO_CONSUMPTION)
                    Dim dr As System.Data.SqlClient.SqlDataReader = DB.LoadDataReader(_MySQL)
                    If dr.Read Then .Item("TransactionNumber") = dr("TransactionNumber").ToString
                    dr.Close()
                    .Item("SourceAutoID") = _Location.LocationAutoID
                    ' The destination value differs by kind: "0" here, "RS" for scrap and "SS" for
                    ' suspense.
                    .Item("DestinationAutoID") = "0"
                    .Item("CompanyID") = CurrentUser.OrganizationID
                    .Item("LocationID") = _Location.LocationAutoID
                    .Item("UserAutoID") = CurrentUser.UserInfoAutoID
                End With
                ' The master row is handed over after all its details, and then
                ' UpdateTable(Nothing) runs once for this kind.
                _StockAudit.UpdateRow("tblStockTransactionM", mRowM, False)
                _StockAudit.UpdateTable(Nothing)
            End If

            ' Scrap follows the same steps as consumption, with its own master row, transaction
            ' type, numbering and destination.
            If _blnIsScrap = True Then
                Dim mRowM As DataRow = _StockAudit.GetRow("tblStockTransactionM", Nothing)
                For Each row As DataGridViewRow In dgvSearchResult.Rows
                    If Val(row.Cells("colScrap").Value.ToString) > 0 Then
                        Dim mRow As DataRow = _StockAudit.GetRow("tblStockTransactionD", Nothing)
                        With mRow
                            .Item("StockTransactionMAutoID") = _StockAudit.KeyValue
                            .Item("ItemMAutoID") = row.Cells("colItemMAutoID").Value
                            .Item("SubItemID") = row.Cells("colSubItemID").Value
                            .Item("Barcode") = ""
                            .Item("ItemName") = row.Cells("colItemName").Value
                            _ItemsTable = dtItems.Select("ItemMAutoID='" & row.Cells("colItemMAutoID").Value & "' AND SubItemID=" & row.Cells("colSubItemID").Value & "")
                            .Item("ItemCategoryID") = Val(_ItemsTable(0)("ItemCategoryID").ToString)
                            .Item("ItemGroupID") = Val(_ItemsTable(0)("ItemGroupID").ToString)
                            .Item("ItemSubGroupID") = Val(_ItemsTable(0)("ItemSubGroupID").ToString)
                            .Item("TransactionQuantity") = Math.Round(Val(row.Cells("colScrap").Value), 3)

                            Dim dtApplicablePrices As DataTable = _MyReports.GetItemApplicablePrice(_AuditDateTime, PURCHASE_PRICE.LAST_PURCHASE_PRICE, .Item("ItemMAutoID").ToString, .Item("SubItemID"))
                            If dtApplicablePrices.Rows.Count > 0 Then
                                .Item("TransactionValuation") = Math.Round(Val(.Item("TransactionQuantity").ToString) * Val(dtApplicablePrices.Rows(0).Item("ApplicableUnitPrice").ToString), 2)
                            Else
                                .Item("TransactionValuation") = 0
                            End If

                        End With
                        _StockAudit.UpdateRow("tblStockTransactionD", mRow, False)
                        DB.ExecuteQuery("UPDATE tblStockLevel SET LastAuditDate='" & _AuditDateTime.ToString("dd MMM yyyy HH:mm", Globalization.CultureInfo.InvariantCulture) & "' WHERE ItemMAutoID='" & row.Cells("colItemMAutoID").Value.ToString & "' AND SubItemID=" & row.Cells("colSubItemID").Value & " AND DepartmentAutoID='" & _Location.LocationAutoID & "'", True)
                    End If
                Next
                With mRowM
                    .Item("TransactionTypeID") = STN_TYPE.STN_AUTO_DISPOSAL_SCRAP
                    .Item("TransactionStatusID") = TRANSACTION_STATUS.PROCESSED
                    .Item("TransactionDateTime") = Format(_AuditDateTime, "dd MMM yyyy HH:mm")
                    _MySQL = "SELECT ISNULL(MAX(TransactionNumber),0)+1 AS TransactionNumber  FROM tblStockTransactionM WHERE IsDeleted=0 AND TransactionTypeID=varTransactionTypeID"
                    _MySQL = _MySQL.Replace("varTransactionTypeID", STN_TYPE.STN_AUTO_DISPOSAL_SCRAP)
                    Dim dr As System.Data.SqlClient.SqlDataReader = DB.LoadDataReader(_MySQL)
                    If dr.Read Then .Item("TransactionNumber") = dr("TransactionNumber").ToString
                    dr.Close()
                    .Item("SourceAutoID") = _Location.LocationAutoID
                    .Item("DestinationAutoID") = "RS"
                    .Item("CompanyID") = CurrentUser.OrganizationID
                    .Item("LocationID") = _Location.LocationAutoID
                    .Item("UserAutoID") = CurrentUser.UserInfoAutoID
                End With
                _StockAudit.UpdateRow("tblStockTransactionM", mRowM, False)
                _StockAudit.UpdateTable(Nothing)
            End If

            ' Suspense follows the same steps, so one save can create up to three transactions,
            ' each numbered separately by type.
            If _blnIsSuspense = True Then
                Dim mRowM As DataRow = _StockAudit.GetRow("tblStockTransactionM", Nothing)
                For Each row As DataGridViewRow In dgvSearchResult.Rows
                    If Val(row.Cells("colSuspense").Value.ToString) > 0 Then
                        Dim mRow As DataRow = _StockAudit.GetRow("tblStockTransactionD", Nothing)
                        With mRow
                            .Item("StockTransactionMAutoID") = _StockAudit.KeyValue
                            .Item("ItemMAutoID") = row.Cells("colItemMAutoID").Value
                            .Item("SubItemID") = row.Cells("colSubItemID").Value
                            .Item("Barcode") = ""
                            .Item("ItemName") = row.Cells("colItemName").Value

                            _ItemsTable = dtItems.Select("ItemMAutoID='" & row.Cells("colItemMAutoID").Value & "' AND SubItemID=" & row.Cells("colSubItemID").Value & "")
                            .Item("ItemCategoryID") = Val(_ItemsTable(0)("ItemCategoryID").ToString)
                            .Item("ItemGroupID") = Val(_ItemsTable(0)("ItemGroupID").ToString)
                            .Item("ItemSubGroupID") = Val(_ItemsTable(0)("ItemSubGroupID").ToString)
                            .Item("TransactionQuantity") = Math.Round(Val(row.Cells("colSuspense").Value), 3)

                            Dim dtApplicablePrices As DataTable = _MyReports.GetItemApplicablePrice(_AuditDateTime, PURCHASE_PRICE.LAST_PURCHASE_PRICE, .Item("ItemMAutoID").ToString, .Item("SubItemID"))
                            If dtApplicablePrices.Rows.Count > 0 Then
                                .Item("TransactionValuation") = Math.Round(Val(.Item("TransactionQuantity").ToString) * Val(dtApplicablePrices.Rows(0).Item("ApplicableUnitPrice").ToString), 2)
                            Else
                                .Item("TransactionValuation") = 0
                            End If

                        End With
                        _StockAudit.UpdateRow("tblStockTransactionD", mRow, False)
                        DB.ExecuteQuery("UPDATE tblStockLevel SET LastAuditDate='" & _AuditDateTime.ToString("dd MMM yyyy HH:mm", Globalization.CultureInfo.InvariantCulture) & "' WHERE ItemMAutoID='" & row.Cells("colItemMAutoID").Value.ToString & "' AND SubItemID=" & row.Cells("colSubItemID").Value & " AND DepartmentAutoID='" & _Location.LocationAutoID & "'", True)
                    End If
                Next
                With mRowM
                    .Item("TransactionTypeID") = STN_TYPE.STN_AUTO_SUSPENSE
                    .Item("TransactionStatusID") = TRANSACTION_STATUS.PROCESSED
                    .Item("TransactionDateTime") = Format(_AuditDateTime, "dd MMM yyyy HH:mm")
                    _MySQL = "SELECT ISNULL(MAX(TransactionNumber),0)+1 AS TransactionNumber  FROM tblStockTransactionM WHERE IsDeleted=0 AND TransactionTypeID=varTransactionTypeID"
                    _MySQL = _MySQL.Replace("varTransactionTypeID", STN_TYPE.STN_AUTO_SUSPENSE)
                    Dim dr As System.Data.SqlClient.SqlDataReader = DB.LoadDataReader(_MySQL)
                    If dr.Read Then .Item("TransactionNumber") = dr("TransactionNumber").ToString
                    dr.Close()
                    .Item("SourceAutoID") = _Location.LocationAutoID
                    .Item("DestinationAutoID") = "SS"
                    .Item("CompanyID") = CurrentUser.OrganizationID
                    .Item("LocationID") = _Location.LocationAutoID
                    .Item("UserAutoID") = CurrentUser.UserInfoAutoID
                End With
                _StockAudit.UpdateRow("tblStockTransactionM", mRowM, False)
                _StockAudit.UpdateTable(Nothing)
            End If

            For Each row As DataGridViewRow In dgvSearchResult.Rows
                ' Each grid row with any positive consumption, scrap or suspense adds one
                ' tblStockAudit row with its own GUID and the shared BatchAutoID.
                If row.Cells("colSuspense").Value > 0 Or row.Cells("colScrap").Value > 0 Or row.Cells("colConsumption").Value > 0 Then

                    _Row = dtItems.Select("ItemMAutoID='" & row.Cells("colItemMAutoID").Value & "' AND SubItemID=" & row.Cells("colSubItemID").Value & "")(0)

                    ' Item names have single quotes doubled. Numbers are written with the
                    ' invariant culture so that the decimal separator is always a point inside the
                    ' SQL text.
                    _MySQL = "INSERT INTO [tblStockAudit](StockAuditAutoID,BatchAutoID,DestinationAutoID,SourceAutoID,ItemMAutoID,SubItemID,ItemName,ItemCategoryID,ItemGroupID,ItemSubGroupID,StockAuditDate,ClosingBalance,Usages,PhysicalStock,Consumption,Scrap,Suspense,CompanyID,LocationID,UserAutoID,IsDeleted)VALUES('" & Guid.NewGuid.ToString & "','" & BatchAutoID & "','0','" & _Location.LocationAutoID & "','" & _Row("ItemMAutoID").ToString & "'," & _Row("SubItemID") & ",'" & _Row("FullItemName").ToString.Replace("'", "''") & "'," & _Row("ItemCategoryID").ToString & "," & _Row("ItemGroupID").ToString & "," & _Row("ItemSubGroupID").ToString & ",'" & _AuditDateTime.ToString("dd MMM yyyy HH:mm", Globalization.CultureInfo.InvariantCulture) & "'," & Val(row.Cells("colClosingBalance").Value.ToString).ToString(Globalization.CultureInfo.InvariantCulture) & "," & Val(row.Cells("colUsages").Value.ToString).ToString(Globalization.CultureInfo.InvariantCulture) & "," & Val(row.Cells("colPhysicalStock").Value.ToString).ToString(Globalization.CultureInfo.InvariantCulture) & "," & Val(row.Cells("colConsumption").Value.ToString).ToString(Globalization.CultureInfo.InvariantCulture) & "," & Val(row.Cells("colScrap").Value.ToString).ToString(Globalization.CultureInfo.InvariantCulture) & "," & Val(row.Cells("colSuspense").Value.ToString).ToString(Globalization.CultureInfo.InvariantCulture) & ",'" & CurrentUser.OrganizationID & "','" & CurrentUser.LocationID & "','" & CurrentUser.UserInfoAutoID & "',0);"
                    ' The statements end with ';' and are collected into one batch, which is sent
                    ' in a single call below.
                    AccessLog.Append(_MySQL)
                End If
            Next

            _MySQL = AccessLog.ToString
            DB.Execute(_MySQL, True)
            ' The access log receives the batch id together with the current user and the
            ' authentication signature.
            UpdateAccessLog(BatchAutoID, CurrentUser.UserInfoAutoID, CurrentUser.LoginInfo.AuthenticationSignature)

            ' Closing balances are recomputed only for the items just audited. After that,
            ' last-transaction dates, closing balances, usages and the grid are reloaded.
            For Each row As DataGridViewRow In dgvSearchResult.Rows
                If row.Cells("colSuspense").Value > 0 Or row.Cells("colScrap").Value > 0 Or row.Cells("colConsumption").Value > 0 Then
                    _StoredProcedureClass.UpdateClosingBalance(_Location, row.Cells("colItemMAutoID").Value, row.Cells("colSubItemID").Value, _AuditDateTime)
                End If
            Next

            ' Balances are reloaded here without running CheckNegativeStock, so _NegativeStock
            ' keeps the value it had before the save.
            _StoredProcedureClass.LoadLastTransactionDates()
            LoadClosingBalance()
            LoadItemsUsages()
            BindDataToGrid(_Location.LocationAutoID)
        Catch
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub ExportToExcelSheet(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExcelSheet.Click
        Try
            If dgvSearchResult.RowCount = 0 Then
                LiveLineD20.LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                Dim messageBoxVB As New LiveLineD20.MessageBox2("No results were found for specified criteria." & vbCrLf & vbCrLf & "Revise dates or other filters applicable and try again.", "No results were found", LiveLineD20.MessageBox2.MessageIcons.Error_, True, 5, Nothing, False)
                messageBoxVB.ShowDialog()
                Exit Sub
            End If
            ''http://stackoverflow.com/questions/11301786/error-converting-datagridview-to-datatable
            Dim sourceTable As DataTable = dgvSearchResult.DataSource
            ' Clone copies only the schema, and ImportRow then copies each row. Removing the id
            ' columns below therefore changes only this copy, not the table bound to the grid.
            Dim myTable As DataTable = sourceTable.Clone
            For Each o As DataRow In sourceTable.Rows
                myTable.ImportRow(o)
            Next
            myTable.Columns.Remove("ItemMAutoID")
            myTable.Columns.Remove("SubItemID")
            ' The file is written as CSV under the Reports folder, with the department title and
            ' the audit day as its heading lines.
            DB.ExportCSV(myTable, "Reports" & "\" & "Stock Audit.CSV", "Stock Audit @ " & _Location.LocationTitle, "As on " & Format(_AuditDateTime, "dd MMM yyyy") & vbCrLf, True, True, True)
        Catch
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Wired to lblExportToExcel's click and to Ctrl+R. Without the STOCK_AUDIT_REPORTS right, it
    ''' returns without opening anything.
    ''' </summary>
    Private Sub ExploreReports(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExportToExcel.Click
        If ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.STOCK_AUDIT_REPORTS, False, False) = False Then Exit Sub
        Dim frmReport As New frmStockAuditReport
        frmReport.ShowDialog()
    End Sub
    ''' <summary>
    ''' Undoes the latest audit day at this department. It marks that day's audit-type transactions
    ''' and details deleted, recomputes the affected items' balances, sets their LastAuditDate back
    ''' to the previous audit, and deletes one tblStockAudit batch.
    ''' </summary>
    Private Sub RollBack(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRollBack.Click
        Try
            Dim MyAuth As New LiveLineD20.Authentication(560, False)
            MyAuth.ShowDialog()
            Dim MyResults As LiveLineD20.Authentication.MyResults = MyAuth.GetResults
            If MyResults.ReturnType <> MyReturnType.Positive Then Exit Sub
            Dim _PreviousLastAudit As Date = LastAuditDate
            ' _Audit starts as the "never audited" marker and is kept when no earlier audit
            ' transaction exists, so rolled-back items then show "Never".
            Dim _Audit As Date = MyFirstDate
            If _PreviousLastAudit.Date = MyFirstDate.Date Then
                LiveLineD20.LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                Dim messageBoxVB As New LiveLineD20.MessageBox2("Nothing to Roll Back" & vbCrLf & "Never Audited", "Roll Back Audit", LiveLineD20.MessageBox2.MessageIcons.Error_, True, 5, Nothing, False)
                messageBoxVB.ShowDialog()
                Exit Sub
            End If
            ' Finds the latest audit-type transaction before the last audit day at this
            ' department. For example, with audits on days 5 and 12, rolling back day 12 finds day
            ' 5, which becomes the items' new LastAuditDate.
            _MySQL = "SELECT MAX(TransactionDateTime) AS TransactionDateTime FROM tblStockTransactionM WHERE TransactionDateTime<'" & Format(_PreviousLastAudit, "dd MMM yyyy") & "' AND IsDeleted=0 AND TransactionTypeID IN(" & STN_TYPE.STN_AUTO_CONSUMPTION & "," & STN_TYPE.STN_AUTO_DISPOSAL_SCRAP & "," & STN_TYPE.STN_AUTO_SUSPENSE & ") AND SourceAutoID='" & _Location.LocationAutoID & "'"
            Dim dr As System.Data.SqlClient.SqlDataReader = DB.LoadDataReader(_MySQL)
            ' MAX over no rows returns one row holding NULL, so the IsDBNull check keeps the
            ' marker in that case.
            If dr.Read Then If Not IsDBNull(dr("TransactionDateTime")) Then _Audit = dr("TransactionDateTime")
            dr.Close()
            Dim messageBoxVB1 As New LiveLineD20.MessageBox2("Do You Want to Roll Back up to " & Format(_PreviousLastAudit, "dd MMM yyyy") & " ? ", "Roll Back Audit", LiveLineD20.MessageBox2.MessageIcons.Question, True, 5, Nothing, False)
            messageBoxVB1.ShowDialog()

            If messageBoxVB1.GetResults = MyReturnType.Positive Then
                ' CONVERT style 106 turns each transaction time into its day in dd mon yyyy form,
                ' so every audit-type transaction on that day matches, whatever its time.
                _MySQL = "SELECT StockTransactionMAutoID FROM tblStockTransactionM WHERE CONVERT(VARCHAR,TransactionDateTime,106)='" & Format(_PreviousLastAudit, "dd MMM yyyy") & "' AND IsDeleted=0 AND TransactionTypeID IN(" & STN_TYPE.STN_AUTO_CONSUMPTION & "," & STN_TYPE.STN_AUTO_DISPOSAL_SCRAP & "," & STN_TYPE.STN_AUTO_SUSPENSE & ") AND SourceAutoID='" & _Location.LocationAutoID & "'"
                Dim dt As DataTable = DB.LoadDataTable(_MySQL)
                For Each row As DataRow In dt.Rows
                    ' The item list is read before the details are marked deleted, because this
                    ' query filters on IsDeleted=0 and would return nothing afterwards.
                    _MySQL = "SELECT ItemMAutoID,SubItemID FROM tblStockTransactionD WHERE StockTransactionMAutoID='" & row("StockTransactionMAutoID").ToString & "' AND IsDeleted=0"
                    Dim dRow As DataTable = DB.LoadDataTable(_MySQL)
                    _MySQL = "UPDATE tblStockTransactionD SET IsDeleted=1 WHERE StockTransactionMAutoID='" & row("StockTransactionMAutoID").ToString & "' AND IsDeleted=0"
                    DB.Execute(_MySQL, True)
                    _MySQL = "UPDATE tblStockTransactionM SET IsDeleted=1 WHERE StockTransactionMAutoID='" & row("StockTransactionMAutoID").ToString & "' AND IsDeleted=0"
                    DB.Execute(_MySQL, True)
                    For Each row1 As DataRow In dRow.Rows
                        ' Balances are recomputed for the current audit day in _AuditDateTime, not
                        ' for the day being rolled back.
                        _StoredProcedureClass.UpdateClosingBalance(_Location, row1("ItemMAutoID").ToString, row1("SubItemID"), _AuditDateTime)
                        _MySQL = "UPDATE tblStockLevel SET LastAuditDate='" & _Audit.ToString("dd MMM yyyy HH:mm", Globalization.CultureInfo.InvariantCulture) & "' WHERE ItemMAutoID='" & row1("ItemMAutoID").ToString & "' AND SubItemID=" & row1("SubItemID") & " AND DepartmentAutoID='" & _Location.LocationAutoID & "'"
                        DB.ExecuteQuery(_MySQL, True)
                    Next
                Next
                ' Only the first batch found for that day at this department is marked deleted.
                _MySQL = "SELECT DISTINCT BatchAutoID FROM tblStockAudit WHERE CONVERT(VARCHAR,StockAuditDate,106)='" & Format(_PreviousLastAudit, "dd MMM yyyy") & "' AND IsDeleted=0 AND SourceAutoID='" & _Location.LocationAutoID & "'"
                dr = DB.LoadDataReader(_MySQL)
                Dim BatchAutoID As String = Nothing
                If dr.Read Then BatchAutoID = dr("BatchAutoID")
                dr.Close()
                _MySQL = "UPDATE tblStockAudit SET IsDeleted=1 WHERE BatchAutoID='" & BatchAutoID & "'"
                DB.ExecuteQuery(_MySQL, True)
                UpdateAccessLog(BatchAutoID, CurrentUser.UserInfoAutoID, CurrentUser.LoginInfo.AuthenticationSignature)
                ' Reloads without CheckNegativeStock, so _NegativeStock keeps its previous value.
                _StoredProcedureClass.LoadLastTransactionDates()
                LoadClosingBalance()
                LoadItemsUsages()
                BindDataToGrid(_Location.LocationAutoID)
            End If
        Catch
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Drops the references to the table set and the department when the form closes.
    ''' </summary>
    Private Sub CloseFormEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            _StockAudit = Nothing
            _Location = Nothing
        Catch
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Sorts the grid by the column named in the clicked caption's Tag. ListSortDirection Ascending
    ''' is 0 and Descending is 1, which is what the two cases test. The direction flips after every
    ''' click on any caption, so clicking Item Name sorts ascending and a following click on Unit
    ''' sorts descending.
    ''' </summary>
    Private Sub SortResults(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbdgvlItemName.Click, lbldgvConsumption.Click, lbldgvPhysicalStock.Click, lbldgvClosingStock.Click, lbldgvUsages.Click, lbldgvScrap.Click, lbldgvSuspense.Click, lbldgvLastAuditDate.Click, lbldgvUnit.Click
        Select Case iCurrentSortType
            Case 0
                dgvSearchResult.Sort(dgvSearchResult.Columns.Item(CType(sender, Label).Tag), iCurrentSortType)
                iCurrentSortType = ListSortDirection.Descending
            Case 1
                dgvSearchResult.Sort(dgvSearchResult.Columns.Item(CType(sender, Label).Tag), iCurrentSortType)
                iCurrentSortType = ListSortDirection.Ascending
        End Select
    End Sub
    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub
#End Region

End Class
