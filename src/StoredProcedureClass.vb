' Computes stock balances per location, item and sub-item. Each balance is a stored opening
' balance plus purchases and incoming transfers, minus outgoing transfers and check-in quantities.
' The results are either returned in DataTables or written back to tblStockLevel. The query
' methods build SQL text by concatenation, pass string arguments through SqlText, and fill
' placeholders such as varItemCondition and varLocationCondition with Replace. They then merge the
' totals from each source in memory by matching location, item and sub-item keys. Most errors are
' caught and passed to ShowError, so callers get a default or partly filled result instead of an
' exception.
Imports System.Data.SqlClient
Imports System.Text
Imports LiveLineD20
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions

Public Class StoredProcedureClass
    ''' <summary>
    ''' Shared query buffer. Any method that does not declare its own local sMySql overwrites this
    ''' field, so after such a call it holds that call's last query text.
    ''' </summary>
    Dim sMySql As String = Nothing
    ''' <summary>
    ''' Set once when the instance is created. UpdateClosingBalance uses it as the balance date when
    ''' no AuditDate is passed, so an instance kept for a long time keeps its creation-time value.
    ''' </summary>
    Private _MyDate As DateTime = DB.GetDateTime(0)
    ''' <summary>
    ''' Reference type codes of purchase documents. Only INVOICE is used in this class.
    ''' Concatenating it into SQL writes its numeric value 2, so ReferenceTypeID&lt;&gt;2 leaves
    ''' invoice-type purchases out of the purchase totals wherever that test appears.
    ''' </summary>
    Enum REFERENCE_TYPE
        CHALLAN = 1
        CHALLAN_INVOICE = 0
        INVOICE = 2
    End Enum

    ''' <summary>
    ''' Prepares a value to sit between single quotes in SQL text. Nothing and DBNull both give an
    ''' empty string, and each single quote is doubled so it does not close the literal; for example
    ''' a'b becomes a''b. Every SQL literal built from a string argument in this class goes through
    ''' here.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return value.ToString.Replace("'", "''")
    End Function

    Public Function GetItemsClosingBalance(ByVal TillDate As Date, Optional ByVal LocationAutoID As String = Nothing, Optional ByVal ItemMAutoID As String = Nothing, Optional ByVal SubItemID As Integer = -1) As DataTable
        ' Returned even when an exception occurs. Its contents are replaced by the opening-balance
        ' result below, so the caller gets an empty table only if that first query fails.
        Dim dt As New DataTable
        Try
            Dim sItemCondition As String = Nothing
            ' In Visual Basic, comparing a string with Nothing treats Nothing as an empty string,
            ' so both a missing and an empty item ID mean no item filter. When an item is given,
            ' SubItemID is inserted as is, so leaving it at its default of -1 filters on sub-item
            ' -1.
            If ItemMAutoID <> Nothing Then
                sItemCondition = " AND ItemMAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & ""
            End If

            '-- Stock Level Opening Balance --
            sMySql = LoadQuery.GetQuery(125)
            ' The query text comes from a stored template identified by number, and its
            ' placeholders are filled here. String.Replace with a Nothing value removes the
            ' placeholder, so an unset sItemCondition simply drops the item filter. The year is
            ' taken from MyTodaysDate, not from TillDate, so the opening balances picked do not
            ' depend on TillDate.
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            sMySql = sMySql.Replace("varYearID", LiveLine20Functions.GetYearID(MyTodaysDate, 4))
            ' Each data source names the location in its own column. The same LocationAutoID
            ' therefore becomes a DepartmentAutoID filter here, and StoreAutoID,
            ' DestinationAutoID, SourceAutoID and LocationAutoID filters in the queries that
            ' follow.
            If LocationAutoID = Nothing Then
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", "")
            Else
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", " AND DepartmentAutoID='" & SqlText(LocationAutoID) & "'")
            End If

            ' These rows drive the result: only the location/item/sub-item combinations returned
            ' here get a closing balance. The loop below reads the OpeningBalance, ClosingBalance,
            ' DepartmentAutoID, ItemMAutoID and SubItemID columns from them.
            dt = DB.ExecuteQuery(sMySql, True)

            '-- Purchase Quantity --
            sMySql = LoadQuery.GetQuery(126)
            ' TillDate is written as text made of the day, the abbreviated month name and the
            ' four-digit year. The stored template decides how that bound is compared with the
            ' movement dates.
            sMySql = sMySql.Replace("varToDate", Format(TillDate, "dd MMM yyyy"))
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            If LocationAutoID = Nothing Then
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", "")
            Else
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", " AND StoreAutoID='" & SqlText(LocationAutoID) & "'")
            End If
            ' Purchase totals are looked up later by StoreAutoID, ItemMAutoID and SubItemID, and
            ' their PurchaseQuantity column is added to the balance.
            Dim dtPurchase As DataTable = DB.ExecuteQuery(sMySql, True)

            '-- Transactions Destination Quantity --
            sMySql = LoadQuery.GetQuery(127)
            sMySql = sMySql.Replace("varToDate", Format(TillDate, "dd MMM yyyy"))
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            If LocationAutoID = Nothing Then
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", "")
            Else
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", " AND DestinationAutoID='" & SqlText(LocationAutoID) & "'")
            End If
            ' Incoming transfer totals are matched later on DestinationAutoID, and their
            ' TransactionQuantity is added to the balance.
            Dim dtTransactionsDestination As DataTable = DB.ExecuteQuery(sMySql, True)

            '-- Transactions Source Quantity --
            sMySql = LoadQuery.GetQuery(128)
            sMySql = sMySql.Replace("varToDate", Format(TillDate, "dd MMM yyyy"))
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            If LocationAutoID = Nothing Then
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", "")
            Else
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", " AND SourceAutoID='" & SqlText(LocationAutoID) & "'")
            End If
            ' Outgoing transfer totals are matched later on SourceAutoID, and their
            ' TransactionQuantity is subtracted from the balance.
            Dim dtTransactionsSource As DataTable = DB.ExecuteQuery(sMySql, True)

            '-- Check In Quantity --
            sMySql = LoadQuery.GetQuery(141)
            sMySql = sMySql.Replace("varToDate", Format(TillDate, "dd MMM yyyy"))
            ' The check-in source keys items by ItemAutoID, so it cannot reuse sItemCondition and
            ' builds its own item filter with the same values.
            If ItemMAutoID <> Nothing Then
                sMySql = sMySql.Replace("varItemCondition", " AND ItemAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & "")
            Else
                sMySql = sMySql.Replace("varItemCondition", "")
            End If
            If LocationAutoID = Nothing Then
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", "")
            Else
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", " AND LocationAutoID='" & SqlText(LocationAutoID) & "'")
            End If
            ' Check-in totals are matched later on LocationAutoID, and their TransactionQuantity
            ' is subtracted like outgoing transfers.
            Dim dtCheckInQty As DataTable = DB.ExecuteQuery(sMySql, True)
            Dim dr As DataRow
            Dim foundRows() As DataRow
            ' Worked example for one row: opening 10, purchases 5.12345, incoming 3, outgoing 2
            ' and check-ins 2 give 10 + 5.12345 + 3 - 2 - 2 = 14.12345, which is stored as 14.123
            ' after rounding. When a movement table has no matching row, that step leaves the
            ' balance unchanged.
            For Each dr In dt.Rows
                '-- Load Opening Balance
                dr("ClosingBalance") = dr("OpeningBalance")

                '-- Adding Purchase Quantity
                foundRows = dtPurchase.Select("StoreAutoID='" & dr("DepartmentAutoID").ToString &
                                              "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString &
                                              "' AND SubItemID=" & dr("SubItemID") & "")
                If foundRows.Length > 0 Then
                    ' The computed balance is kept in dt, which is the table returned. This method
                    ' sends no update to tblStockLevel.
                    dr("ClosingBalance") = dr("ClosingBalance") + foundRows(0)("PurchaseQuantity")
                End If

                '-- Adding Destination Transaction Quantity
                foundRows = dtTransactionsDestination.Select("DestinationAutoID='" & dr("DepartmentAutoID").ToString &
                                              "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString &
                                              "' AND SubItemID=" & dr("SubItemID") & "")
                If foundRows.Length > 0 Then
                    dr("ClosingBalance") = dr("ClosingBalance") + foundRows(0)("TransactionQuantity")
                End If

                '-- Subtract Source Transaction Quantity
                foundRows = dtTransactionsSource.Select("SourceAutoID='" & dr("DepartmentAutoID").ToString &
                                              "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString &
                                              "' AND SubItemID=" & dr("SubItemID") & "")
                If foundRows.Length > 0 Then
                    dr("ClosingBalance") = dr("ClosingBalance") - foundRows(0)("TransactionQuantity")
                End If

                '-- Subtract Item Consumed During Movement
                '-- Check in Quantity
                foundRows = dtCheckInQty.Select("LocationAutoID='" & dr("DepartmentAutoID").ToString &
                                              "' AND ItemMAutoID='" & dr("ItemMAutoID").ToString &
                                              "' AND SubItemID=" & dr("SubItemID") & "")
                If foundRows.Length > 0 Then
                    dr("ClosingBalance") = dr("ClosingBalance") - foundRows(0)("TransactionQuantity")
                End If

                ' Rounding to three decimals removes floating-point residue left by the repeated
                ' additions and subtractions, so the result reads cleanly.
                dr("ClosingBalance") = Math.Round(dr("ClosingBalance"), 3)
            Next
        Catch ex As Exception
            ' On any failure the error is shown and dt is still returned. It may then be empty or
            ' have only part of its rows balanced.
            ShowError(Err)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Builds one row per location, item and sub-item holding the quantity received between
    ''' FromDate and ToDate. Non-invoice purchases are loaded first, then incoming transfers are
    ''' merged into the existing rows or appended. The optional arguments narrow the result to one
    ''' location or one item; with none given, every location and item with movements in the window
    ''' appears.
    ''' </summary>
    Public Function GetItemsInwardQuantity(ByVal FromDate As Date, ByVal ToDate As Date, Optional ByVal LocationAutoID As String = Nothing, Optional ByVal ItemMAutoID As String = Nothing, Optional ByVal SubItemID As Integer = -1) As DataTable
        Dim dt As New DataTable
        Try
            ' Columns added without a type are String columns, so InwardQuantity holds numeric
            ' text. The merge step adds to it under late binding, which converts the text back to
            ' a number before adding.
            dt.Columns.Add("LocationAutoID")
            dt.Columns.Add("ItemMAutoID")
            dt.Columns.Add("SubItemID")
            dt.Columns.Add("InwardQuantity")

            Dim sItemCondition As String = Nothing
            If ItemMAutoID <> Nothing Then
                sItemCondition = " AND ItemMAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & ""
            End If

            '-- Purchase Quantity --
            sMySql = "SELECT StoreAutoID,ItemMAutoID,SubItemID,ISNULL(SUM(ApplicableQuantity),0) AS PurchaseQuantity " &
                     "FROM tblPurchaseM INNER JOIN tblPurchaseD " &
                     "ON tblPurchaseM.IsDeleted=0 AND tblPurchaseD.IsDeleted=0 AND PurchaseDate BETWEEN '" & Format(FromDate, "dd MMM yyyy") & "' AND '" & Format(ToDate, "dd MMM yyyy") & " 23:59'" &
                     " AND ReferenceTypeID<>" & REFERENCE_TYPE.INVOICE & " varLocationCondition varItemCondition " &
                     "AND tblPurchaseM.PurchaseMAutoID=tblPurchaseD.PurchaseMAutoID " &
                     "GROUP BY StoreAutoID,ItemMAutoID,SubItemID"
            ' ToDate has 23:59 appended, so movements on that day up to 23:59 fall inside BETWEEN.
            ' The date filter sits in the JOIN's ON clause, which for an inner join filters rows
            ' the same way a WHERE clause would.
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            If LocationAutoID = Nothing Then
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", "")
            Else
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", " AND StoreAutoID='" & SqlText(LocationAutoID) & "'")
            End If
            Dim drItems As SqlDataReader
            drItems = DB.LoadDataReader(sMySql)
            Dim dr As DataRow
            ' Purchase rows are appended without a lookup, because the GROUP BY gives one row per
            ' store, item and sub-item and the table starts empty.
            Do While drItems.Read
                dr = dt.NewRow
                dr("LocationAutoID") = CType(drItems("StoreAutoID").ToString, String)
                dr("ItemMAutoID") = CType(drItems("ItemMAutoID").ToString, String)
                dr("SubItemID") = drItems("SubItemID")
                ' The new row's InwardQuantity is still DBNull, whose text is empty, so Val gives
                ' 0 and the stored value equals PurchaseQuantity.
                dr("InwardQuantity") = Val((dr("InwardQuantity").ToString)) + drItems("PurchaseQuantity")

                dt.Rows.Add(dr)
            Loop
            drItems.Close()

            '-- Transaction Quantity --
            '-- MyLocation --
            sMySql = "SELECT DestinationAutoID,ItemMAutoID,SubItemID,ISNULL(SUM(TransactionQuantity),0) AS TransactionQuantity " &
                     "FROM tblStockTransactionM INNER JOIN tblStockTransactionD " &
                     "ON tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 " &
                     "AND TransactionDateTime BETWEEN'" & Format(FromDate, "dd MMM yyyy") & "' AND '" & Format(ToDate, "dd MMM yyyy") & " 23:59' " &
                     "varLocationCondition varItemCondition " &
                     "AND tblStockTransactionM.StockTransactionMAutoID=tblStockTransactionD.StockTransactionMAutoID " &
                     "GROUP BY DestinationAutoID,ItemMAutoID,SubItemID"
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            If LocationAutoID = Nothing Then
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", "")
            Else
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", " AND DestinationAutoID='" & SqlText(LocationAutoID) & "'")
            End If
            ' Incoming transfers, grouped by DestinationAutoID, are merged into the purchase rows
            ' by location, item and sub-item.
            drItems = DB.LoadDataReader(sMySql)
            Dim foundRows() As DataRow
            Do While drItems.Read
                foundRows = dt.Select("LocationAutoID='" & drItems("DestinationAutoID").ToString &
                                          "' AND ItemMAutoID='" & drItems("ItemMAutoID").ToString &
                                          "' AND SubItemID=" & drItems("SubItemID") & "")
                ' A location that received transfers but had no purchases in the window gets a new
                ' row of its own.
                If foundRows.Length = 0 Then
                    dr = dt.NewRow
                    dr("LocationAutoID") = CType(drItems("DestinationAutoID").ToString, String)
                    dr("ItemMAutoID") = CType(drItems("ItemMAutoID").ToString, String)
                    dr("SubItemID") = drItems("SubItemID")
                    dr("InwardQuantity") = Val((dr("InwardQuantity").ToString)) + drItems("TransactionQuantity")
                    dt.Rows.Add(dr)
                Else
                    ' Example: a row holding a purchase total of 5 plus a transfer total of 3
                    ' becomes 8 in that same row, rather than a second row being added.
                    foundRows(0)("InwardQuantity") = foundRows(0)("InwardQuantity") + drItems("TransactionQuantity")
                End If
            Loop
            drItems.Close()

        Catch ex As Exception
            ' Errors are shown, and whatever rows were built before the failure are returned.
            ShowError(Err)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Counterpart of GetItemsInwardQuantity for stock leaving a location. Outgoing transfers
    ''' grouped by SourceAutoID are loaded first, then check-in quantities are merged into them. The
    ''' optional filters work as in the inward method.
    ''' </summary>
    Public Function GetItemsOutwardQuantity(ByVal FromDate As Date, ByVal ToDate As Date, Optional ByVal LocationAutoID As String = Nothing, Optional ByVal ItemMAutoID As String = Nothing, Optional ByVal SubItemID As Integer = -1) As DataTable
        Dim dt As New DataTable
        Try
            dt.Columns.Add("LocationAutoID")
            dt.Columns.Add("ItemMAutoID")
            ' Typed columns keep SubItemID as Int32 and OutwardQuantity as Double. The numeric
            ' SubItemID filter in dt.Select therefore compares numbers, and the merge adds numbers
            ' directly.
            dt.Columns.Add("SubItemID", Type.GetType("System.Int32"))
            dt.Columns.Add("OutwardQuantity", Type.GetType("System.Double"))
            Dim sItemCondition As String = Nothing
            If ItemMAutoID <> Nothing Then
                sItemCondition = " AND ItemMAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & ""
            End If

            '-- Transaction Quantity --
            '-- MySource --
            sMySql = "SELECT SourceAutoID,ItemMAutoID,SubItemID,ISNULL(SUM(TransactionQuantity),0) AS TransactionQuantity " &
                     "FROM tblStockTransactionM INNER JOIN tblStockTransactionD " &
                     "ON tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 AND TransactionDateTime BETWEEN '" & Format(FromDate, "dd MMM yyyy") & "' AND '" & Format(ToDate, "dd MMM yyyy") & " 23:59' " &
                     "varLocationCondition varItemCondition " &
                     "AND tblStockTransactionM.StockTransactionMAutoID=tblStockTransactionD.StockTransactionMAutoID " &
                     "GROUP BY SourceAutoID,ItemMAutoID,SubItemID"
            ' An unset sItemCondition is Nothing, and Replace with Nothing removes the placeholder
            ' entirely, so no item filter is applied.
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            If LocationAutoID = Nothing Then
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", "")
            Else
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", " AND SourceAutoID='" & SqlText(LocationAutoID) & "'")
            End If
            Dim drItems As SqlDataReader
            drItems = DB.LoadDataReader(sMySql)
            Dim dr As DataRow
            ' Each grouped transfer row starts a new result row, because the table is empty before
            ' this loop.
            Do While drItems.Read
                dr = dt.NewRow
                dr("LocationAutoID") = CType(drItems("SourceAutoID").ToString, String)
                dr("ItemMAutoID") = CType(drItems("ItemMAutoID").ToString, String)
                dr("SubItemID") = drItems("SubItemID")
                dr("OutwardQuantity") = drItems("TransactionQuantity")
                dt.Rows.Add(dr)
            Loop
            drItems.Close()


            '-- Check In Quantity
            sMySql = "SELECT LocationAutoID,ItemAutoID AS ItemMAutoID ,SubItemID,ISNULL(SUM(ItemQuantity),0) AS TransactionQuantity " &
                     "FROM tblInvoice30 INNER JOIN tblSection ON tblInvoice30.IsDeleted=0 AND tblSection.IsDeleted=0 " &
                     "AND CheckInDateTime BETWEEN '" & Format(FromDate, "dd MMM yyyy") & "' AND '" & Format(ToDate, "dd MMM yyyy") & " 23:59' varLocationCondition varItemCondition " &
                     "AND tblInvoice30.SectionAutoID=tblSection.SectionAutoID " &
                     "GROUP BY LocationAutoID,ItemAutoID,SubItemID"

            ' The check-in query keeps ItemAutoID in its WHERE and GROUP BY clauses because SQL
            ' cannot use a SELECT alias there. The alias ItemAutoID AS ItemMAutoID lets the merge
            ' read it under the same name as the transfer rows.
            If LocationAutoID = Nothing Then
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", "")
            Else
                '-- Adding Location Condition
                sMySql = sMySql.Replace("varLocationCondition", " AND LocationAutoID='" & SqlText(LocationAutoID) & "'")
            End If

            ' The check-in table names the item column ItemAutoID, so the item filter here uses
            ' that column and cannot reuse sItemCondition.
            If ItemMAutoID = Nothing Then
                sMySql = sMySql.Replace("varItemCondition", "")
            Else
                sMySql = sMySql.Replace("varItemCondition", " AND ItemAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & "")
            End If
            drItems = DB.LoadDataReader(sMySql)
            Dim foundRows() As DataRow
            Do While drItems.Read
                ' A check-in at a location with no outgoing transfers in the window adds a new
                ' row. Otherwise its quantity joins the transfer total; for example, transfers of
                ' 4 and a check-in of 1.5 give an OutwardQuantity of 5.5.
                foundRows = dt.Select("LocationAutoID='" & drItems("LocationAutoID").ToString & "' AND ItemMAutoID='" & drItems("ItemMAutoID") & "' AND SubItemID=" & drItems("SubItemID") & "")
                If foundRows.Length = 0 Then
                    dr = dt.NewRow
                    dr("LocationAutoID") = CType(drItems("LocationAutoID").ToString, String)
                    dr("ItemMAutoID") = CType(drItems("ItemMAutoID").ToString, String)
                    dr("SubItemID") = drItems("SubItemID")
                    dr("OutwardQuantity") = drItems("TransactionQuantity")
                    dt.Rows.Add(dr)
                Else
                    foundRows(0)("OutwardQuantity") = foundRows(0)("OutwardQuantity") + drItems("TransactionQuantity")
                End If
            Loop
            drItems.Close()

        Catch ex As Exception
            ' Errors are shown, and the rows merged so far are returned.
            ShowError(Err)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns the balance of one item and sub-item at one location, counting movements dated
    ''' before TillDate. It is the opening balance of the current-year stock row plus non-invoice
    ''' purchases and incoming transfers, minus outgoing transfers and check-ins. Each part is read
    ''' in its own Try block with an empty Catch, so a failing query leaves that part at 0 while the
    ''' other parts still count.
    ''' </summary>
    Public Function GetClosingBalance(ByVal ItemMAutoID As String, ByVal SubItemID As Integer, ByVal LocationAutoID As String, ByVal TillDate As Date) As Double
        Dim dClosingBalance As Double = 0
        Try
            ' The opening-balance row is chosen by the year of MyTodaysDate. The movement queries
            ' below have no lower date bound, so they cover every record up to TillDate.
            Dim sLocationCondition As String = " (DepartmentAutoID='" & SqlText(LocationAutoID) & "' AND ItemMAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & " AND YearID='" & LiveLine20Functions.GetYearID(MyTodaysDate, 4) & "' AND IsDeleted=0)"
            Dim dtBalance As Double = 0
            Try
                Dim dr As SqlDataReader = DB.LoadDataReader("SELECT OpeningBalance FROM tblStockLevel WHERE " & sLocationCondition)
                ' When there is no stock-level row, the opening balance stays 0. Reading the value
                ' as text through Val also turns a DBNull into 0.
                If dr.Read Then
                    dtBalance = Val(dr("OpeningBalance").ToString)
                End If
                dr.Close()
            Catch ex As Exception
            End Try
            Dim dtPurchaseQuantity As Double = 0
            Try
                ' The test PurchaseDate < TillDate compares against midnight at the start of
                ' TillDate, so movements on TillDate itself are excluded. UpdateClosingBalance
                ' passes the day after its audit date so that the audit day is included.
                sMySql = " SELECT ISNULL(SUM(ApplicableQuantity),0) AS PurchaseQuantity " &
                         "FROM tblPurchaseD INNER JOIN tblPurchaseM ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID " &
                         "AND tblPurchaseM.IsDeleted=0 AND tblPurchaseD.IsDeleted=0 AND StoreAutoID='" & SqlText(LocationAutoID) & "' AND ItemMAutoID='" & SqlText(ItemMAutoID) & "' " &
                         "AND SubItemID=" & SubItemID & " AND PurchaseDate<'" & Format(TillDate, "dd MMM yyyy") & "' AND ReferenceTypeID<>" & REFERENCE_TYPE.INVOICE & ""

                Dim dr As SqlDataReader = DB.LoadDataReader(sMySql)
                If dr.Read Then
                    ' ISNULL(SUM(...),0) without GROUP BY always returns exactly one row, so Read
                    ' succeeds and the value is a number even when no rows matched.
                    dtPurchaseQuantity = dr("PurchaseQuantity")
                End If
                dr.Close()
            Catch ex As Exception
            End Try
            Dim dTransactionQuantity As Double = 0
            Try

                ' Incoming transfers to the location raise the balance. They use the same
                ' before-TillDate cutoff as the purchases.
                Dim dr As SqlDataReader = DB.LoadDataReader("SELECT ISNULL(SUM(TransactionQuantity),0) AS TransactionQuantity " &
                                             "FROM tblStockTransactionD INNER JOIN tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 AND DestinationAutoID='" & SqlText(LocationAutoID) &
                                                        "' AND ItemMAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & " AND TransactionDateTime<'" & Format(TillDate, "dd MMM yyyy") & "'")
                If dr.Read Then
                    dTransactionQuantity = dr("TransactionQuantity")
                End If
                dr.Close()

            Catch ex As Exception
            End Try

            Dim dTransactionSource As Double = 0
            Try

                ' Outgoing transfers from the location lower the balance. The query is the same as
                ' the incoming one but filters on SourceAutoID.
                Dim dr As SqlDataReader = DB.LoadDataReader("SELECT ISNULL(SUM(TransactionQuantity),0) AS TransactionQuantity " &
                                             "FROM tblStockTransactionD INNER JOIN tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 AND SourceAutoID='" & SqlText(LocationAutoID) &
                                                        "' AND ItemMAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & " AND TransactionDateTime<'" & Format(TillDate, "dd MMM yyyy") & "'")
                If dr.Read Then
                    dTransactionSource = dr("TransactionQuantity")
                End If
                dr.Close()

            Catch ex As Exception
            End Try
            '-- Accounting for Inward
            Dim dCheckInQuantity As Double = 0
            Try
                ' Check-ins are tied to the location through the LocationAutoID of their section
                ' and lower the balance.
                Dim dr As SqlDataReader = DB.LoadDataReader("SELECT ISNULL(SUM(ItemQuantity),0) AS TransactionQuantity " &
                                             "FROM tblInvoice30 INNER JOIN tblSection ON tblInvoice30.SectionAutoID=tblSection.SectionAutoID AND tblInvoice30.IsDeleted=0 AND tblSection.IsDeleted=0" &
                                             " AND LocationAutoID='" & SqlText(LocationAutoID) &
                                                        "' AND ItemAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & " AND CheckInDateTime<'" & Format(TillDate, "dd MMM yyyy") & "'")
                If dr.Read Then
                    dCheckInQuantity = dr("TransactionQuantity")
                End If
                dr.Close()

            Catch ex As Exception
            End Try
            ' Example: opening 20, purchases 6, incoming 4, outgoing 5 and check-ins 3 give 20 + 6
            ' + 4 - 5 - 3 = 22.
            dClosingBalance = dtBalance + dtPurchaseQuantity + dTransactionQuantity - dTransactionSource - dCheckInQuantity
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return dClosingBalance
    End Function

    ''' <summary>
    ''' Recomputes one item's balance at the given LocationR's location through the end of the audit
    ''' day and stores it. A new tblStockLevel row is inserted when no live, available current-year
    ''' row exists; otherwise ClosingBalance is updated on the matching current-year rows.
    ''' </summary>
    Public Sub UpdateClosingBalance(ByVal MyLocation As LocationR, ByVal ItemMAutoID As String, ByVal SubItemID As Integer, Optional ByVal AuditDate As Date = Nothing)
        Try
            Dim dClosingBalance As Double = 0
            Dim iNumberOfRows As Integer
            Dim tillDate As Date = MyFirstDate
            ' For a Date, = Nothing is true when the value is the default Date. An omitted
            ' AuditDate therefore falls back to _MyDate, and the MyFirstDate starting value is
            ' always replaced by one branch or the other.
            If AuditDate = Nothing Then
                tillDate = _MyDate
            Else
                tillDate = AuditDate
            End If
            Dim sMySql As String = Nothing
            ' The existence check requires IsAvailable=1 and the current year. A live row that is
            ' unavailable, or that belongs to another year, is not counted, so an insert follows.
            iNumberOfRows = DB.GetRowCount("tblStockLevel", "DepartmentAutoID='" & SqlText(MyLocation.LocationAutoID) & "' AND ItemMAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & " AND IsDeleted=0 AND IsAvailable=1 AND YearID='" & LiveLine20Functions.GetYearID(MyTodaysDate, 4) & "'")
            dClosingBalance = 0
            ' GetClosingBalance counts only movements strictly before its date. Adding one day
            ' therefore includes every movement on tillDate.
            dClosingBalance = GetClosingBalance(ItemMAutoID, SubItemID, MyLocation.LocationAutoID, tillDate.AddDays(1))
            Dim drDetail As DataRow()
            ' Item details for a new row come from the first match in dtItems. The insert reads
            ' drDetail(0), so it needs that match to exist.
            drDetail = dtItems.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID & "")
            If iNumberOfRows = 0 Then
                ' A new row gets a fresh GUID key, zero opening and level values, and the computed
                ' balance. The balance is written with invariant culture, so the decimal separator
                ' is a point. It also gets tillDate as its last update, a fixed early last-audit
                ' date, and a YearID from GetYearID(tillDate), whereas the check above uses the
                ' year of MyTodaysDate.
                sMySql = "INSERT INTO [tblStockLevel](StockLevelAutoID,ItemDAutoID,ItemMAutoID,ItemName,ItemCategoryID,ItemGroupID,ItemSubGroupID,SubItemID,DepartmentAutoID,OpeningBalance,ReorderLevel,BufferLevel,MaximumLevel,MinimumLevel,ClosingBalance,IsAvailable,LastUpdatedDate,RackReference,LastAuditDate,YearID,UserAutoID,IsDeleted) VALUES('" & Guid.NewGuid.ToString & "','','" & SqlText(ItemMAutoID) & "','" & SqlText(drDetail(0)("FullItemName")) & "'," & drDetail(0)("ItemCategoryID") & "," & drDetail(0)("ItemGroupID") & "," & drDetail(0)("ItemSubGroupID") & "," & drDetail(0)("SubItemID") & ",'" & SqlText(MyLocation.LocationAutoID) & "',0,0,0,0,0," & dClosingBalance.ToString(Globalization.CultureInfo.InvariantCulture) & ",'TRUE','" & tillDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','','01 Jan 1800','" & GetYearID(tillDate) & "','" & SqlText(CurrentUser.UserInfoAutoID) & "','FALSE')"
            Else
                ' The update has no IsAvailable test, so it sets the balance on every live
                ' current-year row for this location, item and sub-item, whether available or not.
                sMySql = "UPDATE [tblStockLevel] SET ClosingBalance=" & dClosingBalance.ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE ItemMAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & " AND DepartmentAutoID='" & SqlText(MyLocation.LocationAutoID) & "' AND YearID='" & LiveLine20Functions.GetYearID(MyTodaysDate, 4) & "' AND IsDeleted=0"
            End If
            DB.ExecuteQuery(sMySql, True)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the LocationR overload, except that it takes the location ID directly and never
    ''' filters by YearID, so both the existence check and the update cover rows of every year.
    ''' </summary>
    Public Sub UpdateClosingBalance(ByVal LocationAutoID As String, ByVal ItemMAutoID As String, ByVal SubItemID As Integer, Optional AuditDate As Date = Nothing)
        Try
            Dim dClosingBalance As Double = 0
            Dim iNumberOfRows As Integer
            Dim tillDate As Date = MyFirstDate
            If AuditDate = Nothing Then
                tillDate = _MyDate
            Else
                tillDate = AuditDate
            End If

            Dim sMySql As String = Nothing
            ' Without a YearID filter, a live, available row from any year counts as existing. No
            ' current-year row is inserted while such an older row remains.
            iNumberOfRows = DB.GetRowCount("tblStockLevel", "DepartmentAutoID='" & SqlText(LocationAutoID) & "' AND ItemMAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & " AND IsDeleted=0 AND IsAvailable=1")
            dClosingBalance = 0
            dClosingBalance = GetClosingBalance(ItemMAutoID, SubItemID, LocationAutoID, tillDate.AddDays(1))
            Dim drDetail As DataRow()
            drDetail = dtItems.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID & "")
            If iNumberOfRows = 0 Then
                sMySql = "INSERT INTO [tblStockLevel](StockLevelAutoID,ItemDAutoID,ItemMAutoID,ItemName,ItemCategoryID,ItemGroupID,ItemSubGroupID,SubItemID,DepartmentAutoID,OpeningBalance,ReorderLevel,BufferLevel,MaximumLevel,MinimumLevel,ClosingBalance,IsAvailable,LastUpdatedDate,RackReference,LastAuditDate,YearID,UserAutoID,IsDeleted) VALUES('" & Guid.NewGuid.ToString & "','','" & SqlText(ItemMAutoID) & "','" & SqlText(drDetail(0)("FullItemName")) & "'," & drDetail(0)("ItemCategoryID") & "," & drDetail(0)("ItemGroupID") & "," & drDetail(0)("ItemSubGroupID") & "," & drDetail(0)("SubItemID") & ",'" & SqlText(LocationAutoID) & "',0,0,0,0,0," & dClosingBalance.ToString(Globalization.CultureInfo.InvariantCulture) & ",'TRUE','" & tillDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','','01 Jan 1800','" & GetYearID(tillDate) & "','" & SqlText(CurrentUser.UserInfoAutoID) & "','FALSE')"
            Else
                ' The same balance is written to all live rows for the location, item and
                ' sub-item, across every year and whether available or not.
                sMySql = "UPDATE [tblStockLevel] SET ClosingBalance=" & dClosingBalance.ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE ItemMAutoID='" & SqlText(ItemMAutoID) & "' AND SubItemID=" & SubItemID & " AND DepartmentAutoID='" & SqlText(LocationAutoID) & "' AND IsDeleted=0"
            End If
            DB.ExecuteQuery(sMySql, True)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub


    ''' <summary>
    ''' Recomputes ClosingBalance for every live tblStockLevel row at one location from totals over
    ''' all time, with no date limit and no year filter, and writes the results as a single batch of
    ''' UPDATE statements.
    ''' </summary>
    Public Sub UpdateClosingBalance(ByVal LocationAutoID As String)
        Try
            Dim sMySql As String = Nothing
            Dim dClosingBalance As Double = 0
            Dim sbItemID As New StringBuilder
            Dim sbSubItemID As New StringBuilder
            Dim sItemID As String = Nothing
            Dim sSubItemID As String = Nothing
            sMySql = "SELECT ItemMAutoID,SubItemID,StockLevelAutoID,OpeningBalance FROM tblStockLevel " &
                     "WHERE IsDeleted=0 AND DepartmentAutoID='" & SqlText(LocationAutoID) & "'"
            Dim dtStockLevel As DataTable = DB.ExecuteQuery(sMySql, True)
            ' With no stock-level rows there is nothing to update, so the method returns before
            ' running any movement query.
            If dtStockLevel.Rows.Count = 0 Then
                Exit Sub
            End If
            ' Builds two comma-led lists. For example, item A with sub-item 1 and item B with
            ' sub-item 2 give ,'A','B' and ,1,2, and the leading comma is removed next.
            For Each drStockLevel As DataRow In dtStockLevel.Rows
                sbItemID.Append(",'" & SqlText(drStockLevel("ItemMAutoID")) & "'")
                sbSubItemID.Append("," & drStockLevel("SubItemID"))
            Next
            sItemID = sbItemID.ToString
            sSubItemID = sbSubItemID.ToString

            ' The item list and the sub-item list are independent. The queries can therefore
            ' return pairs, such as A with sub-item 2, that have no stock-level row; the per-row
            ' lookups below match exact pairs, so such totals are ignored.
            If sItemID <> Nothing Then
                sItemID = sItemID.Remove(0, 1)
                sSubItemID = sSubItemID.Remove(0, 1)
            Else
                sItemID = "''"
                sSubItemID = ""
            End If

            '-- Purchase Quantity --
            sMySql = " SELECT ISNULL(SUM(ApplicableQuantity),0) AS PurchaseQuantity,ItemMAutoID,SubItemID " &
                     "FROM tblPurchaseD INNER JOIN tblPurchaseM ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID " &
                     "AND tblPurchaseM.IsDeleted=0 AND tblPurchaseD.IsDeleted=0 AND StoreAutoID='" & SqlText(LocationAutoID) & "' " &
                     "AND ItemMAutoID IN(" & sItemID & ") AND SubItemID IN(" & sSubItemID & ") AND ReferenceTypeID<>" & REFERENCE_TYPE.INVOICE & " " &
                     "GROUP BY ItemMAutoID,SubItemID"
            ' Non-invoice purchases into the location, summed per item and sub-item.
            Dim dtPurchaseQuantity As DataTable = DB.ExecuteQuery(sMySql, True)

            '-- Destination Transactions --
            sMySql = "SELECT ISNULL(SUM(TransactionQuantity),0) AS TransactionQuantity,ItemMAutoID,SubItemID " &
                     "FROM tblStockTransactionD INNER JOIN tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID " &
                     "AND tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 AND DestinationAutoID='" & SqlText(LocationAutoID) & "' AND ItemMAutoID IN(" & sItemID & ") " &
                     "AND SubItemID IN(" & sSubItemID & ") GROUP BY ItemMAutoID,SubItemID"
            Dim dtDestinationTransaction As DataTable = DB.ExecuteQuery(sMySql, True)

            '-- Source Transactions --
            sMySql = "SELECT ISNULL(SUM(TransactionQuantity),0) AS TransactionQuantity,ItemMAutoID,SubItemID " &
                     "FROM tblStockTransactionD INNER JOIN tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID " &
                     "AND tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 AND SourceAutoID='" & SqlText(LocationAutoID) & "' AND ItemMAutoID IN(" & sItemID & ") " &
                     "AND SubItemID IN(" & sSubItemID & ") GROUP BY ItemMAutoID,SubItemID"
            Dim dtSourceTransaction As DataTable = DB.ExecuteQuery(sMySql, True)

            '-- Check-In For Inward --
            sMySql = "SELECT ISNULL(SUM(ItemQuantity),0) AS TransactionQuantity,ItemAutoID,SubItemID " &
                     "FROM tblInvoice30 INNER JOIN tblSection ON tblInvoice30.SectionAutoID=tblSection.SectionAutoID AND tblInvoice30.IsDeleted=0 AND tblSection.IsDeleted=0 AND LocationAutoID='" & SqlText(LocationAutoID) & "' " &
                     "AND ItemAutoID IN(" & sItemID & ") AND SubItemID IN(" & sSubItemID & ") GROUP BY ItemAutoID,SubItemID"
            ' The check-in totals keep the column name ItemAutoID, so the lookup below filters
            ' that table on ItemAutoID rather than ItemMAutoID.
            Dim dtCheckInQty As DataTable = DB.ExecuteQuery(sMySql, True)

            ' The item-ID builder is reused to collect the UPDATE statements now that the IN lists
            ' are built.
            sbItemID = New StringBuilder
            Dim dBalance As Double = 0
            For Each drStockLevel As DataRow In dtStockLevel.Rows
                ' The opening balance is read as text through Val, so a DBNull opening balance
                ' counts as 0.
                dBalance = Val(drStockLevel("OpeningBalance").ToString)
                ' DataTable.Compute returns DBNull when no row matches the filter. Its text is
                ' empty and Val turns it into 0, so a missing movement adds nothing.
                dBalance = dBalance + Val(dtPurchaseQuantity.Compute("SUM(PurchaseQuantity)", "ItemMAutoID='" & drStockLevel("ItemMAutoID") & "' AND SubItemID=" & drStockLevel("SubItemID") & "").ToString)
                dBalance = dBalance + Val(dtDestinationTransaction.Compute("SUM(TransactionQuantity)", "ItemMAutoID='" & drStockLevel("ItemMAutoID") & "' AND SubItemID=" & drStockLevel("SubItemID") & "").ToString)
                dBalance = dBalance - Val(dtSourceTransaction.Compute("SUM(TransactionQuantity)", "ItemMAutoID='" & drStockLevel("ItemMAutoID") & "' AND SubItemID=" & drStockLevel("SubItemID") & "").ToString)
                ' Example: opening 8, purchases 10, incoming 2, outgoing 3 and check-ins 4 give 8
                ' + 10 + 2 - 3 - 4 = 13.
                dBalance = dBalance - Val(dtCheckInQty.Compute("SUM(TransactionQuantity)", "ItemAutoID='" & drStockLevel("ItemMAutoID") & "' AND SubItemID=" & drStockLevel("SubItemID") & "").ToString)
                ' Each statement starts with a semicolon and targets exactly one row by its
                ' StockLevelAutoID key. The first semicolon of the batch is removed before
                ' execution.
                sMySql = ";UPDATE tblStockLevel SET ClosingBalance=" & dBalance & " WHERE StockLevelAutoID='" & SqlText(drStockLevel("StockLevelAutoID")) & "'"
                sbItemID.Append(sMySql)
            Next

            sMySql = Nothing
            sMySql = sbItemID.ToString
            If sMySql <> Nothing Then
                sMySql = sMySql.Remove(0, 1)
                ' All the updates are sent together in one call instead of one round trip per row.
                DB.Execute(sMySql, True)
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Totals what reached one item at one location between FromDate and ToDate, including ToDate
    ''' up to 23:59: non-invoice purchases plus incoming transfers. Each query has its own empty
    ''' Catch, so if one fails its part is left out and the other part still counts.
    ''' </summary>
    Public Function GetInwardQuantity(ByVal FromDate As Date, ByVal ToDate As Date, ByVal LocationAutoID As String, ByVal ItemMAutoID As String, ByVal SubItemID As Integer) As Double
        Dim dInwardQty As Double = 0
        Try
            Try
                sMySql = "SELECT ISNULL(SUM(ApplicableQuantity),0) AS PurchaseQuantity " &
                         "FROM tblPurchaseD INNER JOIN tblPurchaseM ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID " &
                         "WHERE tblPurchaseM.IsDeleted=0 AND tblPurchaseD.IsDeleted=0 AND StoreAutoID='" & SqlText(LocationAutoID) & "' AND ItemMAutoID='" & SqlText(ItemMAutoID) &
                         "' AND SubItemID=" & SubItemID & " AND PurchaseDate BETWEEN '" & Format(FromDate, "dd MMM yyyy") & "' AND '" & Format(ToDate, "dd MMM yyyy") &
                         " 23:59' AND ReferenceTypeID<>" & REFERENCE_TYPE.INVOICE & ""

                Dim drItems As SqlDataReader = DB.LoadDataReader(sMySql)
                If drItems.Read Then
                    ' The one-row aggregate result is assigned to dInwardQty, which is still 0 at
                    ' this point, so the purchase total becomes the starting value.
                    dInwardQty = drItems("PurchaseQuantity")
                End If
                drItems.Close()

            Catch ex As Exception
            End Try

            Try
                Dim drItems As SqlDataReader = DB.LoadDataReader("SELECT ISNULL(SUM(TransactionQuantity),0) AS TransactionQuantity " &
                                             "FROM tblStockTransactionD INNER JOIN tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID " &
                                             "WHERE tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 " &
                                             "AND DestinationAutoID='" & SqlText(LocationAutoID) & "' AND ItemMAutoID='" & SqlText(ItemMAutoID) &
                                             "' AND SubItemID=" & SubItemID & " AND TransactionDateTime BETWEEN'" & Format(FromDate, "dd MMM yyyy") & "' AND '" & Format(ToDate, "dd MMM yyyy") & " 23:59'")
                If drItems.Read Then
                    ' Example: purchases of 7 and incoming transfers of 2 give an inward quantity
                    ' of 9.
                    dInwardQty = dInwardQty + drItems("TransactionQuantity")
                End If
                drItems.Close()
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ShowError(Err)
        End Try
        Return dInwardQty
    End Function

    ''' <summary>
    ''' Totals what left one item at one location in the same window: outgoing transfers plus
    ''' check-ins at the location's sections. Both queries share one Try, so if the transfer query
    ''' fails the check-in query never runs and the result stays 0.
    ''' </summary>
    Public Function GetOutwardQuantity(ByVal FromDate As Date, ByVal ToDate As Date, ByVal LocationAutoID As String, ByVal ItemMAutoID As String, ByVal SubItemID As Integer) As Double
        Dim dOutwardQty As Double = 0
        Try
            Try

                Dim drItems As SqlDataReader = DB.LoadDataReader("SELECT ISNULL(SUM(TransactionQuantity),0) AS TransactionQuantity " &
                                             "FROM tblStockTransactionD INNER JOIN tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID " &
                                             "WHERE tblStockTransactionM.IsDeleted=0 AND tblStockTransactionD.IsDeleted=0 " &
                                             "AND SourceAutoID='" & SqlText(LocationAutoID) & "' AND ItemMAutoID='" & SqlText(ItemMAutoID) &
                                             "' AND SubItemID=" & SubItemID & " AND TransactionDateTime BETWEEN '" & Format(FromDate, "dd MMM yyyy") & "' AND '" & Format(ToDate, "dd MMM yyyy") & " 23:59'")
                If drItems.Read Then
                    dOutwardQty = drItems("TransactionQuantity")
                End If
                drItems.Close()
                ' The closed reader variable is reused for the check-in query, whose total is
                ' added to the transfer total.
                drItems = DB.LoadDataReader("SELECT ISNULL(SUM(ItemQuantity),0) AS TransactionQuantity " &
                                             "FROM tblInvoice30 INNER JOIN tblSection ON tblInvoice30.SectionAutoID=tblSection.SectionAutoID " &
                                             "WHERE tblInvoice30.IsDeleted=0 AND tblSection.IsDeleted=0 " &
                                             "AND LocationAutoID='" & SqlText(LocationAutoID) & "' AND ItemAutoID='" & SqlText(ItemMAutoID) &
                                             "' AND SubItemID=" & SubItemID & " AND CheckInDateTime BETWEEN '" & Format(FromDate, "dd MMM yyyy") & "' AND '" & Format(ToDate, "dd MMM yyyy") & " 23:59'")
                If drItems.Read Then
                    dOutwardQty = dOutwardQty + drItems("TransactionQuantity")
                End If
                drItems.Close()

            Catch ex As Exception
            End Try

        Catch ex As Exception
            ShowError(Err)
        End Try
        Return dOutwardQty
    End Function

    ''' <summary>
    ''' Sets the shared LastAuditDate and LastTransactionDate values from the latest stored audit,
    ''' transfer and purchase dates, using MyFirstDate when a table has no date.
    ''' </summary>
    Public Sub LoadLastTransactionDates()
        Try
            sMySql = "SELECT MAX(LastAuditDate) AS LastDate FROM tblStockLevel"
            Dim drMax As SqlDataReader = DB.LoadDataReader(sMySql)
            ' MAX without GROUP BY always yields one row, so Read succeeds; an empty table shows
            ' up as a DBNull, which triggers the MyFirstDate fallback.
            If drMax.Read Then
                If Not IsDBNull(drMax("LastDate")) Then
                    LastAuditDate = drMax("LastDate")
                Else
                    LastAuditDate = MyFirstDate
                End If
            End If
            drMax.Close()

            sMySql = "SELECT MAX(TransactionDateTime) AS LastDate FROM tblStockTransactionM"
            drMax = DB.LoadDataReader(sMySql)
            If drMax.Read Then
                If Not IsDBNull(drMax("LastDate")) Then
                    LastTransactionDate = drMax("LastDate")
                Else
                    LastTransactionDate = MyFirstDate
                End If
            End If
            drMax.Close()

            sMySql = "SELECT MAX(PurchaseDate) AS PurchaseDate FROM tblPurchaseM"
            drMax = DB.LoadDataReader(sMySql)
            If drMax.Read Then
                If Not IsDBNull(drMax("PurchaseDate")) Then
                    ' Only the date parts are compared. A purchase on the same day as the last
                    ' transfer leaves LastTransactionDate unchanged, while a purchase on a later
                    ' day replaces it, including its time.
                    If LastTransactionDate.Date < Convert.ToDateTime(drMax("PurchaseDate")).Date Then
                        LastTransactionDate = drMax("PurchaseDate")
                    End If
                End If
            End If
            drMax.Close()

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes and stores ClosingBalance for current-year tblStockLevel rows, optionally
    ''' narrowed to one location and one item with its sub-item. It uses stored query templates
    ''' whose result rows carry MyItemID, MyLocation and MyQuantity columns. The updates are sent in
    ''' batches of numberOfRecords statements.
    ''' </summary>
    Public Sub UpdateStock20(ByVal LocationAutoID As String, ByVal ItemAutoID As String, ByVal SubItemID As Integer)
        Dim iCountBatchRun As Integer = 0
        ' The batch size: once this many UPDATE statements have been collected, they are executed
        ' together.
        Dim numberOfRecords As Integer = 100
        Try
            Dim sLocationCondition As String = Nothing
            Dim sSourceCondition As String = Nothing
            Dim sDestinationCondition As String = Nothing
            Dim sCheckInCondition As String = Nothing
            Dim sItemCondition As String = Nothing
            Dim sCheckInItemCondition As String = Nothing
            Dim sPurchaseLocationCondition As String = Nothing

            ' The year ID is computed once. It is used both to select the stock-level rows and to
            ' limit the UPDATE statements, so both work on the same year.
            Dim sYearID As String = LiveLine20Functions.GetYearID(DB.GetDateTime(0), 4)
            ' Here too, comparing with Nothing treats an empty string as no filter. The condition
            ' strings then stay Nothing, and the matching placeholders are removed.
            If LocationAutoID <> Nothing Then
                sLocationCondition = " AND LocationAutoID='" & SqlText(LocationAutoID) & "'"
                sSourceCondition = " AND SourceAutoID='" & SqlText(LocationAutoID) & "'"
                sDestinationCondition = " AND DestinationAutoID='" & SqlText(LocationAutoID) & "'"
                sCheckInCondition = " AND DepartmentAutoID='" & SqlText(LocationAutoID) & "'"
                sPurchaseLocationCondition = " AND StoreAutoID='" & SqlText(LocationAutoID) & "'"
            End If
            If ItemAutoID <> Nothing Then
                ' Items are matched on the text ItemMAutoID>>SubItemID, the same key the movement
                ' queries expose as MyItemID. For example, item A7 with sub-item 2 becomes
                ' 'A7>>2'.
                sItemCondition = " AND ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID)='" & SqlText(ItemAutoID) & ">>" & SubItemID.ToString & "'"
                sCheckInItemCondition = " AND ItemAutoID+'>>'+CONVERT(VARCHAR,SubItemID)='" & SqlText(ItemAutoID) & ">>" & SubItemID.ToString & "'"
            End If

            Dim dInwardQty As Double = 0
            Dim dOutwardQty As Double = 0
            Dim dStockAdjustment As Double = 0
            Dim dCheckInQty As Double = 0
            Dim dCheckOutQty As Double = 0
            Dim sMySql As String
            '-- Closing Balance --
            sMySql = LoadQuery.GetQuery(170)
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            ' The stored stock-level query receives the location as a DepartmentAutoID filter,
            ' which is the column that stock-level rows use for the location.
            sMySql = sMySql.Replace("varDepartmentCondition", sCheckInCondition)
            sMySql = sMySql.Replace("varYearID", sYearID)
            ' These rows drive the loop: only they receive an UPDATE statement.
            Dim dtStockLevel As DataTable = DB.ExecuteQuery(sMySql, True)

            '-- Purchase Quantity --
            sMySql = LoadQuery.GetQuery(169)
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            sMySql = sMySql.Replace("varLocationCondition", sPurchaseLocationCondition)
            Dim dtPurchaseQ As DataTable = DB.LoadDataTable(sMySql)

            '-- Destination Quantity --
            sMySql = LoadQuery.GetQuery(171)
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            sMySql = sMySql.Replace("varLocationCondition", sDestinationCondition)
            ' The same stored transfer query serves both directions. varSourceColumn sets which
            ' column is grouped and reported as MyLocation; here it is the receiving side.
            sMySql = sMySql.Replace("varSourceColumn", "DestinationAutoID")
            Dim dtDestinationQ As DataTable = DB.LoadDataTable(sMySql)

            '-- Source Quantity --
            sMySql = LoadQuery.GetQuery(171)
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            sMySql = sMySql.Replace("varLocationCondition", sSourceCondition)
            ' The same query again, this time with the sending side reported as MyLocation.
            sMySql = sMySql.Replace("varSourceColumn", "SourceAutoID")
            Dim dtSourceQ As DataTable = DB.LoadDataTable(sMySql)

            '-- Check In Quantity --
            sMySql = LoadQuery.GetQuery(172)
            sMySql = sMySql.Replace("varItemCondition", sItemCondition)
            If LocationAutoID = Nothing Then
                sMySql = sMySql.Replace("varLocationCondition", "")
            Else
                ' Check-ins are filtered by location through tblItemM.LocationAutoID, and their
                ' item filter is sItemCondition rather than sCheckInItemCondition.
                sMySql = sMySql.Replace("varLocationCondition", " AND tblItemM.LocationAutoID='" & SqlText(LocationAutoID) & "'")
            End If
            Dim dtCheckOutQ As DataTable = DB.LoadDataTable(sMySql)

            Dim sMyItemID As String = Nothing
            Dim sLocationFound As String = Nothing
            Dim sMySearchString As String = Nothing
            Dim sFinalSQL As String = Nothing
            Dim sbFinalSQL As New StringBuilder
            Dim NewClosingBalance As Double
            ' Each stock-level row is matched to the movement tables by its MyItemID and by a
            ' MyLocation equal to its DepartmentAutoID. Only the first match in each table counts.
            For Each drStockLevel As DataRow In dtStockLevel.Rows
                dInwardQty = 0
                dOutwardQty = 0
                dStockAdjustment = 0
                dCheckInQty = 0
                dCheckOutQty = 0
                sMyItemID = drStockLevel("ItemMAutoID").ToString & ">>" & drStockLevel("SubItemID").ToString
                sLocationFound = " AND MyLocation='" & drStockLevel("DepartmentAutoID").ToString & "'"
                sMySearchString = "MyItemID='" & sMyItemID & "'" & sLocationFound

                ' The opening balance seeds the inward total, and purchases and incoming transfers
                ' are added on top of it.
                dInwardQty = CType(drStockLevel("OpeningBalance"), Double)
                Dim drFound() As DataRow = dtPurchaseQ.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dInwardQty = dInwardQty + Val(drFound(0)("MyQuantity").ToString)
                End If
                drFound = dtDestinationQ.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dInwardQty = dInwardQty + Val(drFound(0)("MyQuantity").ToString)
                End If
                drFound = dtSourceQ.Select(sMySearchString)
                If drFound.Length > 0 Then
                    ' Outgoing and check-in quantities are stored as negative values, so the
                    ' closing balance below is a plain sum of all the parts.
                    dOutwardQty = dOutwardQty - Val(drFound(0)("MyQuantity").ToString)
                End If
                drFound = dtCheckOutQ.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dCheckOutQty = dCheckOutQty - Val(drFound(0)("MyQuantity").ToString)
                End If
                ' Example: opening 12, purchases 5, incoming 3, outgoing 4 and check-ins 1 give 12
                ' + 5 + 3 - 4 - 1 = 15.
                NewClosingBalance = dInwardQty + dOutwardQty + dStockAdjustment + dCheckInQty + dCheckOutQty
                drStockLevel("ClosingBalance") = NewClosingBalance
                ' The UPDATE repeats the filters that select the row: current year, live,
                ' available, the item>>sub-item text and the department.
                sFinalSQL = ";UPDATE tblStockLevel SET ClosingBalance=" & NewClosingBalance & " WHERE tblStockLevel.IsDeleted =0  AND IsAvailable=1 AND  YearID='" & sYearID & "' AND ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID)='" & SqlText(sMyItemID) & "' AND DepartmentAutoID='" & SqlText(drStockLevel("DepartmentAutoID")) & "' AND IsAvailable=1"
                sbFinalSQL.Append(sFinalSQL)
                iCountBatchRun = iCountBatchRun + 1
                ' Each time the count reaches numberOfRecords (100), the batch is executed and a
                ' new builder is started, which keeps each command to a bounded size.
                If iCountBatchRun = numberOfRecords Then
                    DB.Execute(sbFinalSQL.ToString, True)
                    sbFinalSQL = New StringBuilder
                    iCountBatchRun = 0
                End If
            Next
            sFinalSQL = sbFinalSQL.ToString

            ' Runs the statements left over when the row count is not a multiple of 100. For
            ' example, 250 rows give two full batches and then 50 statements here.
            If sFinalSQL <> Nothing Then
                DB.Execute(sFinalSQL, True)
            End If

        Catch ex As Exception
            ' Batches already executed stay applied when a later step fails. The wait indicator is
            ' turned off before the error is shown.
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the stored ClosingBalance of one item at one location from the current year's
    ''' available row, returning 0 when no row exists. If an exception is caught, the function ends
    ''' without reaching Return, so Visual Basic returns the default Double of 0 in that case too.
    ''' </summary>
    Public Function GetClosingBalance20(ByVal LocationAutoID As String, ByVal ItemAutoID As String, ByVal SubItemID As Integer) As Double
        Try
            Dim sSqlSelect As String = Nothing
            Dim drItems As SqlDataReader
            Dim dOpeningBalance As Double = 0
            sSqlSelect = "SELECT ClosingBalance FROM tblStockLevel WHERE IsDeleted=0 AND DepartmentAutoID='" & SqlText(LocationAutoID) & "' AND ItemMAutoID='" & SqlText(ItemAutoID) & "' " &
                        "AND SubItemID=" & SubItemID & " AND YearID='" & LiveLine20Functions.GetYearID(DB.GetDateTime(0), 4) & "' AND IsAvailable=1"
            drItems = DB.LoadDataReader(sSqlSelect)
            If drItems.Read Then
                dOpeningBalance = Val(drItems("ClosingBalance").ToString)
            End If
            drItems.Close()
            Return dOpeningBalance
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Function

    ''' <summary>
    ''' Returns all current-year, available, live stock-level rows for one location exactly as
    ''' stored, without recomputing any balance.
    ''' </summary>
    Public Function GetClosingBalance20(ByVal LocationAutoID As String) As DataTable
        Dim dt As New DataTable
        Try
            Dim sMySql As String
            sMySql = "SELECT * FROM tblStockLevel WHERE IsDeleted=0 AND DepartmentAutoID='" & SqlText(LocationAutoID) & "' AND YearID='" & LiveLine20Functions.GetYearID(DB.GetDateTime(0), 4) & "' AND IsAvailable=1"
            dt = DB.LoadDataTable(sMySql)
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns the stored current-year, available rows for one item and sub-item across all
    ''' locations.
    ''' </summary>
    Public Function GetClosingBalance20(ByVal ItemAutoID As String, ByVal SubItemID As Integer) As DataTable
        Dim dt As New DataTable
        Try
            Dim sMySql As String
            sMySql = "SELECT * FROM tblStockLevel WHERE IsDeleted=0 AND ItemMAutoID='" & SqlText(ItemAutoID) & "' AND SubItemID=" & SubItemID & " AND YearID='" & LiveLine20Functions.GetYearID(DB.GetDateTime(0), 4) & "' AND IsAvailable=1"
            dt = DB.LoadDataTable(sMySql)
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Recomputes, in memory only, the balance of one item and sub-item at each location as of
    ''' TillDate. It starts from the stock-level rows last updated on or before TillDate and adds
    ''' every movement up to that moment.
    ''' </summary>
    Public Function GetClosingBalance20(ByVal ItemAutoID As String, ByVal SubItemID As Integer, ByVal TillDate As Date) As DataTable
        Dim dt As New DataTable
        Try
            Dim sMySql As String
            ' TillDate is inserted in its default text form, and every movement query below also
            ' uses <= TillDate, so the same cutoff applies to the rows and their movements.
            sMySql = "SELECT * FROM dbo.tblStockLevel WHERE IsDeleted=0 AND ItemMAutoID='" & SqlText(ItemAutoID) & "' AND SubItemID=" & SubItemID & " AND LastUpdatedDate< ='" & TillDate & "' AND YearID='" & LiveLine20Functions.GetYearID(DB.GetDateTime(0), 4) & "' AND IsAvailable=1"
            dt = DB.LoadDataTable(sMySql)

            Dim dtPurchaseQ As DataTable
            Dim dtDestinationQ As DataTable
            Dim dtSourceQ As DataTable
            Dim dtCheckInQty As DataTable
            ' Purchases here include every reference type. They are grouped per item key and store
            ' into MyQuantity, MyItemID and MyLocation for the lookup below.
            sMySql = "SELECT SUM(ApplicableQuantity) AS MyQuantity, ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID,StoreAutoID	AS MyLocation FROM	dbo.tblPurchaseD INNER JOIN dbo.tblPurchaseM ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID AND tblPurchaseM.IsDeleted=0 WHERE tblPurchaseD.IsDeleted=0 AND ItemMAutoID='" & SqlText(ItemAutoID) & "' AND SubItemID=" & SubItemID & " AND PurchaseDate<='" & TillDate & "' GROUP BY ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID),StoreAutoID"
            dtPurchaseQ = DB.LoadDataTable(sMySql)

            '-- Destination Quantity --
            sMySql = "SELECT SUM(TransactionQuantity) AS MyQuantity,ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID,varSourceColumn	AS MyLocation FROM dbo.tblStockTransactionD INNER JOIN dbo.tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionM.IsDeleted=0 WHERE	tblStockTransactionD.IsDeleted=0 AND ItemMAutoID='" & SqlText(ItemAutoID) & "' AND SubItemID=" & SubItemID & " AND TransactionDateTime<='" & TillDate & "' GROUP BY ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID),varSourceColumn"
            ' The transfer query text is shared by both directions. varSourceColumn picks the
            ' receiving column here and the sending column in the next query.
            sMySql = sMySql.Replace("varSourceColumn", "DestinationAutoID")
            dtDestinationQ = DB.LoadDataTable(sMySql)

            '-- Source Quantity --
            sMySql = "SELECT SUM(TransactionQuantity) AS MyQuantity,ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID,varSourceColumn	AS MyLocation FROM dbo.tblStockTransactionD INNER JOIN dbo.tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionM.IsDeleted=0 WHERE	tblStockTransactionD.IsDeleted=0 AND ItemMAutoID='" & SqlText(ItemAutoID) & "' AND SubItemID=" & SubItemID & " AND TransactionDateTime<='" & TillDate & "' GROUP BY ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID),varSourceColumn"
            sMySql = sMySql.Replace("varSourceColumn", "SourceAutoID")
            dtSourceQ = DB.LoadDataTable(sMySql)

            '-- Check-In Quantity --
            sMySql = "SELECT SUM(ItemQuantity) AS MyQuantity, ItemAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID,tblSection.LocationAutoID AS MyLocation " &
                     "FROM dbo.tblInvoice30 INNER JOIN tblSection ON tblInvoice30.SectionAutoID=tblSection.SectionAutoID AND tblSection.IsDeleted=0 " &
                     "INNER JOIN tblItemM ON tblInvoice30.ItemAutoID=tblItemM.ItemMAutoID AND tblInvoice30.IsDeleted=0 " &
                     "WHERE tblInvoice30.IsDeleted=0 AND ItemTypeID IN (1,3,4,5) AND ItemMAutoID='" & SqlText(ItemAutoID) & "' AND SubItemID=" & SubItemID & " AND CheckInDateTime<='" & TillDate & "' " &
                     "GROUP BY ItemAutoID+'>>'+CONVERT(VARCHAR,SubItemID),tblSection.LocationAutoID "
            ' Check-ins count only for items whose ItemTypeID is in the listed set, and they take
            ' their location from tblSection.
            dtCheckInQty = DB.LoadDataTable(sMySql)

            Dim dPreviousQ As Double = 0
            Dim dInwardQty As Double = 0
            Dim dDestinationQty As Double = 0
            Dim dSourceQty As Double = 0
            Dim dCheckOutQty As Double = 0
            Dim sMyItemID As String = Nothing
            Dim sLocationFound As String = Nothing
            Dim sMySearchString As String = Nothing
            Dim NewClosingBalance As Double
            Dim drFound() As DataRow
            ' Each part is assigned rather than accumulated, because only the first matching row
            ' in each table is read. The sending and check-in parts are negated so that they can
            ' be summed.
            For Each dr As DataRow In dt.Rows
                dPreviousQ = 0
                dInwardQty = 0
                dDestinationQty = 0
                dSourceQty = 0
                dCheckOutQty = 0
                sMyItemID = dr("ItemMAutoID").ToString & ">>" & dr("SubItemID").ToString
                sLocationFound = " AND MyLocation='" & dr("DepartmentAutoID").ToString & "'"
                sMySearchString = "MyItemID='" & sMyItemID & "'" & sLocationFound
                dPreviousQ = CType(dr("OpeningBalance"), Double)
                drFound = dtPurchaseQ.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dInwardQty = Val(drFound(0)("MyQuantity").ToString)
                End If
                drFound = dtDestinationQ.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dDestinationQty = Val(drFound(0)("MyQuantity").ToString)
                End If
                drFound = dtSourceQ.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dSourceQty = 0 - Val(drFound(0)("MyQuantity").ToString)
                End If
                drFound = dtCheckInQty.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dCheckOutQty = 0 - Val(drFound(0)("MyQuantity").ToString)
                End If
                ' Example: opening 30, purchases 10, incoming 5, outgoing 8 and check-ins 2 give
                ' 35. The result replaces ClosingBalance in the returned table only; nothing is
                ' written back to the database.
                NewClosingBalance = dPreviousQ + dInwardQty + dDestinationQty + dSourceQty + dCheckOutQty
                dr("ClosingBalance") = NewClosingBalance
            Next
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Location version of the as-of-TillDate recompute. It takes all stock-level rows of one
    ''' location last updated on or before TillDate, and filters every movement query to that
    ''' location.
    ''' </summary>
    Public Function GetClosingBalance20(ByVal LocationAutoID As String, ByVal TillDate As Date) As DataTable
        Dim dt As New DataTable
        Try
            Dim sMySql As String
            sMySql = "SELECT * FROM dbo.tblStockLevel WHERE IsDeleted=0 AND DepartmentAutoID='" & SqlText(LocationAutoID) & "' AND LastUpdatedDate< ='" & TillDate & "' AND YearID='" & LiveLine20Functions.GetYearID(DB.GetDateTime(0), 4) & "' AND IsAvailable=1 "
            dt = DB.LoadDataTable(sMySql)

            Dim dtPurchaseQ As DataTable
            Dim dtDestinationQ As DataTable
            Dim dtSourceQ As DataTable
            Dim dtCheckInQty As DataTable
            ' Purchases are limited to the location's store but include every reference type,
            ' grouped per item key.
            sMySql = "SELECT SUM(ApplicableQuantity) AS MyQuantity, ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID,StoreAutoID	AS MyLocation FROM	dbo.tblPurchaseD INNER JOIN dbo.tblPurchaseM ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID AND tblPurchaseM.IsDeleted=0 WHERE tblPurchaseD.IsDeleted=0 AND StoreAutoID='" & SqlText(LocationAutoID) & "' AND  PurchaseDate<='" & TillDate & "' GROUP BY	ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID),StoreAutoID"
            dtPurchaseQ = DB.LoadDataTable(sMySql)

            '-- Destination Quantity --
            sMySql = "SELECT SUM(TransactionQuantity) AS MyQuantity,ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID,varSourceColumn	AS MyLocation FROM dbo.tblStockTransactionD INNER JOIN dbo.tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionM.IsDeleted=0 WHERE	tblStockTransactionD.IsDeleted=0 AND DestinationAutoID='" & SqlText(LocationAutoID) & "' AND TransactionDateTime<='" & TillDate & "' GROUP BY ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID),varSourceColumn"
            sMySql = sMySql.Replace("varSourceColumn", "DestinationAutoID")
            dtDestinationQ = DB.LoadDataTable(sMySql)

            '-- Source Quantity --
            sMySql = "SELECT SUM(TransactionQuantity) AS MyQuantity,ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID,varSourceColumn	AS MyLocation FROM dbo.tblStockTransactionD INNER JOIN dbo.tblStockTransactionM ON tblStockTransactionD.StockTransactionMAutoID=tblStockTransactionM.StockTransactionMAutoID AND tblStockTransactionM.IsDeleted=0 WHERE	tblStockTransactionD.IsDeleted=0 AND SourceAutoID='" & SqlText(LocationAutoID) & "' AND TransactionDateTime<='" & TillDate & "' GROUP BY ItemMAutoID+'>>'+CONVERT(VARCHAR,SubItemID),varSourceColumn"
            sMySql = sMySql.Replace("varSourceColumn", "SourceAutoID")
            dtSourceQ = DB.LoadDataTable(sMySql)

            '-- Check-In Quantity --
            sMySql = "SELECT SUM(ItemQuantity) AS MyQuantity, ItemAutoID+'>>'+CONVERT(VARCHAR,SubItemID) AS MyItemID,tblSection.LocationAutoID AS MyLocation " &
                     "FROM dbo.tblInvoice30 INNER JOIN tblSection ON tblInvoice30.SectionAutoID=tblSection.SectionAutoID AND tblSection.IsDeleted=0 " &
                     "INNER JOIN tblItemM ON tblInvoice30.ItemAutoID=tblItemM.ItemMAutoID AND tblInvoice30.IsDeleted=0 " &
                     "WHERE tblInvoice30.IsDeleted=0 AND ItemTypeID IN (1,3,4,5) AND tblSection.LocationAutoID='" & SqlText(LocationAutoID) & "' AND CheckInDateTime<='" & TillDate & "' " &
                     "GROUP BY ItemAutoID+'>>'+CONVERT(VARCHAR,SubItemID),tblSection.LocationAutoID "
            ' Check-ins are limited to sections at the location and to the listed item types.
            dtCheckInQty = DB.LoadDataTable(sMySql)

            Dim dPreviousQ As Double = 0
            Dim dInwardQty As Double = 0
            Dim dDestinationQty As Double = 0
            Dim dSourceQty As Double = 0
            Dim dCheckOutQty As Double = 0
            Dim sMyItemID As String = Nothing
            Dim sLocationFound As String = Nothing
            Dim sMySearchString As String = Nothing
            Dim NewClosingBalance As Double
            Dim drFound() As DataRow
            For Each dr As DataRow In dt.Rows
                dPreviousQ = 0
                dInwardQty = 0
                dDestinationQty = 0
                dSourceQty = 0
                dCheckOutQty = 0
                sMyItemID = dr("ItemMAutoID").ToString & ">>" & dr("SubItemID").ToString
                sLocationFound = " AND MyLocation='" & dr("DepartmentAutoID").ToString & "'"
                sMySearchString = "MyItemID='" & sMyItemID & "'" & sLocationFound
                dPreviousQ = CType(dr("OpeningBalance"), Double)
                drFound = dtPurchaseQ.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dInwardQty = Val(drFound(0)("MyQuantity").ToString)
                End If
                drFound = dtDestinationQ.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dDestinationQty = Val(drFound(0)("MyQuantity").ToString)
                End If
                drFound = dtSourceQ.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dSourceQty = 0 - Val(drFound(0)("MyQuantity").ToString)
                End If
                drFound = dtCheckInQty.Select(sMySearchString)
                If drFound.Length > 0 Then
                    dCheckOutQty = 0 - Val(drFound(0)("MyQuantity").ToString)
                End If
                ' Same sum as in the item version. The returned table keeps its stored columns,
                ' with only ClosingBalance replaced.
                NewClosingBalance = dPreviousQ + dInwardQty + dDestinationQty + dSourceQty + dCheckOutQty
                dr("ClosingBalance") = NewClosingBalance
            Next
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return dt
    End Function
End Class
