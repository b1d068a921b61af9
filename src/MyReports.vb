Imports LiveLineD20
Imports LiveLineD20.DLLObjects
Imports System.Data.SqlClient

Public Class MyReports
    ''' <summary>
    ''' Query text shared by most report methods; each method overwrites it with its own template
    ''' before use. GetItemApplicablePrice builds its SQL in a local variable instead, so calling it
    ''' from inside another report does not disturb a query that report is still assembling here.
    ''' </summary>
    Dim sMySql As String = Nothing

    ''' <summary>
    ''' Returns one price row per item and sub item as of ToDate. For LAST_PURCHASE_PRICE it merges
    ''' two templates on purchase number; for the other types it averages every price found between
    ''' FromDate and ToDate. A non-empty ItemMAutoID narrows the query to that item and SubItemID.
    ''' On any exception the error is shown and the table built so far, possibly empty, is returned.
    ''' </summary>
    Public Function GetItemApplicablePrice(ByVal ToDate As Date, ByVal PurchasePriceType As AppEnums.PURCHASE_PRICE, Optional ByVal ItemMAutoID As String = Nothing, Optional ByVal SubItemID As Integer = -1) As DataTable
        Dim dtItemApplicablePrice As New DataTable
        Try
            Dim strSql As String = Nothing
            Dim FromDate As Date
            ' Derives the start of the averaging window from ToDate. For example, ToDate 31 May
            ' with MONTHLY gives 30 Apr because AddMonths clamps to the month's last day, and
            ' QUATERLY gives 28 or 29 Feb. LAST_PURCHASE_PRICE, and any value not listed, leave
            ' FromDate at Date's default; only the period branch below reads it.
            Select Case PurchasePriceType
                Case AppEnums.PURCHASE_PRICE.FIFTEEN_DAYS_AVG_PURCHASE_PRICE
                    FromDate = ToDate.AddDays(-15)
                Case AppEnums.PURCHASE_PRICE.MONTHLY_AVG_PURCHASE_PRICE
                    FromDate = ToDate.AddMonths(-1)
                Case AppEnums.PURCHASE_PRICE.QUATERLY_AVG_PURCHASE_PRICE
                    FromDate = ToDate.AddMonths(-3)
                Case AppEnums.PURCHASE_PRICE.HALF_YEARLY_AVG_PURCHASE_PRICE
                    FromDate = ToDate.AddMonths(-6)
                Case AppEnums.PURCHASE_PRICE.YEARLY_AVG_PURCHASE_PRICE
                    FromDate = ToDate.AddYears(-1)
            End Select

            ' The last-purchase path runs two templates with the same item filter and date. The
            ' second one's prices then overwrite the first one's rows wherever both share item,
            ' sub item and purchase number.
            If PurchasePriceType = AppEnums.PURCHASE_PRICE.LAST_PURCHASE_PRICE Then
                strSql = LoadQuery.GetQuery.BestApplicablePrice
                Dim strLastPurchaseSql As String = LoadQuery.GetQuery.BestApplicablePurchasePrice
                ' In Visual Basic, comparing a String with Nothing treats Nothing as the empty
                ' string, so both Nothing and "" drop the item filter. Single quotes in the id are
                ' doubled so they stay inside the SQL literal.
                If ItemMAutoID <> Nothing Then
                    strSql = strSql.Replace("varItemCondition", " AND ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND SubItemID=" & SubItemID & "")
                    strLastPurchaseSql = strLastPurchaseSql.Replace("varItemCondition", " AND ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND SubItemID=" & SubItemID & "")
                Else
                    strSql = strSql.Replace("varItemCondition", "")
                    strLastPurchaseSql = strLastPurchaseSql.Replace("varItemCondition", "")
                End If
                ' The date is written as text such as "05 Mar 2021 23:59:59", so the cut-off
                ' covers the whole of ToDate.
                strSql = strSql.Replace("varToDate", Format(ToDate, "dd MMM yyyy") & " 23:59:59")
                strLastPurchaseSql = strLastPurchaseSql.Replace("varToDate", Format(ToDate, "dd MMM yyyy") & " 23:59:59")

                dtItemApplicablePrice = DB.ExecuteQuery(strSql, True)
                Dim dtItemLastPurchasePrice As DataTable = DB.ExecuteQuery(strLastPurchaseSql, True)

                ' For each price row, the first last-purchase row with the same item, sub item and
                ' purchase number replaces both price columns. Rows without a match keep the
                ' prices from the first query.
                For Each dr As DataRow In dtItemApplicablePrice.Rows
                    Dim foundRows() As DataRow = dtItemLastPurchasePrice.Select("ItemMAutoID='" & dr("ItemMAutoID") & "' AND SubItemID=" & dr("SubItemID") & " AND PurchaseNumber=" & dr("PurchaseNumber") & "")
                    If foundRows.Length > 0 Then
                        dr("ApplicableUnitPrice") = foundRows(0)("ApplicableUnitPrice")
                        dr("PurchasePrice") = foundRows(0)("PurchasePrice")
                    End If
                Next
            Else
                ' Period averaging: rows for the whole window are fetched and then collapsed to
                ' one row per item and sub item.
                strSql = LoadQuery.GetQuery.BestApplicablePriceInPeriod
                If ItemMAutoID <> Nothing Then
                    strSql = strSql.Replace("varItemCondition", " AND ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND SubItemID=" & SubItemID & "")
                Else
                    strSql = strSql.Replace("varItemCondition", "")
                End If
                ' Both bounds get the 23:59:59 suffix, so the lower bound is the end of FromDate's
                ' day rather than its start.
                strSql = strSql.Replace("varFromDate", Format(FromDate, "dd MMM yyyy") & " 23:59:59")
                strSql = strSql.Replace("varToDate", Format(ToDate, "dd MMM yyyy") & " 23:59:59")
                Dim dt As DataTable = DB.ExecuteQuery(strSql, True)
                ' Clone copies only the schema, so the result starts empty with the same columns
                ' as the query result.
                dtItemApplicablePrice = dt.Clone
                Dim PrevItemMAutoID As String = Nothing
                Dim PrevSubItemID As Integer = -1
                ' Only back-to-back repeats of an item and sub item are skipped. The result has
                ' one row per pair only when the query returns each pair's rows next to each
                ' other.
                For Each dr As DataRow In dt.Rows
                    If PrevItemMAutoID = dr("ItemMAutoID").ToString And PrevSubItemID = dr("SubItemID") Then
                        Continue For
                    End If

                    ' Averages over every row of the pair, not just the adjacent ones. For
                    ' example, three rows with ApplicableUnitPrice 10, 12 and 14 give SUM 36 and
                    ' COUNT 3, so 36 / 3 = 12 is written into the current row. Val turns an empty
                    ' result into 0, so iCount guards the division.
                    Dim iCount As Integer = Val(dt.Compute("COUNT(ItemMAutoID)", "ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "").ToString)
                    If iCount > 0 Then
                        dr("ApplicableUnitPrice") = Val(dt.Compute("SUM(ApplicableUnitPrice)", "ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "").ToString) / iCount
                        dr("PurchasePrice") = Val(dt.Compute("SUM(PurchasePrice)", "ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "").ToString) / iCount
                        ' The row is changed in place before ImportRow, so the copy in the result
                        ' carries the averaged prices, not the first raw row's prices.
                        dtItemApplicablePrice.ImportRow(dr)
                    End If

                    PrevItemMAutoID = dr("ItemMAutoID").ToString
                    PrevSubItemID = dr("SubItemID")
                Next
            End If
        Catch ex As Exception
            ' Errors are reported through ShowError and not rethrown; callers always receive a
            ' table.
            LiveLine20Functions.ShowError(Err)
        End Try

        ' On failure this is the partly built table, or the empty one from the start.
        Return dtItemApplicablePrice
    End Function

    ''' <summary>
    ''' Builds the stock statement for one department. It reads the item list, attaches each item's
    ''' closing balance and keeps the rows that pass the filter chosen by iStatmentType. The
    ''' internal key columns are removed before the table is returned.
    ''' </summary>
    Public Function LoadStockStatementReport(ByVal sToDate As String, ByVal sLocationAutoID As String, ByVal iStatmentType As Integer) As DataTable
        LoadStockStatementReport = New DataTable
        Try
            ' Every exit path pairs this with a ShowWait(..., False) call, including the Catch
            ' branch, so the wait display is always taken down.
            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")
            sMySql = LoadQuery.GetQuery.StockStatementReport
            sMySql = sMySql.Replace("varDepartmentAutoID", Replace(sLocationAutoID, "'", "''"))
            Dim dt As DataTable = DB.ExecuteQuery(sMySql, True)
            Dim dtClosingStock As New DataTable
            ' Balances are fetched only when there are items. The day after sToDate is passed, as
            ' in the closing figures of the other reports here, so the balance includes movements
            ' dated sToDate. CDate throws on unparsable text, and the Catch then returns the empty
            ' table.
            If dt.Rows.Count > 0 Then dtClosingStock = _StoredProcedureClass.GetItemsClosingBalance(CDate(sToDate).AddDays(1), sLocationAutoID)
            ' The result starts as an empty copy of the query's schema; rows are imported only
            ' when they pass the filter.
            LoadStockStatementReport = dt.Clone

            For Each dr As DataRow In dt.Rows
                ' Balances are matched on item and sub item only. With no balance row the item
                ' counts as 0 stock.
                Dim foundRow() As DataRow = dtClosingStock.Select("ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                Dim ClosingStock As Double = 0
                ' Rounded to two places before filtering. For example, 7.456 becomes 7.46.
                If foundRow.Length > 0 Then ClosingStock = Math.Round(foundRow(0)("ClosingBalance"), 2)
                dr("Closing Stock") = ClosingStock

                ' The filters are: 1 keeps every item; 2 keeps zero or negative stock; 3 keeps
                ' stock above Maximum; 4, 5 and 6 keep stock below Reorder, Minimum and Buffer.
                ' Val turns an empty threshold into 0. Any other value imports nothing. For
                ' example, with Reorder 10, a stock of 7.46 appears under type 4.
                Select Case iStatmentType
                    Case 1
                        LoadStockStatementReport.ImportRow(dr)
                    Case 2
                        If ClosingStock <= 0 Then LoadStockStatementReport.ImportRow(dr)
                    Case 3
                        If ClosingStock > Val(dr("Maximum").ToString) Then LoadStockStatementReport.ImportRow(dr)
                    Case 4
                        If ClosingStock < Val(dr("Reorder").ToString) Then LoadStockStatementReport.ImportRow(dr)
                    Case 5
                        If ClosingStock < Val(dr("Minimum").ToString) Then LoadStockStatementReport.ImportRow(dr)
                    Case 6
                        If ClosingStock < Val(dr("Buffer").ToString) Then LoadStockStatementReport.ImportRow(dr)
                End Select

            Next

            ' The key columns were needed for the balance lookup above; they are dropped so they
            ' do not appear in the report. They exist even when no row was imported, because the
            ' result was cloned from the query.
            LoadStockStatementReport.Columns.Remove("ItemMAutoID")
            LoadStockStatementReport.Columns.Remove("SubItemID")

            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            ' The wait display is cleared before the error is shown, so the message is not hidden
            ' behind it.
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Lists stock transactions for the chosen range and filters, then prices each row with the
    ''' item's last purchase price and computes Amount. The value -1 in any integer filter, and
    ''' Nothing or "" in ItemMAutoID or DestinationAutoID, means no filter on that field.
    ''' </summary>
    Public Function LoadStockReports(ByVal FromDate As String, ByVal ToDate As String, ByVal SourceAutoID As String, ByVal DestinationAutoID As String, ByVal STNType As Integer, ByVal ItemCategoryID As Integer, ByVal ItemSubGroupID As Integer, ByVal ItemGroupID As Integer, ByVal IsConsumption As Boolean, ByVal ItemMAutoID As String, ByVal SubItemID As Integer) As DataTable
        LoadStockReports = New DataTable
        Try
            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")

            Dim strSql As String = Nothing
            ' The consumption template limits transaction types to audit correction and
            ' consumption. Because that placeholder is already filled here, the STNType filter
            ' further down finds nothing to replace and has no effect in consumption mode.
            If IsConsumption = True Then
                strSql = LoadQuery.GetQuery.StockTransactionConsumption
                strSql = strSql.Replace("varSTNTypeCondition", " AND TransactionTypeID IN(" & RefTypeID.STN_AUDIT_CORRECTION & "," & RefTypeID.CONSUMPTION & ")")
                If DestinationAutoID <> Nothing Then
                    ' In consumption mode, the source-location condition is built from
                    ' DestinationAutoID. It is filled before the plain varSourceAutoID replacement
                    ' below; otherwise that replacement would rewrite the first part of this
                    ' longer placeholder.
                    strSql = strSql.Replace("varSourceAutoIDCondition", " AND tblStockTransactionM.SourceAutoID='" & Replace(DestinationAutoID, "'", "''") & "'")
                Else
                    strSql = strSql.Replace("varSourceAutoIDCondition", "")
                End If
            Else
                strSql = LoadQuery.GetQuery.StockTransactionTypes
            End If
            ' Dates are inserted as the caller's text. Only the upper bound gets 23:59:59, so the
            ' range covers all of ToDate.
            strSql = strSql.Replace("varFromDate", Replace(FromDate, "'", "''"))
            strSql = strSql.Replace("varToDate", Replace(ToDate, "'", "''") & " 23:59:59")
            strSql = strSql.Replace("varSourceAutoID", Replace(SourceAutoID, "'", "''"))
            strSql = strSql.Replace("varDestinationAutoID", Replace(DestinationAutoID, "'", "''"))

            ' These placeholders receive the reference-type ids, which the templates use to
            ' separate transaction types, categories, sub groups and groups.
            strSql = strSql.Replace("varTransactionTypeSeparator", RefTypeID.TRANSACTION_TYPE)
            strSql = strSql.Replace("varItemCategorySeparator", RefTypeID.ITEM_CATEGORY)
            strSql = strSql.Replace("varItemSubGroupSeparator", RefTypeID.ITEM_SUB_GROUP)
            strSql = strSql.Replace("varItemGroupSeparator", RefTypeID.ITEM_GROUP)
            ' The integer filters are inserted as numbers without quotes; -1 removes the
            ' condition.
            If STNType <> -1 Then
                strSql = strSql.Replace("varSTNTypeCondition", " AND TransactionTypeID=" & STNType & "")
            Else
                strSql = strSql.Replace("varSTNTypeCondition", "")
            End If
            If ItemCategoryID <> -1 Then
                strSql = strSql.Replace("varItemCategoryIDCondition", " AND ItemCategoryID=" & ItemCategoryID & "")
            Else
                strSql = strSql.Replace("varItemCategoryIDCondition", "")
            End If
            If ItemSubGroupID <> -1 Then
                strSql = strSql.Replace("varItemSubGroupIDCondition", " AND ItemSubGroupID=" & ItemSubGroupID & "")
            Else
                strSql = strSql.Replace("varItemSubGroupIDCondition", "")
            End If
            If ItemGroupID <> -1 Then
                strSql = strSql.Replace("varItemGroupIDCondition", " AND ItemGroupID=" & ItemGroupID & "")
            Else
                strSql = strSql.Replace("varItemGroupIDCondition", "")
            End If
            ' The item filter needs both ItemMAutoID and SubItemID. When ItemMAutoID is empty,
            ' SubItemID is ignored.
            If ItemMAutoID <> Nothing Then
                strSql = strSql.Replace("varItemDAutoIDCondition", " AND ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND SubItemID=" & SubItemID & "")
            Else
                strSql = strSql.Replace("varItemDAutoIDCondition", "")
            End If
            ' This second destination filter uses the same DestinationAutoID as the consumption
            ' source condition above.
            If DestinationAutoID <> Nothing Then
                strSql = strSql.Replace("varDestinationCondition", " AND DestinationAutoID='" & Replace(DestinationAutoID, "'", "''") & "'")
            Else
                strSql = strSql.Replace("varDestinationCondition", "")
            End If

            ' The result must contain ItemMAutoID, SubItemID, Quantity, Applicable Price and
            ' Amount for the pricing loop below.
            LoadStockReports = DB.ExecuteQuery(strSql, True)

            ' Prices are taken as of ToDate with the same optional item filter. With no item,
            ' every item's last price is loaded once and looked up per row.
            Dim dtApplicablePrice As DataTable = GetItemApplicablePrice(CDate(ToDate), AppEnums.PURCHASE_PRICE.LAST_PURCHASE_PRICE, ItemMAutoID, SubItemID)
            For Each dr As DataRow In LoadStockReports.Rows
                ' When no price row matches, Applicable Price keeps whatever the query returned.
                Dim foundRows() As DataRow = dtApplicablePrice.Select("ItemMAutoID='" & dr("ItemMAutoID") & "' AND SubItemID=" & dr("SubItemID") & "")
                If foundRows.Length > 0 Then dr("Applicable Price") = foundRows(0)("ApplicableUnitPrice")
                ' Amount is always recomputed. For example, Quantity 4 at price 12.5 gives 50.
                ' Empty values count as 0 through Val.
                dr("Amount") = Val(dr("Quantity").ToString) * Val(dr("Applicable Price").ToString)
            Next
            ' The key columns are removed only after pricing, because the lookup depends on them.
            LoadStockReports.Columns.Remove("ItemMAutoID")
            LoadStockReports.Columns.Remove("SubItemID")

            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Builds the stock movement analysis: opening, inward, outward and closing quantities per
    ''' item, optionally valued with a price from GetItemApplicablePrice. With a location given, it
    ''' returns one flat row per query row. With no location, it pivots to one row per item, with a
    ''' column set for each location. The value -1 means "no filter" for the integer filters and "no
    ''' valuation" for iPurchasePrice.
    ''' </summary>
    Public Function LoadStockAnalysisReport(ByVal sFromDate As String, ByVal sToDate As String, ByVal sLocationAutoID As String, ByVal iItemCategory As Integer, ByVal iItemGroup As Integer, ByVal iItemSubGroup As Integer, ByVal iPurchasePrice As Integer, ByVal iStockStatement As Integer, ByVal bConsumption As Boolean) As DataTable
        LoadStockAnalysisReport = New DataTable
        Try
            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")

            ' The consumption flag only changes which template is loaded; both templates take the
            ' same placeholders below.
            If bConsumption = True Then
                sMySql = LoadQuery.GetQuery.ItemConsumptionAnalysis
            Else
                sMySql = LoadQuery.GetQuery.StockAnalysisReport
            End If
            sMySql = sMySql.Replace("varToDate", Replace(sToDate, "'", "''") & " 23:59:59")
            If sLocationAutoID <> Nothing Then
                sMySql = sMySql.Replace("varLocationAutoIDCondition", " AND LocationAutoID='" & Replace(sLocationAutoID, "'", "''") & "'")
            Else
                sMySql = sMySql.Replace("varLocationAutoIDCondition", "")
            End If
            If iItemCategory <> -1 Then
                sMySql = sMySql.Replace("varItemCategoryIDCondition", " AND tblItemM.ItemCategoryID=" & iItemCategory & "")
            Else
                sMySql = sMySql.Replace("varItemCategoryIDCondition", "")
            End If
            If iItemGroup <> -1 Then
                sMySql = sMySql.Replace("varItemGroupIDCondition", " AND tblItemM.ItemGroupID=" & iItemGroup & "")
            Else
                sMySql = sMySql.Replace("varItemGroupIDCondition", "")
            End If
            If iItemSubGroup <> -1 Then
                sMySql = sMySql.Replace("varItemSubGroupIDCondition", " AND tblItemM.ItemSubGroupID=" & iItemSubGroup & "")
            Else
                sMySql = sMySql.Replace("varItemSubGroupIDCondition", "")
            End If

            Dim dt As DataTable = DB.ExecuteQuery(sMySql, True)

            Dim dtItemApplicablePrice As New DataTable
            ' iPurchasePrice is passed where a PURCHASE_PRICE value is expected, so it must hold
            ' one of that enum's values. It selects last-purchase or period-average pricing. No
            ' item filter is passed, so all items are priced at once.
            If iPurchasePrice <> -1 Then dtItemApplicablePrice = GetItemApplicablePrice(Convert.ToDateTime(sToDate), iPurchasePrice)

            Dim dtOpeningStock As New DataTable
            Dim dtClosingStock As New DataTable
            Dim dtInward As New DataTable
            Dim dtOutward As New DataTable

            ' Opening uses the balance at sFromDate and closing uses the balance at the day after
            ' sToDate, so movements dated sToDate are included. Inward and outward cover the range
            ' itself. With no location, the same four calls run without a location, and their rows
            ' are matched per location below.
            If sLocationAutoID = Nothing Then
                dtOpeningStock = _StoredProcedureClass.GetItemsClosingBalance(Convert.ToDateTime(sFromDate))
                dtClosingStock = _StoredProcedureClass.GetItemsClosingBalance(Convert.ToDateTime(sToDate).AddDays(1))
                dtInward = _StoredProcedureClass.GetItemsInwardQuantity(Convert.ToDateTime(sFromDate), Convert.ToDateTime(sToDate))
                dtOutward = _StoredProcedureClass.GetItemsOutwardQuantity(Convert.ToDateTime(sFromDate), Convert.ToDateTime(sToDate))
            Else
                dtOpeningStock = _StoredProcedureClass.GetItemsClosingBalance(Convert.ToDateTime(sFromDate), sLocationAutoID)
                dtClosingStock = _StoredProcedureClass.GetItemsClosingBalance(Convert.ToDateTime(sToDate).AddDays(1), sLocationAutoID)
                dtInward = _StoredProcedureClass.GetItemsInwardQuantity(Convert.ToDateTime(sFromDate), Convert.ToDateTime(sToDate), sLocationAutoID)
                dtOutward = _StoredProcedureClass.GetItemsOutwardQuantity(Convert.ToDateTime(sFromDate), Convert.ToDateTime(sToDate), sLocationAutoID)
            End If

            ' The key columns come first and are hidden at the end; the price columns are always
            ' created and dropped later when no valuation was requested.
            LoadStockAnalysisReport.Columns.Add("ItemMAutoID", Type.GetType("System.String"))
            LoadStockAnalysisReport.Columns.Add("SubItemID", Type.GetType("System.Int32"))
            LoadStockAnalysisReport.Columns.Add("Full Item Name", Type.GetType("System.String"))
            LoadStockAnalysisReport.Columns.Add("Category", Type.GetType("System.String"))
            LoadStockAnalysisReport.Columns.Add("Group", Type.GetType("System.String"))
            LoadStockAnalysisReport.Columns.Add("Sub Group", Type.GetType("System.String"))
            LoadStockAnalysisReport.Columns.Add("Applicable Unit", Type.GetType("System.String"))
            LoadStockAnalysisReport.Columns.Add("Applicable Unit Price", Type.GetType("System.Double"))
            LoadStockAnalysisReport.Columns.Add("Purchase Unit", Type.GetType("System.String"))
            LoadStockAnalysisReport.Columns.Add("Purchase Unit Price", Type.GetType("System.Double"))
            ' The single-location layout adds fixed column names. The valuation columns are
            ' created only when a price type was given, and each follows its quantity column.
            If sLocationAutoID <> Nothing Then
                If iPurchasePrice = -1 Then
                    LoadStockAnalysisReport.Columns.Add("Opening", Type.GetType("System.Double"))
                    LoadStockAnalysisReport.Columns.Add("Inward", Type.GetType("System.Double"))
                    LoadStockAnalysisReport.Columns.Add("Outward", Type.GetType("System.Double"))
                    LoadStockAnalysisReport.Columns.Add("Closing", Type.GetType("System.Double"))
                Else
                    LoadStockAnalysisReport.Columns.Add("Opening", Type.GetType("System.Double"))
                    LoadStockAnalysisReport.Columns.Add("Opening Valuation", Type.GetType("System.Double"))
                    LoadStockAnalysisReport.Columns.Add("Inward", Type.GetType("System.Double"))
                    LoadStockAnalysisReport.Columns.Add("Inward Valuation", Type.GetType("System.Double"))
                    LoadStockAnalysisReport.Columns.Add("Outward", Type.GetType("System.Double"))
                    LoadStockAnalysisReport.Columns.Add("Outward Valuation", Type.GetType("System.Double"))
                    LoadStockAnalysisReport.Columns.Add("Closing", Type.GetType("System.Double"))
                    LoadStockAnalysisReport.Columns.Add("Closing Valuation", Type.GetType("System.Double"))
                End If

                ' One output row per query row, with no merging, so the query should return each
                ' item once for the location.
                For Each dr As DataRow In dt.Rows
                    Dim bFirstTime As Boolean = True

                    Dim drNew As DataRow = LoadStockAnalysisReport.NewRow
                    Dim ApplicableUnitPrice As Double = 0
                    Dim PurchaseUnitPrice As Double = 0
                    ' Prices stay 0 when the item has no price row, which makes every valuation 0.
                    If iPurchasePrice <> -1 Then
                        Dim foundRow() As DataRow = dtItemApplicablePrice.Select("ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                        If foundRow.Length > 0 Then
                            ApplicableUnitPrice = Val(foundRow(0)("ApplicableUnitPrice").ToString)
                            PurchaseUnitPrice = Val(foundRow(0)("PurchasePrice").ToString)
                        End If
                    End If

                    ' Opening and closing tables are matched on DepartmentAutoID, while inward and
                    ' outward are matched on LocationAutoID, following the column names each
                    ' source returns.
                    Dim foundOpeningStock() As DataRow = dtOpeningStock.Select("DepartmentAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                    Dim foundClosingStock() As DataRow = dtClosingStock.Select("DepartmentAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                    Dim foundInward() As DataRow = dtInward.Select("LocationAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                    Dim foundOutward() As DataRow = dtOutward.Select("LocationAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")

                    drNew("ItemMAutoID") = dr("ItemMAutoID").ToString
                    drNew("SubItemID") = dr("SubItemID")
                    drNew("Full Item Name") = dr("ItemName").ToString
                    drNew("Category") = dr("ItemCategory").ToString
                    drNew("Group") = dr("ItemGroup").ToString
                    drNew("Sub Group") = dr("ItemSubGroup").ToString

                    ' The return values are not kept here; the unit titles are read from
                    ' MyItemApplicablePurchaseInformation and MyLastItemPurchaseUnitInformation as
                    ' they stand after these two calls for this item.
                    GetItemApplicablePurchaseInfo(dr("ItemMAutoID").ToString, dr("SubItemID"))
                    GetItemLastPurchaseUnitInfo(dr("ItemMAutoID").ToString, dr("SubItemID"), sToDate)

                    drNew("Applicable Unit") = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                    drNew("Purchase Unit") = MyLastItemPurchaseUnitInformation.LastPurchaseUOMTitle

                    ' Opening and closing stay empty when no balance row exists, while Inward and
                    ' Outward fall back to 0. All four are rounded to two places.
                    If foundClosingStock.Length > 0 Then drNew("Closing") = Math.Round(Val(foundClosingStock(0)("ClosingBalance").ToString), 2)
                    If foundOpeningStock.Length > 0 Then drNew("Opening") = Math.Round(Val(foundOpeningStock(0)("ClosingBalance").ToString), 2)

                    If foundInward.Length > 0 Then drNew("Inward") = Math.Round(Val(foundInward(0)("InwardQuantity").ToString), 2) Else drNew("Inward") = 0
                    If foundOutward.Length > 0 Then drNew("Outward") = Math.Round(Val(foundOutward(0)("OutwardQuantity").ToString), 2) Else drNew("Outward") = 0

                    ' Each valuation is quantity × applicable unit price, rounded to two places.
                    ' For example, Opening 12.5 at 8.4 gives 105. An empty Opening reads as 0
                    ' through Val.
                    If iPurchasePrice <> -1 Then
                        drNew("Applicable Unit Price") = ApplicableUnitPrice
                        drNew("Purchase Unit Price") = PurchaseUnitPrice

                        drNew("Opening Valuation") = Math.Round(Val(drNew("Opening").ToString) * ApplicableUnitPrice, 2)
                        drNew("Inward Valuation") = Math.Round(Val(drNew("Inward").ToString) * ApplicableUnitPrice, 2)
                        drNew("Outward Valuation") = Math.Round(Val(drNew("Outward").ToString) * ApplicableUnitPrice, 2)
                        drNew("Closing Valuation") = Math.Round(Val(drNew("Closing").ToString) * ApplicableUnitPrice, 2)
                    End If

                    LoadStockAnalysisReport.Rows.Add(drNew)
                Next
            Else
                ' All-location pivot. The default location's column set is added first, using the
                ' title found in the query rows.
                Dim LocationTitle As String = Nothing
                For Each dr As DataRow In dt.Rows
                    ' Only the first query row at the default location is needed to learn its
                    ' title.
                    If objSetting.LocalSetting.DefaultLocationAutoID = dr("LocationAutoID").ToString Then
                        LocationTitle = dr("LocationTitle").ToString
                        Exit For
                    End If
                Next
                ' If no row belongs to the default location, no column set is added for it here.
                If LocationTitle <> Nothing Then
                    If iPurchasePrice = -1 Then
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Opening", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Inward", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Outward", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Closing", Type.GetType("System.Double"))
                    Else
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Opening", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Opening Valuation", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Inward", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Inward Valuation", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Outward", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Outward Valuation", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Closing", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(LocationTitle & " Closing Valuation", Type.GetType("System.Double"))
                    End If
                End If

                ' DepartmentList is filled with the default location id, and every location it
                ' returns gets its own set of columns, named "<title> Opening" and so on. Titles
                ' must be unique: adding a column name a second time throws, and the Catch then
                ' reports it.
                sMySql = LoadQuery.GetQuery.DepartmentList
                sMySql = sMySql.Replace("varLocationAutoID", objSetting.LocalSetting.DefaultLocationAutoID)
                Dim dtLocaiton As DataTable = DB.ExecuteQuery(sMySql, True)
                For Each dr As DataRow In dtLocaiton.Rows
                    If iPurchasePrice = -1 Then
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Opening", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Inward", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Outward", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Closing", Type.GetType("System.Double"))
                    Else
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Opening", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Opening Valuation", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Inward", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Inward Valuation", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Outward", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Outward Valuation", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Closing", Type.GetType("System.Double"))
                        LoadStockAnalysisReport.Columns.Add(dr("LocationTitle").ToString & " Closing Valuation", Type.GetType("System.Double"))
                    End If
                Next

                ' For each query row, an item not yet in the result gets a new row. An item
                ' already present only has this row's location columns filled in.
                For Each dr As DataRow In dt.Rows
                    ' The key columns added at the start are what make this Select possible; they
                    ' are removed only at the end.
                    If LoadStockAnalysisReport.Select("ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "").Length = 0 Then
                        Dim bFirstTime As Boolean = True

                        Dim drNew As DataRow = LoadStockAnalysisReport.NewRow
                        Dim ApplicableUnitPrice As Double = 0
                        Dim PurchaseUnitPrice As Double = 0
                        If iPurchasePrice <> -1 Then
                            Dim foundRow() As DataRow = dtItemApplicablePrice.Select("ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                            If foundRow.Length > 0 Then
                                ApplicableUnitPrice = Val(foundRow(0)("ApplicableUnitPrice").ToString)
                                PurchaseUnitPrice = Val(foundRow(0)("PurchasePrice").ToString)
                            End If
                        End If

                        Dim foundOpeningStock() As DataRow = dtOpeningStock.Select("DepartmentAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                        Dim foundClosingStock() As DataRow = dtClosingStock.Select("DepartmentAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                        Dim foundInward() As DataRow = dtInward.Select("LocationAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                        Dim foundOutward() As DataRow = dtOutward.Select("LocationAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")

                        drNew("ItemMAutoID") = dr("ItemMAutoID").ToString
                        drNew("SubItemID") = dr("SubItemID")
                        drNew("Full Item Name") = dr("ItemName").ToString
                        drNew("Category") = dr("ItemCategory").ToString
                        drNew("Group") = dr("ItemGroup").ToString
                        drNew("Sub Group") = dr("ItemSubGroup").ToString

                        GetItemApplicablePurchaseInfo(dr("ItemMAutoID").ToString, dr("SubItemID"))
                        GetItemLastPurchaseUnitInfo(dr("ItemMAutoID").ToString, dr("SubItemID"), sToDate)

                        drNew("Applicable Unit") = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                        drNew("Purchase Unit") = MyLastItemPurchaseUnitInformation.LastPurchaseUOMTitle

                        ' Writing to "<title> Closing" needs a column set for this row's location
                        ' title. Without one, the indexer throws and the Catch returns the rows
                        ' built so far. Values are stored unrounded in this layout.
                        If foundClosingStock.Length > 0 Then drNew(dr("LocationTitle").ToString & " Closing") = foundClosingStock(0)("ClosingBalance")
                        If foundOpeningStock.Length > 0 Then drNew(dr("LocationTitle").ToString & " Opening") = foundOpeningStock(0)("ClosingBalance")
                        If foundInward.Length > 0 Then drNew(dr("LocationTitle").ToString & " Inward") = foundInward(0)("InwardQuantity")
                        If foundOutward.Length > 0 Then drNew(dr("LocationTitle").ToString & " Outward") = foundOutward(0)("OutwardQuantity")

                        If iPurchasePrice <> -1 Then
                            drNew("Applicable Unit Price") = ApplicableUnitPrice
                            drNew("Purchase Unit Price") = PurchaseUnitPrice

                            ' These valuations are rounded to two places, while the quantities
                            ' they are based on are not.
                            drNew(dr("LocationTitle").ToString & " Opening Valuation") = Math.Round(Val(drNew(dr("LocationTitle").ToString & " Opening").ToString) * ApplicableUnitPrice, 2)
                            drNew(dr("LocationTitle").ToString & " Inward Valuation") = Math.Round(Val(drNew(dr("LocationTitle").ToString & " Inward").ToString) * ApplicableUnitPrice, 2)
                            drNew(dr("LocationTitle").ToString & " Outward Valuation") = Math.Round(Val(drNew(dr("LocationTitle").ToString & " Outward").ToString) * ApplicableUnitPrice, 2)
                            drNew(dr("LocationTitle").ToString & " Closing Valuation") = Math.Round(Val(drNew(dr("LocationTitle").ToString & " Closing").ToString) * ApplicableUnitPrice, 2)
                        End If
                        LoadStockAnalysisReport.Rows.Add(drNew)
                    Else
                        ' The item already has a row, so only this location's columns are filled.
                        ' The price comes from the row's stored Applicable Unit Price, which the
                        ' first occurrence set.
                        Dim foundRows() As DataRow = LoadStockAnalysisReport.Select("ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                        For i As Integer = 0 To foundRows.Length - 1
                            Dim drNew As DataRow = foundRows(i)
                            Dim foundOpeningStock() As DataRow = dtOpeningStock.Select("DepartmentAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & drNew("ItemMAutoID").ToString & "' AND SubItemID=" & drNew("SubItemID") & "")
                            Dim foundClosingStock() As DataRow = dtClosingStock.Select("DepartmentAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & drNew("ItemMAutoID").ToString & "' AND SubItemID=" & drNew("SubItemID") & "")
                            Dim foundInward() As DataRow = dtInward.Select("LocationAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & drNew("ItemMAutoID").ToString & "' AND SubItemID=" & drNew("SubItemID") & "")
                            Dim foundOutward() As DataRow = dtOutward.Select("LocationAutoID='" & dr("LocationAutoID").ToString & "' AND ItemMAutoID='" & drNew("ItemMAutoID").ToString & "' AND SubItemID=" & drNew("SubItemID") & "")

                            If foundOpeningStock.Length > 0 Then drNew(dr("LocationTitle").ToString & " Opening") = foundOpeningStock(0)("ClosingBalance")
                            If foundClosingStock.Length > 0 Then drNew(dr("LocationTitle").ToString & " Closing") = foundClosingStock(0)("ClosingBalance")
                            If foundInward.Length > 0 Then drNew(dr("LocationTitle").ToString & " Inward") = foundInward(0)("InwardQuantity")
                            If foundOutward.Length > 0 Then drNew(dr("LocationTitle").ToString & " Outward") = foundOutward(0)("OutwardQuantity")

                            If iPurchasePrice <> -1 Then
                                ' An empty stored price reads as 0 through Val, so valuations
                                ' become 0 for items with no price row.
                                drNew(dr("LocationTitle").ToString & " Opening Valuation") = Math.Round(Val(drNew(dr("LocationTitle").ToString & " Opening").ToString) * Val(drNew("Applicable Unit Price").ToString), 2)
                                drNew(dr("LocationTitle").ToString & " Inward Valuation") = Math.Round(Val(drNew(dr("LocationTitle").ToString & " Inward").ToString) * Val(drNew("Applicable Unit Price").ToString), 2)
                                drNew(dr("LocationTitle").ToString & " Outward Valuation") = Math.Round(Val(drNew(dr("LocationTitle").ToString & " Outward").ToString) * Val(drNew("Applicable Unit Price").ToString), 2)
                                drNew(dr("LocationTitle").ToString & " Closing Valuation") = Math.Round(Val(drNew(dr("LocationTitle").ToString & " Closing").ToString) * Val(drNew("Applicable Unit Price").ToString), 2)
                            End If
                        Next
                    End If
                Next
            End If

            ' Columns are removed only when at least one row was produced, so an empty result
            ' keeps its key and price columns.
            If LoadStockAnalysisReport.Rows.Count > 0 Then
                LoadStockAnalysisReport.Columns.Remove("ItemMAutoID")
                LoadStockAnalysisReport.Columns.Remove("SubItemID")
                If iPurchasePrice = -1 Then
                    LoadStockAnalysisReport.Columns.Remove("Applicable Unit Price")
                    LoadStockAnalysisReport.Columns.Remove("Purchase Unit Price")
                End If
            End If

            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Lists items with their last purchase reference, optionally for one supplier and one
    ''' reference type, where -1 means any type.
    ''' </summary>
    Public Function LoadItemListWithLastPurchaseReference(ByVal sSupplierAutoID As String, ByVal ReferenceTypeID As Integer) As DataTable
        LoadItemListWithLastPurchaseReference = New DataTable
        Try
            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")
            Dim strSql As String = LoadQuery.GetQuery.LastPurchaseRefItemList
            ' An empty or Nothing supplier id drops the supplier condition.
            If sSupplierAutoID <> Nothing Then
                strSql = strSql.Replace("varSupplierCondition", " AND tblPurchaseM.SupplierAutoID='" & Replace(sSupplierAutoID, "'", "''") & "'")
            Else
                ' String.Replace with a Nothing replacement removes the placeholder, the same as
                ' replacing it with "".
                strSql = strSql.Replace("varSupplierCondition", Nothing)
            End If
            If ReferenceTypeID = -1 Then
                strSql = strSql.Replace("varReferenceTypeCondition", Nothing)
            Else
                strSql = strSql.Replace("varReferenceTypeCondition", " AND ReferenceTypeID=" & ReferenceTypeID & "")
            End If

            ' This method loads the table through DB.LoadDataTable instead of the ExecuteQuery
            ' call used elsewhere.
            LoadItemListWithLastPurchaseReference = DB.LoadDataTable(strSql)
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Produces a printable purchase listing. Each purchase header is followed by its item lines
    ''' and then a blank separator row, all in one table of text columns.
    ''' </summary>
    Public Function LoadPurchaseWithItemDetails(ByVal FromDate As String, ByVal ToDate As String, ByVal LocationAutoID As String, ByVal ReferenceTypeID As Integer, Optional ByVal SupplierAutoID As String = Nothing) As DataTable
        LoadPurchaseWithItemDetails = New DataTable
        Try
            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")
            Dim SupplierCondition As String = Nothing
            Dim ReferenceTypeCondition As String = Nothing
            ' Both conditions are built once and used in the header query and the detail query, so
            ' the two always select the same purchases.
            If SupplierAutoID <> Nothing Then SupplierCondition = " AND SupplierAutoID='" & Replace(SupplierAutoID, "'", "''") & "'"
            If ReferenceTypeID <> -1 Then ReferenceTypeCondition = " AND ReferenceTypeID=" & ReferenceTypeID & ""

            sMySql = LoadQuery.GetQuery.PurchaseWithItemDetailsM
            sMySql = sMySql.Replace("varStoreAutoID", Replace(LocationAutoID, "'", "''"))
            sMySql = sMySql.Replace("varFromDate", Replace(FromDate, "'", "''"))
            ' The upper bound is set to 23:59 of ToDate.
            sMySql = sMySql.Replace("varToDate", Replace(ToDate, "'", "''") & " 23:59")
            sMySql = sMySql.Replace("varSupplierCondition", SupplierCondition)
            sMySql = sMySql.Replace("varReferenceTypeCondition", ReferenceTypeCondition)
            Dim dtM As DataTable = DB.ExecuteQuery(sMySql, True)

            sMySql = LoadQuery.GetQuery.PurchaseWithItemDetailsD
            sMySql = sMySql.Replace("varStoreAutoID", Replace(LocationAutoID, "'", "''"))
            sMySql = sMySql.Replace("varFromDate", Replace(FromDate, "'", "''"))
            sMySql = sMySql.Replace("varToDate", Replace(ToDate, "'", "''") & " 23:59")
            sMySql = sMySql.Replace("varSupplierCondition", SupplierCondition)
            sMySql = sMySql.Replace("varReferenceTypeCondition", ReferenceTypeCondition)
            Dim dtD As DataTable = DB.ExecuteQuery(sMySql, True)

            ' Columns.Add with only a name creates String columns. Every figure is therefore
            ' stored as text formatted with two decimals, such as "105.00".
            LoadPurchaseWithItemDetails.Columns.Add("Inward")
            LoadPurchaseWithItemDetails.Columns.Add("Supplier")
            LoadPurchaseWithItemDetails.Columns.Add("Invoice")
            LoadPurchaseWithItemDetails.Columns.Add("Date")
            LoadPurchaseWithItemDetails.Columns.Add("VAT")
            LoadPurchaseWithItemDetails.Columns.Add("S.T.")
            LoadPurchaseWithItemDetails.Columns.Add("S.C.")
            LoadPurchaseWithItemDetails.Columns.Add("Shipping")
            LoadPurchaseWithItemDetails.Columns.Add("Discount")
            LoadPurchaseWithItemDetails.Columns.Add("Adjustment")
            LoadPurchaseWithItemDetails.Columns.Add("Net Amount")
            LoadPurchaseWithItemDetails.Columns.Add("Full Item Name")
            LoadPurchaseWithItemDetails.Columns.Add("Price")
            LoadPurchaseWithItemDetails.Columns.Add("Quantity")
            LoadPurchaseWithItemDetails.Columns.Add("Amount")

            ' Layout example: a purchase with three items produces three rows, where the first
            ' carries the header fields and the item, the next two carry only item fields, and
            ' then one empty row follows.
            For Each drM As DataRow In dtM.Rows
                Dim drNew As DataRow = LoadPurchaseWithItemDetails.NewRow
                ' This flag is False until the first item line has been written, so the first item
                ' shares the header's row.
                Dim IsFirtItem As Boolean = False
                drNew("Inward") = Val(drM("PurchaseNumber").ToString) & " [ " & Format(drM("PurchaseDate"), "dd MMM yyyy") & " ]"
                drNew("Supplier") = drM("SupplierName").ToString
                drNew("Invoice") = drM("ReferenceNumber").ToString
                drNew("Date") = Format(drM("ReferenceDate"), "dd MMM yyyy")
                drNew("VAT") = Format(Val(drM("VATAmount").ToString), "0.00")
                drNew("S.T.") = Format(Val(drM("ServiceTaxAmount").ToString), "0.00")
                drNew("S.C.") = Format(Val(drM("ServiceChargeAmount").ToString), "0.00")
                drNew("Shipping") = Format(Val(drM("ShippingAmount").ToString), "0.00")
                drNew("Discount") = Format(Val(drM("DiscountAmount").ToString), "0.00")
                drNew("Adjustment") = Format(Val(drM("Adjustment").ToString), "0.00")
                drNew("Net Amount") = Format(Val(drM("TotalNetAmount").ToString), "0.00")

                ' Detail rows are linked to their header by PurchaseNumber alone.
                Dim foundRowsD() As DataRow = dtD.Select("PurchaseNumber=" & drM("PurchaseNumber") & "")
                For i As Integer = 0 To foundRowsD.Length - 1
                    Dim drD As DataRow = foundRowsD(i)
                    ' From the second item on, a fresh row is used, so the header fields appear
                    ' only once per purchase.
                    If IsFirtItem = True Then drNew = LoadPurchaseWithItemDetails.NewRow()
                    drNew("Full Item Name") = drD("ItemName").ToString
                    drNew("Price") = Format(Val(drD("PurchasePrice").ToString), "0.00")
                    drNew("Quantity") = Format(Val(drD("PurchaseQuantity").ToString), "0.00")
                    drNew("Amount") = Format(Val(drD("PurchaseAmount").ToString), "0.00")
                    LoadPurchaseWithItemDetails.Rows.Add(drNew)
                    IsFirtItem = True
                Next
                ' The separator row is always added. A purchase with no detail rows therefore
                ' shows only the blank row, because its header row is never added.
                drNew = LoadPurchaseWithItemDetails.NewRow()
                LoadPurchaseWithItemDetails.Rows.Add(drNew)
            Next

            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Runs the purchase report template selected by QuerryID, with supplier, item and
    ''' reference-type filters. The values Nothing, "" and -1 turn off the respective filter.
    ''' </summary>
    Public Function LoadPurchaseReport(ByVal sFromDate As String, ByVal sToDate As String, ByVal sLocationAutoID As String, ByVal sSupplierAutoID As String, ByVal sItemMAutoID As String, ByVal iSubItemID As Integer, ByVal iReferenceTypeID As Integer, ByVal QuerryID As Integer) As DataTable
        LoadPurchaseReport = New DataTable
        Try
            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")
            ' The query id picks the template, so each caller's template must use the placeholders
            ' filled below.
            sMySql = LoadQuery.GetQuery(QuerryID)
            sMySql = sMySql.Replace("varFromDate", Replace(sFromDate, "'", "''"))
            ' No time of day is appended to the end date in this method.
            sMySql = sMySql.Replace("varToDate", Replace(sToDate, "'", "''"))
            sMySql = sMySql.Replace("varStoreAutoID", Replace(sLocationAutoID, "'", "''"))
            If sSupplierAutoID <> Nothing Then
                sMySql = sMySql.Replace("varSupplierCondition", " AND SupplierAutoID='" & Replace(sSupplierAutoID, "'", "''") & "'")
            Else
                sMySql = sMySql.Replace("varSupplierCondition", "")
            End If
            If sItemMAutoID <> Nothing Then
                ' The item condition is qualified with tblPurchaseD, so the chosen template must
                ' join that table.
                sMySql = sMySql.Replace("varItemCondition", " AND tblPurchaseD.ItemMAutoID='" & Replace(sItemMAutoID, "'", "''") & "' AND tblPurchaseD.SubItemID=" & iSubItemID & "")
            Else
                sMySql = sMySql.Replace("varItemCondition", "")
            End If
            If iReferenceTypeID = -1 Then
                sMySql = sMySql.Replace("varReferenceTypeCondition", "")
            Else
                sMySql = sMySql.Replace("varReferenceTypeCondition", " AND ReferenceTypeID=" & iReferenceTypeID & "")
            End If
            LoadPurchaseReport = DB.ExecuteQuery(sMySql, True)
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Lists items that the query returns for the range and location and that still have stock on
    ''' hand, adding each one's closing stock.
    ''' </summary>
    Public Function LoadNonMovingItems(ByVal sFromDate As String, ByVal sToDate As String, ByVal LocationAutoID As String) As DataTable
        LoadNonMovingItems = New DataTable
        Try
            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")
            sMySql = LoadQuery.GetQuery.NonMovingItems
            sMySql = sMySql.Replace("varFromDate", Replace(sFromDate, "'", "''"))
            ' The upper bound is set to 23:59 of sToDate.
            sMySql = sMySql.Replace("varToDate", Replace(sToDate, "'", "''") & " 23:59")
            sMySql = sMySql.Replace("varSourceAutoID", Replace(LocationAutoID, "'", "''"))
            Dim dt As DataTable = DB.ExecuteQuery(sMySql, True)

            ' A single balance call covers every item, taken at the day after sToDate.
            Dim dtStock As DataTable = _StoredProcedureClass.GetItemsClosingBalance(Convert.ToDateTime(sToDate).AddDays(1), LocationAutoID)
            LoadNonMovingItems = dt.Clone
            For Each dr As DataRow In dt.Rows
                Dim foundRows() As DataRow = dtStock.Select("ItemMAutoID='" & dr("ItemMAutoID").ToString & "' AND SubItemID=" & dr("SubItemID") & "")
                If foundRows.Length > 0 Then
                    ' Only items with a balance row and a balance above 0 are kept. An item with
                    ' no balance row is left out, as is one with zero or negative stock.
                    If foundRows(0)("ClosingBalance") > 0 Then
                        dr("Closing Stock") = Format(Math.Round(Val(foundRows(0)("ClosingBalance").ToString), 2), "0.00")
                        LoadNonMovingItems.ImportRow(dr)
                    End If
                End If
            Next

            ' Key columns are dropped only when rows exist, so an empty result keeps its schema
            ' intact.
            If LoadNonMovingItems.Rows.Count > 0 Then
                LoadNonMovingItems.Columns.Remove("ItemMAutoID")
                LoadNonMovingItems.Columns.Remove("SubItemID")
            End If

            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Lists suspense items for one location and transaction type, within the window that ends at
    ''' ToDate.
    ''' </summary>
    Public Function LoadSuspenseItem(ByVal ToDate As Date, ByVal LocationID As String, ByVal TransactionTypeID As Integer) As DataTable
        LoadSuspenseItem = New DataTable
        Try
            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")
            sMySql = LoadQuery.GetQuery.SuspenseItem
            sMySql = sMySql.Replace("varToDate", Format(ToDate, "dd MMM yyyy") & " 23:59:59")
            ' The window start is ToDate shifted by NON_MOVING_PERIOD_MONTH months through
            ' AddMonths. The sign of that constant decides the direction of the shift.
            sMySql = sMySql.Replace("varFromDate", Format(ToDate.AddMonths(NON_MOVING_PERIOD_MONTH), "dd MMM yyyy"))
            sMySql = sMySql.Replace("varSourceAutoID", Replace(LocationID, "'", "''"))
            ' The integer id is converted to text by the Replace call and inserted without quotes.
            sMySql = sMySql.Replace("varTransactionTypeID", TransactionTypeID)
            LoadSuspenseItem = DB.ExecuteQuery(sMySql, True)
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Lists stocked items whose shelf life, counted from the purchase date, ends within
    ''' EXPIRY_PERIOD_DAYS, sorted by expiry date.
    ''' </summary>
    Public Function LoadExpiryItemDetails(ByVal Todate As Date, ByVal LocationAutoID As String) As DataTable
        LoadExpiryItemDetails = New DataTable
        Try
            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")
            sMySql = LoadQuery.GetQuery.ExpiryItemList
            ' The query looks up to EXPIRY_PERIOD_DAYS past Todate, so it includes purchases dated
            ' after Todate within that span.
            sMySql = sMySql.Replace("varToDate", Format(Todate.AddDays(EXPIRY_PERIOD_DAYS), "dd MMM yyyy") & " 23:59:59")
            sMySql = sMySql.Replace("varStoreAutoID", Replace(LocationAutoID, "'", "''"))
            Dim dt As DataTable = DB.ExecuteQuery(sMySql, True)
            LoadExpiryItemDetails = dt.Clone
            For Each dr As DataRow In dt.Rows
                ' The expiry date is the purchase date plus Shelf Life days. An empty Shelf Life
                ' reads as 0 through Val, which makes the expiry date equal the purchase date.
                Dim ExpiryDate As Date = Convert.ToDateTime(dr("PurchaseDate")).AddDays(Val(dr("Shelf Life").ToString))
                ' Both sides are counted from the same purchase date, so this keeps rows whose
                ' Shelf Life is at most EXPIRY_PERIOD_DAYS. For example, a 5-day shelf life passes
                ' whenever that constant is 5 or more.
                If ExpiryDate.Date <= Convert.ToDateTime(dr("PurchaseDate")).AddDays(EXPIRY_PERIOD_DAYS) Then
                    ' One balance call per candidate row, taken at Todate itself. Only rows with
                    ' positive stock are kept.
                    Dim ClosingStock As Double = _StoredProcedureClass.GetClosingBalance(dr("ItemMAutoID").ToString, dr("SubItemID"), LocationAutoID, Todate)
                    If ClosingStock > 0 Then
                        dr("Closing Stock") = Format(ClosingStock, "0.00")
                        dr("Expiry Date") = Format(ExpiryDate, "dd MMM yyyy")
                        LoadExpiryItemDetails.ImportRow(dr)
                    End If
                End If
            Next
            ' PurchaseDate is removed along with the keys. It was needed only to compute the
            ' expiry date.
            LoadExpiryItemDetails.Columns.Remove("ItemMAutoID")
            LoadExpiryItemDetails.Columns.Remove("SubItemID")
            LoadExpiryItemDetails.Columns.Remove("PurchaseDate")

            ' Sorting through DefaultView and ToTable gives a new table in Expiry Date order,
            ' which replaces the result.
            LoadExpiryItemDetails.DefaultView.Sort = "Expiry Date"
            LoadExpiryItemDetails = LoadExpiryItemDetails.DefaultView.ToTable
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Combines audit transactions into one row per item for the audit date, filling Consumption,
    ''' Scrap and Suspence from the quantity of the matching transaction type.
    ''' </summary>
    Public Function LoadStockAuditDetails(ByVal AuditDate As Date, ByVal LocationAutoID As String) As DataTable
        LoadStockAuditDetails = New DataTable
        Try
            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")
            sMySql = LoadQuery.GetQuery.StockAuditReport
            sMySql = sMySql.Replace("varSourceAutoID", Replace(LocationAutoID, "'", "''"))
            sMySql = sMySql.Replace("varTransactionDateTime", Format(AuditDate, "dd MMM yyyy"))
            Dim dt As DataTable = DB.ExecuteQuery(sMySql, True)
            LoadStockAuditDetails = dt.Clone
            ' A working copy of the rows. An item's rows are removed from it once the item has
            ' been output, so later rows of the same item find nothing and are skipped.
            Dim dtAudit As DataTable = dt.Clone
            For Each dr As DataRow In dt.Rows
                dtAudit.ImportRow(dr)
            Next
            ' Iterates the untouched original so that removals from dtAudit do not disturb the
            ' loop.
            For Each drAudit As DataRow In dt.Rows
                ' An empty result here means this item has already been emitted.
                Dim foundRows() As DataRow = dtAudit.Select("ItemMAutoID='" & drAudit("ItemMAutoID").ToString & "' AND SubItemID=" & drAudit("SubItemID") & "")
                If foundRows.Length > 0 Then
                    For Each dr As DataRow In foundRows
                        ' The balance is computed at each transaction's own time. Because all of
                        ' an item's rows write to the same cell, the In Stock value from the last
                        ' row found is the one kept.
                        Dim ClosingBalance As Double = _StoredProcedureClass.GetClosingBalance(dr("ItemMAutoID").ToString, dr("SubItemID"), LocationAutoID, Convert.ToDateTime(dr("TransactionDateTime")))
                        ' The output row is the first dt row of the item, and it is filled from
                        ' all of that item's rows.
                        drAudit("In Stock") = Format(ClosingBalance, "0.00")
                        ' For example, an item with a consumption row of 3 and a scrap row of 1
                        ' ends with Consumption 3 and Scrap 1. Two rows of the same type keep the
                        ' later quantity, and other types are ignored.
                        Select Case Val(dr("TransactionTypeID").ToString)
                            Case RefTypeID.CONSUMPTION
                                drAudit("Consumption") = Val(dr("Quantity").ToString)
                            Case RefTypeID.SCRAP
                                drAudit("Scrap") = Val(dr("Quantity").ToString)
                            Case RefTypeID.SUSPENSE
                                drAudit("Suspence") = Val(dr("Quantity").ToString)
                        End Select
                    Next
                    ' ImportRow copies the row, so the values written above are carried into the
                    ' result.
                    LoadStockAuditDetails.ImportRow(drAudit)
                    ' Removing the group from the working copy marks the item as done.
                    For Each dr As DataRow In foundRows
                        dtAudit.Rows.Remove(dr)
                    Next
                End If
            Next
            ' These columns were needed only for grouping and classifying, so they are removed
            ' after the loop.
            LoadStockAuditDetails.Columns.Remove("ItemMAutoID")
            LoadStockAuditDetails.Columns.Remove("SubItemID")
            LoadStockAuditDetails.Columns.Remove("TransactionTypeID")
            LoadStockAuditDetails.Columns.Remove("TransactionDateTime")
            LoadStockAuditDetails.Columns.Remove("Quantity")
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Builds the audit history for one department over a date range, with one row per item and the
    ''' transaction quantity of each type in its own column. The function is declared without As, so
    ''' it returns Object holding a DataTable.
    ''' </summary>
    Public Function LoadStockAudit(ByVal LocationAutoID As String, ByVal FromDate As String, ByVal ToDate As String)
        LoadStockAudit = New DataTable
        Dim dt As New DataTable
        Try
            sMySql = LoadQuery.GetQuery.StockAuditHistory
            sMySql = sMySql.Replace("varDepartmentAutoID", Replace(LocationAutoID, "'", "''"))
            sMySql = sMySql.Replace("varFromDate", Replace(FromDate, "'", "''"))
            sMySql = sMySql.Replace("varToDate", Replace(ToDate, "'", "''") & " 23:59:59")
            dt = DB.ExecuteQuery(sMySql, True)
            ' A working copy from which each item's rows are removed once the item has been
            ' handled, so each item is emitted once.
            Dim dtAudit As DataTable = dt.Clone
            LoadStockAudit = dt.Clone
            For Each dr As DataRow In dt.Rows
                dtAudit.ImportRow(dr)
            Next
            For Each drAudit As DataRow In dt.Rows
                Dim foundRows() As DataRow = dtAudit.Select("ItemMAutoID='" & drAudit("ItemMAutoID").ToString & "' AND SubItemID=" & drAudit("SubItemID") & "")
                If foundRows.Length > 0 Then
                    ' A new row is built per item. Every field is overwritten by each of the
                    ' item's rows, so name, audit date and In Stock come from the last row found.
                    Dim drNew As DataRow = LoadStockAudit.NewRow
                    For Each dr As DataRow In foundRows
                        ' Quantities go to the column for their transaction type. Two rows of the
                        ' same type keep the later one.
                        With drNew
                            .Item("Full Item Name") = dr("Full Item Name").ToString
                            .Item("Audit Date") = LiveLine20Functions.FormatText(CDate(dr("Audit Date")), LiveLine20Functions.FormatType.Date, 0)
                            .Item("In Stock") = Val(dr("In Stock").ToString)
                            Select Case Val(dr("TransactionTypeID").ToString)
                                Case RefTypeID.CONSUMPTION
                                    .Item("Consumption") = Val(dr("TransactionQuantity").ToString)
                                Case RefTypeID.SCRAP
                                    .Item("Scrap") = Val(dr("TransactionQuantity").ToString)
                                Case RefTypeID.SUSPENSE
                                    .Item("Suspence") = Val(dr("TransactionQuantity").ToString)
                            End Select
                        End With
                    Next
                    LoadStockAudit.Rows.Add(drNew)
                End If
                ' When foundRows is empty this does nothing; otherwise it marks the item as done.
                For Each dr As DataRow In foundRows
                    dtAudit.Rows.Remove(dr)
                Next
            Next
            ' The helper columns are removed at the end. If the loop threw, they stay in the
            ' returned table.
            LoadStockAudit.Columns.Remove("ItemMAutoID")
            LoadStockAudit.Columns.Remove("SubItemID")
            LoadStockAudit.Columns.Remove("TransactionQuantity")
            LoadStockAudit.Columns.Remove("TransactionTypeID")
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Returns the audit variance rows for the range, with Variance % filled in and sorted. Like
    ''' the method above, it returns Object.
    ''' </summary>
    Public Function LoadStockVarianceReport(ByVal LocationAutoID As String, ByVal FromDate As String, ByVal ToDate As String)
        LoadStockVarianceReport = New DataTable
        Dim dt As New DataTable
        Try
            sMySql = LoadQuery.GetQuery.StockAuditVariance
            sMySql = sMySql.Replace("varSourceAutoID", Replace(LocationAutoID, "'", "''"))
            sMySql = sMySql.Replace("varFromDate", Replace(FromDate, "'", "''"))
            sMySql = sMySql.Replace("varToDate", Replace(ToDate, "'", "''") & " 23:59")
            dt = DB.ExecuteQuery(sMySql, True)
            ' The unsorted table is assigned first, so on an exception the caller still gets
            ' whatever rows have been processed.
            LoadStockVarianceReport = dt
            For Each dr As DataRow In dt.Rows
                ' With Usages 0 the percentage is Variance × 100, which avoids dividing by zero.
                ' For example, Variance 3 gives 300. Otherwise Variance 2 with Usages 40 gives 2 ×
                ' 100 / 40 = 5.
                If Val(dr("Usages").ToString) = 0 Then
                    dr("Variance %") = Val(dr("Variance").ToString) * 100
                Else
                    dr("Variance %") = Val(dr("Variance").ToString) * 100 / Val(dr("Usages").ToString)
                End If
            Next
            ' Rows are sorted by audit date, with the largest variance first within each date. The
            ' brackets are needed because both column names contain spaces.
            dt.DefaultView.Sort = "[Audit Date],[Variance %] DESC"
            LoadStockVarianceReport = dt.DefaultView.ToTable
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Builds a dated ledger for one item and location. It has an opening row, inward rows, rows
    ''' merged from the two movement queries and a closing row, each with quantity, unit, price and
    ''' valuation, all sorted by Date. It returns Object holding a DataTable.
    ''' </summary>
    Public Function LoadItemsLedgerReport(ByVal sFromDate As String, ByVal sToDate As String, ByVal ItemMAutoID As String, ByVal SubItemID As Integer, ByVal LocationAutoID As String)
        Dim dt As New DataTable

        Try
            ' Reads the inward rows for adjustment and transfer references. This table also
            ' defines the In columns that the whole ledger uses.
            sMySql = LoadQuery.GetQuery.ItemOpeningQty
            sMySql = sMySql.Replace("varFromDate", Replace(sFromDate, "'", "''"))
            sMySql = sMySql.Replace("varToDate", Replace(sToDate, "'", "''") & " 23:59")
            sMySql = sMySql.Replace("varItemMAutoID", Replace(ItemMAutoID, "'", "''"))
            sMySql = sMySql.Replace("varSubItemID", SubItemID)
            sMySql = sMySql.Replace("varLocationAutoID", Replace(LocationAutoID, "'", "''"))
            sMySql = sMySql.Replace("varReferenceTypeID", RefTypeID.ADJUSTMENT & "," & RefTypeID.TRANSFER)
            Dim dtInward As DataTable = DB.ExecuteQuery(sMySql, True)

            ' Despite its name, this query selects movements where the location is the
            ' destination, and its quantities are added to the In columns below.
            sMySql = LoadQuery.GetQuery.ItemQty
            sMySql = sMySql.Replace("varFromDate", Replace(sFromDate, "'", "''"))
            sMySql = sMySql.Replace("varToDate", Replace(sToDate, "'", "''") & " 23:59")
            sMySql = sMySql.Replace("varItemMAutoID", Replace(ItemMAutoID, "'", "''"))
            sMySql = sMySql.Replace("varSubItemID", SubItemID)
            sMySql = sMySql.Replace("varLocationAutoID", Replace(LocationAutoID, "'", "''"))
            sMySql = sMySql.Replace("varLocationTitle", "DestinationAutoID")
            Dim dtOutward As DataTable = DB.ExecuteQuery(sMySql, True)

            ' The same template, filled with SourceAutoID, gives the movements leaving the
            ' location; these feed the Out columns.
            sMySql = LoadQuery.GetQuery.ItemQty
            sMySql = sMySql.Replace("varFromDate", Replace(sFromDate, "'", "''"))
            sMySql = sMySql.Replace("varToDate", Replace(sToDate, "'", "''") & " 23:59")
            sMySql = sMySql.Replace("varItemMAutoID", Replace(ItemMAutoID, "'", "''"))
            sMySql = sMySql.Replace("varSubItemID", SubItemID)
            sMySql = sMySql.Replace("varLocationAutoID", Replace(LocationAutoID, "'", "''"))
            sMySql = sMySql.Replace("varLocationTitle", "SourceAutoID")
            Dim dtOutward_Closing As DataTable = DB.ExecuteQuery(sMySql, True)

            ' Last-purchase prices as of sToDate for this one item. Every price lookup below reads
            ' from this table.
            Dim dtItemApplicablePrice As DataTable = GetItemApplicablePrice(CDate(sToDate), AppEnums.PURCHASE_PRICE.LAST_PURCHASE_PRICE, ItemMAutoID, SubItemID)

            ' Only checks whether a non-deleted location row exists. That decides whether the
            ' opening and closing rows are priced at PurchasePrice or at ApplicableUnitPrice.
            sMySql = "SELECT LocationCategoryID FROM tblLocation WHERE LocationAutoID='" & Replace(LocationAutoID, "'", "''") & "' AND IsDeleted=0"
            Dim dr As SqlDataReader = DB.LoadDataReader(sMySql)
            Dim bLocationFound As Boolean = False
            If dr.Read = True Then
                bLocationFound = True
            End If
            ' The reader is closed before the next database calls start.
            dr.Close()

            Dim dr_Inventory As DataRow = Nothing
            ' The ledger starts as the inward query's schema plus the four Out columns. The inward
            ' template must therefore return Date and the In Quantity, Unit, Price and Valuation
            ' columns.
            dt = dtInward.Clone
            dt.Columns.Add("Out Quantity", Type.GetType("System.Double"))
            dt.Columns.Add("Out Unit", Type.GetType("System.String"))
            dt.Columns.Add("Out Price", Type.GetType("System.Double"))
            dt.Columns.Add("Out Valuation", Type.GetType("System.Double"))

            ' The opening row carries the balance at sFromDate under the In columns.
            dr_Inventory = dt.NewRow

            With dr_Inventory
                .Item("Date") = sFromDate
                .Item("In Quantity") = _StoredProcedureClass.GetClosingBalance(ItemMAutoID, SubItemID, LocationAutoID, CDate(sFromDate))
                ' Unit and price are looked up only for a non-zero balance. Otherwise In Price
                ' stays empty and the valuation below is 0 × 0.
                If Val(.Item("In Quantity").ToString) <> 0 Then
                    MyItemApplicablePurchaseInformation = GetItemApplicablePurchaseInfo(ItemMAutoID, SubItemID)
                    .Item("In Unit") = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                    Dim foundRows() As DataRow = dtItemApplicablePrice.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID & "")
                    If foundRows.Length > 0 Then
                        ' For example, an opening balance of 20 at PurchasePrice 4.5 is valued at
                        ' 90 when the location exists; otherwise ApplicableUnitPrice is used.
                        If bLocationFound Then
                            .Item("In Price") = foundRows(0)("PurchasePrice")
                        Else
                            .Item("In Price") = foundRows(0)("ApplicableUnitPrice")
                        End If
                    Else
                        .Item("In Price") = 0
                    End If
                End If
                .Item("In Valuation") = Val(.Item("In Price").ToString) * Val(.Item("In Quantity").ToString)
            End With
            dt.Rows.Add(dr_Inventory)

            ' Each inward row is copied into the ledger as its own row, with no merging by date.
            For Each dr_Inward As DataRow In dtInward.Rows
                dr_Inventory = dt.NewRow

                With dr_Inventory
                    .Item("Date") = dr_Inward("Date")
                    .Item("In Quantity") = dr_Inward("In Quantity")
                    .Item("In Unit") = dr_Inward("In Unit")
                    Dim foundRows() As DataRow = dtItemApplicablePrice.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID & "")
                    If foundRows.Length > 0 Then
                        ' Inward rows are always priced at PurchasePrice, whatever the location
                        ' check found.
                        .Item("In Price") = foundRows(0)("PurchasePrice")
                    Else
                        .Item("In Price") = 0
                    End If
                    .Item("In Valuation") = Val(dr_Inward("In Quantity").ToString) * Val(.Item("In Price").ToString)
                End With
                dt.Rows.Add(dr_Inventory)
            Next

            ' Destination-side movements are merged by date into the In columns, adding to the
            ' first existing row whose Date text equals theirs. That row can be the opening row or
            ' an inward row.
            For Each dr_Outward As DataRow In dtOutward.Rows
                ' The match compares Date as text, so both tables must format dates the same way
                ' for rows to merge.
                Dim foundRows() As DataRow = dt.Select("Date='" & dr_Outward("Date") & "'")
                If foundRows.Length > 0 Then
                    ' For example, an inward row of 10 on a date, plus a movement of 4 on the same
                    ' date, becomes 14. The price is then reset to ApplicableUnitPrice and the
                    ' valuation is recomputed on 14, replacing the earlier value.
                    foundRows(0)("In Quantity") = Val(foundRows(0)("In Quantity").ToString) + dr_Outward("TransactionQuantity")
                    MyItemApplicablePurchaseInformation = GetItemApplicablePurchaseInfo(ItemMAutoID, SubItemID)
                    foundRows(0)("In Unit") = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                    Dim foundPrice() As DataRow = dtItemApplicablePrice.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID & "")
                    If foundPrice.Length > 0 Then
                        foundRows(0)("In Price") = foundPrice(0)("ApplicableUnitPrice")
                    Else
                        foundRows(0)("In Price") = 0
                    End If
                    foundRows(0)("In Valuation") = Val(foundRows(0)("In Price").ToString) * Val(foundRows(0)("In Quantity").ToString)
                Else
                    dr_Inventory = dt.NewRow
                    With dr_Inventory
                        .Item("Date") = dr_Outward("Date")
                        .Item("In Quantity") = dr_Outward("TransactionQuantity")
                        MyItemApplicablePurchaseInformation = GetItemApplicablePurchaseInfo(ItemMAutoID, SubItemID)
                        .Item("In Unit") = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                        Dim foundPrice() As DataRow = dtItemApplicablePrice.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID & "")
                        If foundPrice.Length > 0 Then
                            .Item("In Price") = foundPrice(0)("ApplicableUnitPrice")
                        Else
                            .Item("In Price") = 0
                        End If
                        .Item("In Valuation") = Val(.Item("In Price").ToString) * Val(.Item("In Quantity").ToString)
                    End With
                    dt.Rows.Add(dr_Inventory)
                End If
            Next

            ' Source-side movements are merged the same way into the Out columns. A date with no
            ' existing row gets a new row with only Out values.
            For Each dr_Outward As DataRow In dtOutward_Closing.Rows
                Dim foundRows() As DataRow = dt.Select("Date='" & dr_Outward("Date") & "'")
                If foundRows.Length > 0 Then
                    ' Out Quantity accumulates, so several movements on one date add up before the
                    ' valuation is recomputed.
                    foundRows(0)("Out Quantity") = Val(foundRows(0)("Out Quantity").ToString) + Val(dr_Outward("TransactionQuantity").ToString)
                    MyItemApplicablePurchaseInformation = GetItemApplicablePurchaseInfo(ItemMAutoID, SubItemID)
                    foundRows(0)("Out Unit") = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                    Dim foundPrice() As DataRow = dtItemApplicablePrice.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID & "")
                    If foundPrice.Length > 0 Then
                        foundRows(0)("Out Price") = foundPrice(0)("ApplicableUnitPrice")
                    Else
                        foundRows(0)("Out Price") = 0
                    End If
                    foundRows(0)("Out Valuation") = Val(foundRows(0)("Out Price").ToString) * Val(foundRows(0)("Out Quantity").ToString)
                Else
                    dr_Inventory = dt.NewRow
                    With dr_Inventory
                        .Item("Date") = dr_Outward("Date")
                        .Item("Out Quantity") = dr_Outward("TransactionQuantity")
                        MyItemApplicablePurchaseInformation = GetItemApplicablePurchaseInfo(ItemMAutoID, SubItemID)
                        .Item("Out Unit") = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                        Dim foundPrice() As DataRow = dtItemApplicablePrice.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID & "")
                        If foundPrice.Length > 0 Then
                            .Item("Out Price") = foundPrice(0)("ApplicableUnitPrice")
                        Else
                            .Item("Out Price") = 0
                        End If
                        .Item("Out Valuation") = Val(.Item("Out Price").ToString) * Val(.Item("Out Quantity").ToString)
                    End With
                    dt.Rows.Add(dr_Inventory)
                End If
            Next

            ' The closing row reuses the In columns to hold the balance at the day after sToDate,
            ' using the same pricing rule as the opening row.
            dr_Inventory = dt.NewRow
            With dr_Inventory
                .Item("Date") = sToDate
                ' The day after sToDate is used so that movements dated sToDate are counted in the
                ' closing balance.
                .Item("In Quantity") = _StoredProcedureClass.GetClosingBalance(ItemMAutoID, SubItemID, LocationAutoID, CDate(sToDate).AddDays(1))
                If Val(.Item("In Quantity").ToString) <> 0 Then
                    MyItemApplicablePurchaseInformation = GetItemApplicablePurchaseInfo(ItemMAutoID, SubItemID)
                    .Item("In Unit") = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                    Dim foundRows() As DataRow = dtItemApplicablePrice.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID & "")
                    If foundRows.Length > 0 Then
                        If bLocationFound Then
                            .Item("In Price") = foundRows(0)("PurchasePrice")
                        Else
                            .Item("In Price") = foundRows(0)("ApplicableUnitPrice")
                        End If
                    Else
                        .Item("In Price") = 0
                    End If
                End If
                .Item("In Valuation") = Val(.Item("In Price").ToString) * Val(.Item("In Quantity").ToString)
            End With
            dt.Rows.Add(dr_Inventory)

            ' The final order comes from sorting on Date. ToTable returns a new sorted table,
            ' which replaces dt.
            dt.DefaultView.Sort = "Date"
            dt = dt.DefaultView.ToTable
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Runs the ingredient detail template with the given condition and appends a Total row. When
    ''' ItemDAutoID is given, the item name column is removed.
    ''' </summary>
    Public Function IngredientDetail(ByVal SearchCondition As String, Optional ByVal ItemDAutoID As String = Nothing) As DataTable
        IngredientDetail = New DataTable
        Try
            Dim strSql As String = LoadQuery.GetQuery.IngredientDetailsReport
            ' SearchCondition is inserted exactly as given, so the caller must pass valid SQL text
            ' for the template's condition slot.
            strSql = strSql.Replace("varCondition", SearchCondition)
            IngredientDetail = DB.ExecuteQuery(strSql, True)

            ' An empty result is returned at once, without a Total row, which also avoids summing
            ' no rows.
            If IngredientDetail.Rows.Count = 0 Then Return IngredientDetail

            ' The Total row sums Quantity and Price over the query's rows. For example, prices
            ' 2.345 and 1.1 total 3.445, which rounds to 3.44 or 3.45 depending on how the value
            ' is stored.
            Dim drNew As DataRow = IngredientDetail.NewRow()
            drNew("Full Item Name") = "Total"
            drNew("Quantity") = IngredientDetail.Compute("SUM(Quantity)", "")
            drNew("Price") = Math.Round(IngredientDetail.Compute("SUM(Price)", ""), 2)
            IngredientDetail.Rows.Add(drNew)

            ' The column is removed after the Total row is added, so the "Total" label disappears
            ' with it.
            If ItemDAutoID <> Nothing Then IngredientDetail.Columns.Remove("Full Item Name")

        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Lists ingredient costs for all item types except labour cost, overhead and single
    ''' ingredient, and appends a Total row.
    ''' </summary>
    Public Function IngredientCostReport() As DataTable
        IngredientCostReport = New DataTable
        Try
            Dim strSql As String = LoadQuery.GetQuery.IngredientCost
            ' The excluded types are inserted as a numeric IN list, leading with AND, so the
            ' template must have a preceding condition to attach to.
            strSql = strSql.Replace("varItemType", "AND viewItemINV.ItemTypeID NOT IN(" & ItemType.LABOUR_COST & "," & ItemType.OVERHEAD & "," & ItemType.SINGLE_INGREDIENT & ")")
            IngredientCostReport = DB.ExecuteQuery(strSql, True)

            ' There is no empty check here. With no rows, the sums come back as DBNull, Math.Round
            ' throws, and the Catch reports it, leaving the result without a Total row.
            Dim drNew As DataRow = IngredientCostReport.NewRow()
            drNew("Full Item Name") = "Total"
            drNew("My Cost") = Math.Round(IngredientCostReport.Compute("SUM([My Cost])", ""), 2)
            drNew("Amount") = Math.Round(IngredientCostReport.Compute("SUM(Amount)", ""), 2)
            IngredientCostReport.Rows.Add(drNew)

        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Function

End Class
