' Builds a stock transfer from a purchase: it loads the purchase's items, works out each item's
' closing balance at DefaultModule.MyLocation as of the STN date, and lets the user pick a
' destination location and the items to send. FormLoad prepares the _STN parent/child tables and
' the lookup data, then SetItemsToGrid fills the balances. UpdateData checks the input again,
' writes one child row per checked item plus one master row, commits through _STN, and refreshes
' closing balances at both locations. Every query is built in the shared _MySql field, so each
' method overwrites whatever text the previous one left there.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports LiveLineD20
Imports LiveLineD20.LiveLine20Functions

Public Class frmAutoSTN
#Region "Local Variable"
    Dim _PurchaseMAutoID As String = Nothing
    Dim _SourceLocationAutoID As String = Nothing
    ''' <summary>
    ''' Starts as the purchase date; ShowModifyDate can change it, and both the balance queries and
    ''' the saved TransactionDateTime read it.
    ''' </summary>
    Dim _MySTNDate As Date
    ''' <summary>
    ''' Stays 0 until UpdateData assigns a number; ShowModifyDate refuses to change the date once it
    ''' is nonzero.
    ''' </summary>
    Dim _STNNumber As Integer = 0

    Dim _ItemsDataTable As DataTable
    ''' <summary>
    ''' Must be constructed in FormLoad before any balance is computed, because
    ''' GetSourceClosingBalance reads _STN.KeyValue.
    ''' </summary>
    Dim _STN As MyTables30
    Dim _DepartmentDataTable As DataTable

    ''' <summary>
    ''' Scratch text reused by every query builder in the form; no method relies on its value from
    ''' an earlier call.
    ''' </summary>
    Dim _MySql As String = Nothing
#End Region

#Region "Initialize"
    Public Sub New(ByVal PurchaseMAutoID As String, ByVal PurchaseDate As Date, ByVal SourceLocationAutoID As String)
        InitializeComponent()
        ' Runs after InitializeComponent because it styles controls that must already exist.
        ApplySkin()
        _PurchaseMAutoID = PurchaseMAutoID
        _SourceLocationAutoID = SourceLocationAutoID
        _MySTNDate = PurchaseDate
    End Sub

    Private Sub ApplySkin()
        Try
            DLLObjects.Skin.SkinForm(Me)
            DLLObjects.Skin.SkinTitle(Me.lblTitle, Nothing)
            DLLObjects.Skin.SkinPanel(Me.pnlContent, Nothing)
            DLLObjects.Skin.SkinGrid(Me.dgvItems, Nothing)
            DLLObjects.Skin.SkinCellHeader(Me.lblItemNameCaption, Nothing)
            DLLObjects.Skin.SkinCellHeader(Me.lblQuantityCaption, Nothing)
            DLLObjects.Skin.SkinCellHeader(Me.lblCheckCaption, Nothing)
            DLLObjects.Skin.SkinCellHeader(Me.lblClosingBalanceCaption, Nothing)
            Me.txtDepartment.BackColor = DLLObjects.Skin.NarrationColor
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.lblTitle.Text = "STN : New [" & FormatText(_MySTNDate, FormatType.MyDateShortDateDayOfWeek, 0) & "]"

            ' Created before SetItemsToGrid runs below, since the balance calculation passes
            ' _STN.KeyValue into query 193.
            _STN = New MyTables30(DLLObjects.DB.SqlConnection)
            _STN.AddTable(MyTables30.TableType.Parent, "tblStockTransactionM", "StockTransactionMAutoID", "StockTransactionMAutoID", "TransactionDateTime", True)
            _STN.AddTable(MyTables30.TableType.Child, "tblStockTransactionD", "StockTransactionDAutoID", "StockTransactionMAutoID", "ItemName", True)

            ' Leaves out the source location so the transfer cannot target the place it comes
            ' from; quotes in the ID are doubled for the SQL literal.
            _MySql = "SELECT * FROM tblLocation WHERE IsDeleted=0 AND LocationAutoID<>'" & Replace(_SourceLocationAutoID, "'", "''") & "' "
            _DepartmentDataTable = DLLObjects.DB.ExecuteQuery(_MySql, True)

            _MySql = DLLObjects.LoadQuery.GetQuery(183)
            ' Stored query 183 carries the placeholder varPurchaseMAutoID, which is filled by
            ' plain text substitution.
            _MySql = _MySql.Replace("varPurchaseMAutoID", "" & Replace(Me._PurchaseMAutoID, "'", "''") & "")
            _ItemsDataTable = DLLObjects.DB.ExecuteQuery(_MySql, True)

            SetItemsToGrid()

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()

                Case Keys.F3
                    Me.txtDepartment.Focus()

                Case Keys.F5
                    Call SearchDepartment(Nothing, Nothing)

                ' The comparison is evaluated before And, so when Ctrl is held it yields True (-1)
                ' and the case value is Keys.S; without Ctrl it collapses to 0 and does not match
                ' S.
                Case Keys.S And e.Modifiers = Keys.Control
                    Call UpdateData(Nothing, Nothing)

                Case Keys.D1 And e.Modifiers = Keys.Control
                    Call ShowModifyDate(Nothing, Nothing)

                Case Keys.NumPad1 And e.Modifiers = Keys.Control
                    Call ShowModifyDate(Nothing, Nothing)

            End Select
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the ClosingBalance column for every item row, running one set of queries per row,
    ''' then rebinds the grid; it is called on load and after a date change so the balances follow
    ''' _MySTNDate.
    ''' </summary>
    Private Sub SetItemsToGrid()
        Dim dr As DataRow
        Dim ClosingBalance As Double
        Try

            For Each dr In _ItemsDataTable.Rows
                ClosingBalance = GetSourceClosingBalance(dr.Item("ItemMAutoID"), dr.Item("SubItemID"))
                dr.Item("ClosingBalance") = ClosingBalance
            Next

            Me.dgvItems.DataSource = _ItemsDataTable
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 when no branch sets a value or when an error is shown. The three region lookups
    ''' fix cut-off dates, and the branch below either delegates to GetClosingBalance or builds the
    ''' figure as opening balance plus purchases minus transfers.
    ''' </summary>
    Private Function GetSourceClosingBalance(ByVal ItemMAutoID As String, ByVal SubItemID As Integer) As Double
        GetSourceClosingBalance = 0
        Dim MyDR As SqlDataReader

        Dim StockTakeMinDate As Date
        Dim STNMaxDate As Date
        Dim STNMaxDateTime As Date

        Try

#Region "StockTake DateTime"
            _MySql = DLLObjects.LoadQuery.GetQuery(184)
            _MySql = _MySql.Replace("varItemMAutoID", Replace(ItemMAutoID, "'", "''"))
            _MySql = _MySql.Replace("varSubItemID", SubItemID)
            ' Appending 23:59 makes the cut-off include the whole STN day.
            _MySql = _MySql.Replace("varPurchaseDate", "" & Format(_MySTNDate, "dd MMM yyyy") & " 23:59")
            MyDR = DLLObjects.DB.LoadDataReader(_MySql)
            ' MyFirstDate acts as the marker for "no date found", which the final branch tests
            ' for.
            StockTakeMinDate = DefaultModule.MyFirstDate
            If MyDR.Read Then
                If IsDBNull(MyDR.Item("PurchaseDate")) = False Then
                    StockTakeMinDate = MyDR.Item("PurchaseDate")
                End If
            End If
            MyDR.Close()

#End Region

#Region "STN DateTime"
            STNMaxDate = DefaultModule.MyFirstDate
            _MySql = DLLObjects.LoadQuery.GetQuery(185)
            _MySql = _MySql.Replace("varItemMAutoID", Replace(ItemMAutoID, "'", "''"))
            _MySql = _MySql.Replace("varSubItemID", SubItemID)
            _MySql = _MySql.Replace("varPurchaseDate", "" & Format(_MySTNDate, "dd MMM yyyy") & " 23:59")
            MyDR = DLLObjects.DB.LoadDataReader(_MySql)
            ' No row leaves MyFirstDate, while a row with a null date falls back to the STN date;
            ' these two cases later take different paths.
            If MyDR.Read Then
                If IsDBNull(MyDR.Item("PurchaseDate")) = False Then
                    STNMaxDate = MyDR.Item("PurchaseDate")
                Else
                    STNMaxDate = _MySTNDate
                End If
            End If
            MyDR.Close()

#End Region

#Region "STN TransactionDateTime"
            _MySql = DLLObjects.LoadQuery.GetQuery(186)
            _MySql = _MySql.Replace("varItemMAutoID", Replace(ItemMAutoID, "'", "''"))
            _MySql = _MySql.Replace("varSubItemID", SubItemID)
            ' The date found by query 185, taken to the end of that day, is the cut-off for this
            ' lookup.
            _MySql = _MySql.Replace("varTransactionDateTime", "" & Format(STNMaxDate, "dd MMM yyyy") & " 23:59")
            MyDR = DLLObjects.DB.LoadDataReader(_MySql)
            STNMaxDateTime = DefaultModule.MyFirstDate
            If MyDR.Read Then
                If IsDBNull(MyDR.Item("TransactionDateTime")) = False Then
                    STNMaxDateTime = MyDR.Item("TransactionDateTime")
                End If
            End If
            MyDR.Close()

#End Region

            ' Only when neither a PurchaseDate from query 184 nor a TransactionDateTime from query
            ' 186 was found is the balance delegated. The date passed is the day after the STN
            ' date.
            If StockTakeMinDate.Date = DefaultModule.MyFirstDate.Date And STNMaxDateTime.Date = DefaultModule.MyFirstDate.Date Then
                GetSourceClosingBalance = DefaultModule._StoredProcedureClass.GetClosingBalance(ItemMAutoID, SubItemID, DefaultModule.MyLocation.LocationAutoID, _MySTNDate.AddDays(+1))
            Else

                ' The opening balance comes from the available, non-deleted tblStockLevel row for
                ' this item and location; Val of a null's text gives 0.
                _MySql = "SELECT OpeningBalance FROM tblStockLevel WHERE ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND SubItemID=" & SubItemID & " AND DepartmentAutoID='" & Replace(DefaultModule.MyLocation.LocationAutoID, "'", "''") & "' AND IsDeleted=0 AND IsAvailable=1"
                MyDR = DLLObjects.DB.LoadDataReader(_MySql)
                If MyDR.Read Then
                    GetSourceClosingBalance = Val(MyDR.Item("OpeningBalance").ToString)
                    GetSourceClosingBalance = Math.Round(GetSourceClosingBalance, 2)
                End If
                MyDR.Close()

                _MySql = DLLObjects.LoadQuery.GetQuery(187)
                _MySql = _MySql.Replace("varStoreAutoID", Replace(DefaultModule.MyLocation.LocationAutoID, "'", "''"))
                _MySql = _MySql.Replace("varItemMAutoID", Replace(ItemMAutoID, "'", "''"))
                _MySql = _MySql.Replace("varSubItemID", SubItemID)
                ' Purchases are summed from the day after StockTakeMinDate.
                _MySql = _MySql.Replace("varPurchaseDate", "" & Format(StockTakeMinDate.AddDays(+1), "dd MMM yyyy") & "")
                MyDR = DLLObjects.DB.LoadDataReader(_MySql)
                If MyDR.Read Then
                    ' Each step rounds to two places; for example, opening 10 plus purchases 5.5
                    ' less transfers 3.25 gives 12.25.
                    GetSourceClosingBalance = Math.Round(GetSourceClosingBalance + Val(MyDR.Item("PurchaseQuantity").ToString), 2)
                End If
                MyDR.Close()

                _MySql = DLLObjects.LoadQuery.GetQuery(193)
                _MySql = _MySql.Replace("varStoreAutoID", Replace(DefaultModule.MyLocation.LocationAutoID, "'", "''"))
                _MySql = _MySql.Replace("varItemMAutoID", Replace(ItemMAutoID, "'", "''"))
                _MySql = _MySql.Replace("varSubItemID", SubItemID)
                ' Transfers out are counted from the day after STNMaxDateTime, and the current
                ' _STN key is also passed to the query.
                _MySql = _MySql.Replace("varTransactionDateTime", Format(STNMaxDateTime.AddDays(+1), "dd MMM yyyy"))
                _MySql = _MySql.Replace("varStockTransactionMAutoID", Replace(CStr(_STN.KeyValue), "'", "''"))
                MyDR = DLLObjects.DB.LoadDataReader(_MySql)
                If MyDR.Read Then
                    GetSourceClosingBalance = Math.Round(GetSourceClosingBalance - Val(MyDR.Item("TransactionQuantity").ToString), 2)
                End If
                MyDR.Close()
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Function
#End Region

#Region "Search Location  [ F5 ]"

    ''' <summary>
    ''' A LIKE filter on the typed text is used. Exactly one match is taken directly; zero or
    ''' several matches open the ShowChoice picker over the full table. Cancelling keeps any earlier
    ''' selection. The chosen LocationAutoID is kept in lblDepartmentSearch.Tag, which UpdateData
    ''' requires.
    ''' </summary>
    Private Sub SearchDepartment(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDepartmentSearch.Click
        Dim dr As DataRow()
        Dim ShowGrid As ShowChoice
        Try
            Me.lblStatus.Text = Nothing

            dr = _DepartmentDataTable.Select("LocationTitle LIKE '%" & Me.txtDepartment.Text.Trim.Replace("'", "''") & "%'")
            If dr.Length = 1 Then
                Me.lblDepartmentSearch.Text = dr(0).Item("LocationTitle").ToString
                Me.lblDepartmentSearch.Tag = dr(0).Item("LocationAutoID").ToString
            Else
                ShowGrid = New ShowChoice("Location", ShowChoice.FORM_MODE.SEARCH_MODE, _DepartmentDataTable, "LocationAutoID", "LocationTitle", False, True, Nothing, False, Nothing, Nothing)
                ShowGrid.ShowDialog()
                If ShowGrid.GetResults.ReturnType = DLLObjects.MyReturnType.OK Then
                    Me.lblDepartmentSearch.Text = ShowGrid.GetResults.ReturnTitle
                    Me.lblDepartmentSearch.Tag = ShowGrid.GetResults.ReturnValue
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' Errors here are shown to the user.
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Modify Date  [ Ctrl + 1 ]"
    Private Sub ShowModifyDate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.Click
        Dim ShowDate As SelectMyDate
        Try
            Me.lblStatus.Text = Nothing

            ' Once a number has been assigned the date is fixed.
            If _STNNumber <> 0 Then
                Exit Sub
            End If

            ShowDate = New SelectMyDate(False)
            ShowDate.MyDate = _MySTNDate
            ShowDate.ShowDialog()
            If ShowDate.GetResults <> DLLObjects.MyReturnType.OK Then
                Exit Sub
            Else
                _MySTNDate = ShowDate.MyDate
                ' Balances depend on the STN date, so they are recomputed before the new title is
                ' shown.
                SetItemsToGrid()
                Me.lblTitle.Text = "STN : New [" & ShowDate.MyDateString & "]"
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "DataBase  [Ctrl + S]"
    ''' <summary>
    ''' Validation runs in a fixed order: a destination must be chosen, at least one item must be
    ''' checked, and each checked quantity must fit the current balance. Only after all three pass
    ''' are the rows written, the number assigned, the data committed and the balances refreshed.
    ''' </summary>
    Private Sub UpdateData(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUpdate.Click

        Dim MyAvailable As Boolean
        Dim MSTN As DataRow
        Dim MessageBox As MessageBox2

        Try
            If Me.lblDepartmentSearch.Tag = Nothing Then
                DisplayStatusMessage("Please Select Department", Me.lblStatus, Color.Red, True)
                Exit Sub
            End If

            MyAvailable = False
            For Each dgr As DataGridViewRow In Me.dgvItems.Rows
                If dgr.Cells("colCheckedItems").Value = True Then
                    MyAvailable = True
                    Exit For
                End If
            Next
            If MyAvailable = False Then
                DisplayStatusMessage("Please Select Item(s)", Me.lblStatus, Color.Red, True)
                Exit Sub
            End If


            Dim MyClosingBalance As Double
            ' Balances are queried again here rather than read from the grid, so stock moved since
            ' load is taken into account; for example, a balance of 4 against a quantity of 5
            ' stops the save and moves the selection to that row.
            For Each dgr As DataGridViewRow In Me.dgvItems.Rows
                If dgr.Cells("colCheckedItems").Value = True Then
                    MyClosingBalance = GetSourceClosingBalance(dgr.Cells("colItemMAutoID").Value, dgr.Cells("colSubItemID").Value)
                    If MyClosingBalance < dgr.Cells("colApplicableQuantity").Value Then
                        DisplayStatusMessage("Please Insert Proper Quantity", Me.lblStatus, Color.Red, True)
                        Me.dgvItems.CurrentCell = dgr.Cells("colClosingBalance")
                        Me.dgvItems.CurrentRow.Selected = True
                        Exit Sub
                    End If
                End If
            Next

            ' The master row is obtained before any child, and each child then takes _STN.KeyValue
            ' as its StockTransactionMAutoID.
            MSTN = _STN.GetRow("tblStockTransactionM", Nothing)

            Dim subRow As DataRow
            Dim dtSubTransaction As DataTable
            For Each dgr As DataGridViewRow In Me.dgvItems.Rows
                If dgr.Cells("colCheckedItems").Value = True Then
                    'Child
                    subRow = _STN.GetRow("tblStockTransactionD", Nothing)
                    With subRow
                        .Item("StockTransactionMAutoID") = _STN.KeyValue
                        .Item("ItemMAutoID") = dgr.Cells("colItemMAutoID").Value
                        .Item("ItemName") = dgr.Cells("colItemName").Value
                        .Item("ItemCategoryID") = dgr.Cells("colItemCategoryID").Value
                        .Item("ItemGroupID") = dgr.Cells("colItemGroupID").Value
                        .Item("ItemSubGroupID") = dgr.Cells("colItemSubGroupID").Value
                        .Item("SubItemID") = dgr.Cells("colSubItemID").Value
                        .Item("TransactionQuantity") = dgr.Cells("colApplicableQuantity").Value
                        ' The valuation uses the last purchase price as of the STN date.
                        dtSubTransaction = DefaultModule._MyReports.GetItemApplicablePrice(_MySTNDate, AppEnums.PURCHASE_PRICE.LAST_PURCHASE_PRICE, dgr.Cells("colItemMAutoID").Value, dgr.Cells("colSubItemID").Value)
                        If dtSubTransaction.Rows.Count > 0 Then
                            ' The quantity is rounded to two places, multiplied by the unit price,
                            ' and rounded again; for example, 3 × 12.499 = 37.497, which becomes
                            ' 37.5. With no price row the valuation is 0.
                            .Item("TransactionValuation") = Math.Round(Math.Round(Val(dgr.Cells("colApplicableQuantity").Value), 2) * Val(dtSubTransaction.Rows(0)("ApplicableUnitPrice").ToString), 2)
                        Else
                            .Item("TransactionValuation") = 0
                        End If

                    End With
                    _STN.UpdateRow("tblStockTransactionD", subRow, False)
                End If
            Next

            'Get STN Number
            _MySql = "SELECT ISNULL(MAX(TransactionNumber),0)+1 AS STNNumber FROM tblStockTransactionM WHERE IsDeleted=0 AND TransactionTypeID=" & CType(0, AppEnums.STN_TYPE) & ""
            _STNNumber = DLLObjects.DB.LoadDataTable(_MySql).Rows(0).Item("STNNumber")

#Region "Stock Type  Master"
            With MSTN
                .Item("TransactionNumber") = _STNNumber
                .Item("ReferenceAutoID") = ""
                ' Combines the date part of the STN date with the current clock time.
                .Item("TransactionDateTime") = "" & Format(_MySTNDate, "dd MMM yyyy") & Format(Date.Now, " HH:mm") & ""
                .Item("TransactionTypeID") = AppEnums.STN_TYPE.STN_DEFAULT
                .Item("TransactionStatusID") = AppEnums.TRANSACTION_STATUS.PROCESSED
                .Item("SourceAutoID") = _SourceLocationAutoID
                .Item("DestinationAutoID") = Me.lblDepartmentSearch.Tag
                .Item("CompanyID") = DLLObjects.CurrentUser.OrganizationID.Trim.ToString
                .Item("LocationID") = DLLObjects.CurrentUser.LocationID.Trim.ToString
                .Item("UserAutoID") = DLLObjects.CurrentUser.UserInfoAutoID.Trim.ToString
            End With
            _STN.UpdateRow("tblStockTransactionM", MSTN, False)
            ' Rows added with UpdateRow are committed to the database only here.
            _STN.UpdateTable(Nothing)
#End Region

            Dim STTLocation As LocationR
            STTLocation = New LocationR(Me.lblDepartmentSearch.Tag)
            ' VB names are case-insensitive, so SubRow here is the same subRow variable as above;
            ' it walks the saved child rows to refresh balances.
            For Each SubRow In _STN.BindView("tblStockTransactionD", "ItemName", 0, Nothing).ToTable.Rows
                ' Balances are refreshed at DefaultModule.MyLocation and, when a LocationR was
                ' built, at the destination as well.
                DefaultModule._StoredProcedureClass.UpdateClosingBalance(DefaultModule.MyLocation, SubRow.Item("ItemMAutoID").ToString, SubRow.Item("SubItemID"), Nothing)
                If Not STTLocation Is Nothing Then
                    DefaultModule._StoredProcedureClass.UpdateClosingBalance(STTLocation, SubRow.Item("ItemMAutoID").ToString, SubRow.Item("SubItemID"), Nothing)
                End If
            Next

            Me.lblTitle.Text = "STN : " & _STNNumber & " [" & Format(_MySTNDate, "dd MMM yyyy") & "] "

            'Display Message
            MessageBox = New MessageBox2("STN " & _STNNumber & " Updated Successfully", "Auto STN", MessageBox2.MessageIcons.Check, False, 5, Nothing, False)
            MessageBox.ShowDialog()

            ' The form closes after a successful save, so each instance produces at most one
            ' transfer.
            Me.Close()

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region " Methods and Functions "
    ''' <summary>
    ''' Sets every row's check box to match the master check box, overwriting any individual
    ''' choices.
    ''' </summary>
    Private Sub chkChecked_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChecked.CheckedChanged
        Try
            For Each dgr As DataGridViewRow In Me.dgvItems.Rows
                dgr.Cells("colCheckedItems").Value = Me.chkChecked.Checked
            Next
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReturn.Click
        Me.Close()
    End Sub

    Private Sub dgvItems_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItems.CellContentClick
        Try

            ' A click on the column at index 8 flips colCheckedItems on the current row, treating
            ' an empty value as False.
            If e.ColumnIndex = 8 Then
                Me.dgvItems.Item("colCheckedItems", Me.dgvItems.CurrentRow.Index).Value = Not CType(Me.dgvItems.Item("colCheckedItems", Me.dgvItems.CurrentRow.Index).Value, Boolean)
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

End Class
