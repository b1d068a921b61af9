' Builds a stock analysis form that exports one of three kinds of stock report to CSV: a stock
' statement, an item ledger, or a general stock analysis. FormLoad sets a default date range and
' fills the filter combos from stored queries. The check boxes and their combos then pick the
' report. Each checkbox handler unchecks the filters its report cannot use. Changing a date or the
' location re-runs the combo queries, since those queries take the dates and the location as
' parameters. GetAnalysisReport reads whichever filters are checked, loads the matching table and
' exports it.
Imports LiveLineD20.DLLObjects
Imports LiveLineD20


Public Class frmStockAnalysisReport
    ''' <summary>
    ''' Holds the text of the last stored query after its placeholders are replaced. It is shared by
    ''' every call to populateComboWithQuery.
    ''' </summary>
    Private _MySQL As String = Nothing
    ''' <summary>
    ''' Becomes True only at the end of FormLoad. Until then, cmbLocation_SelectedValueChanged does
    ''' not reload the item list, so filling the location combo at startup does not trigger an extra
    ''' item query. If loading fails before that point, it stays False.
    ''' </summary>
    Dim bLoad As Boolean = False
    ''' <summary>
    ''' Today's date as returned by DB.GetDateTime, used to build the default date range.
    ''' </summary>
    Private _MyTodaysDate As Date

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ApplySkin()
    End Sub

    Private Sub ApplySkin()
        DLLObjects.Skin.SkinForm(Me)
        DLLObjects.Skin.SkinTitle(lblTitle, Nothing)
        DLLObjects.Skin.SkinPanel(pnlStockAnalysis, Nothing)
    End Sub

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            _MyTodaysDate = DB.GetDateTime(0)
            ' Sets the from date to the first day of the current month by moving back Day-1 days.
            ' For example, on the 17th this is AddDays(-16), which gives the 1st.
            lblFromDate.Text = Format(_MyTodaysDate.AddDays(_MyTodaysDate.Day * -1 + 1), "dd MMM yyyy")
            lblToDate.Text = Format(_MyTodaysDate, "dd MMM yyyy")

            PopulateContents()

            bLoad = True
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub

    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()

                Case e.Modifiers = Keys.Control And Keys.NumPad1, e.Modifiers = Keys.Control And Keys.D1
                    ShowModifyDate(lblFromDate, Nothing)

                Case e.Modifiers = Keys.Control And Keys.NumPad2, e.Modifiers = Keys.Control And Keys.D2
                    ShowModifyDate(lblToDate, Nothing)

                Case e.Modifiers = Keys.Control And Keys.E
                    GetAnalysisReport(Nothing, Nothing)

                Case e.Modifiers = Keys.Control And Keys.P
            End Select
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub
  
    ''' <summary>
    ''' The location combo is filled before the others because every query substitutes
    ''' cmbLocation.SelectedValue, so the later queries see a selected location.
    ''' </summary>
    Private Sub PopulateContents()
        DLLObjects.Prompts.PopulateCombo(cmbStockStatement, 2053, Nothing, False, False)
        DLLObjects.Prompts.PopulateCombo(cmbPurchasePrice, 2054, Nothing, False, False)

        Call populateComboWithQuery(cmbLocation, 106)
        Call populateComboWithQuery(cmbItemCategory, 107)
        Call populateComboWithQuery(cmbItemGroup, 108)
        Call populateComboWithQuery(cmbItemSubgroup, 109)
        Call populateComboWithQuery(cmbItem, 146)
      
    End Sub

    Private Sub populateComboWithQuery(ByVal cmbComboBox As System.Windows.Forms.ComboBox, ByVal QueryID As Integer)
        Try
            ' Fetches the query by its ID, then replaces its text placeholders with the current
            ' filter values.
            _MySQL = LoadQuery.GetQuery(QueryID)
            _MySQL = _MySQL.Replace("varFromDate", Format(Convert.ToDateTime(lblFromDate.Text), "dd MMM yyyy"))
            ' Adds 23:59:59 to the to date so that the whole last day falls within the range.
            _MySQL = _MySQL.Replace("varToDate", Format(Convert.ToDateTime(lblToDate.Text), "dd MMM yyyy") + " 23:59:59")
            ' Single quotes in the location ID are doubled so that it can sit inside a quoted SQL
            ' literal.
            _MySQL = _MySQL.Replace("varLocationAutoID", Replace(CStr(cmbLocation.SelectedValue), "'", "''"))

            Dim dtResult As DataTable = DLLObjects.DB.ExecuteQuery(_MySQL, True)

            ' For the item combo only, each row's ValueMember is swapped for the ItemAutoID of the
            ' dtItems row with the same ItemMAutoID and SubItemID. A row with no match keeps the
            ' value from the query. GetAnalysisReport later passes this value to GetItemRow.
            If cmbComboBox.Name = "cmbItem" Then
                For Each drResult As DataRow In dtResult.Rows
                    Dim rows() As DataRow = dtItems.Select("ItemMAutoID='" & drResult("ItemMAutoID") & "' AND SubItemID=" & drResult("SubItemID") & "")
                    If rows.Length > 0 Then
                        drResult("ValueMember") = rows(0)("ItemAutoID")
                    End If
                Next
            End If

            ' The result must have columns named ValueMember and DisplayMember for the bindings
            ' below.
            cmbComboBox.DataSource = dtResult
            cmbComboBox.ValueMember = "ValueMember"
            cmbComboBox.DisplayMember = "DisplayMember"
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub

    Private Sub ShowModifyDate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFromDate.Click, lblToDate.Click
        Try
            ' Only when ModifyDate returns True are all the combos refilled, because their queries
            ' depend on the two dates.
            If ModifyDate(CType(sender, Label)) Then PopulateContents()
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking this box also unchecks the statement and the item ledger, and those boxes' own
    ''' handlers then run.
    ''' </summary>
    Private Sub chkLocation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLocation.CheckedChanged
        Try
            If chkLocation.Checked Then
                cmbLocation.Enabled = True
            Else
                cmbLocation.Enabled = False
                ' A statement or an item ledger needs a location, so clearing the location also
                ' clears both.
                chkStatement.Checked = False
                chkItemLedger.Checked = False
            End If
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Category, group and subgroup are mutually exclusive. Checking one unchecks and disables the
    ''' other two, and also clears the statement and the item ledger. The group and subgroup
    ''' handlers follow the same pattern.
    ''' </summary>
    Private Sub chkCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCategory.CheckedChanged
        Try
            If chkCategory.Checked Then
                cmbItemCategory.Enabled = True
                chkStatement.Checked = False
                chkItemGroup.Checked = False
                cmbItemGroup.Enabled = False
                chkItemSubGroup.Checked = False
                cmbItemSubgroup.Enabled = False
                chkItemLedger.Checked = False
            Else
                cmbItemCategory.Enabled = False
            End If
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub

    Private Sub chkGroupItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkItemGroup.CheckedChanged
        Try
            If chkItemGroup.Checked Then
                cmbItemGroup.Enabled = True
                chkStatement.Checked = False
                chkCategory.Checked = False
                cmbItemCategory.Enabled = False
                chkItemSubGroup.Checked = False
                cmbItemSubgroup.Enabled = False
                chkItemLedger.Checked = False
            Else
                cmbItemGroup.Enabled = False
            End If
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub

    Private Sub chkSubgroupItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkItemSubGroup.CheckedChanged
        Try
            If chkItemSubGroup.Checked Then
                cmbItemSubgroup.Enabled = True
                chkStatement.Checked = False
                chkCategory.Checked = False
                cmbItemCategory.Enabled = False
                chkItemGroup.Checked = False
                cmbItemGroup.Enabled = False
                chkItemLedger.Checked = False
            Else
                cmbItemSubgroup.Enabled = False
            End If
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' A statement forces the location on, and chkLocation_CheckedChanged then enables cmbLocation.
    ''' It clears every other report option. It hides the from date because statements use only the
    ''' to date.
    ''' </summary>
    Private Sub chkStatement_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStatement.CheckedChanged
        Try
            If chkStatement.Checked Then
                cmbStockStatement.Enabled = True
                chkLocation.Checked = True
                chkCategory.Checked = False
                chkItemSubGroup.Checked = False
                chkItemGroup.Checked = False
                chkConsumption.Checked = False
                chkItemLedger.Checked = False

                lblFromDate.Visible = False
                If chkShowPurchaseValuation.Checked Then
                    chkShowPurchaseValuation.Checked = False
                    cmbPurchasePrice.Enabled = False
                End If
            Else
                cmbStockStatement.Enabled = False
                lblFromDate.Visible = True
            End If
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Purchase valuation cannot be combined with a stock statement or an item ledger, so checking
    ''' it clears both.
    ''' </summary>
    Private Sub chkShowPurchaseValuation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowPurchaseValuation.CheckedChanged
        Try
            If chkShowPurchaseValuation.Checked Then
                cmbPurchasePrice.Enabled = True
                If chkStatement.Checked Then
                    chkStatement.Checked = False
                    cmbStockStatement.Enabled = False
                End If
                chkItemLedger.Checked = False
            Else
                cmbPurchasePrice.Enabled = False
            End If
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Consumption turns purchase valuation on, and that box's handler enables cmbPurchasePrice.
    ''' Unchecking consumption leaves the valuation as it is.
    ''' </summary>
    Private Sub chkConsumption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConsumption.CheckedChanged
        If chkConsumption.Checked Then
            chkStatement.Checked = False
            chkItemLedger.Checked = False
            chkShowPurchaseValuation.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' A value of -1 or Nothing marks a filter that is not applied. The report type is chosen in
    ''' this order: stock statement, then item ledger, otherwise general analysis. Ctrl+E also calls
    ''' this method.
    ''' </summary>
    Private Sub GetAnalysisReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExcelSheet.Click
        Dim LocationAutoID As String = Nothing
        Dim CategoryID As Integer = -1
        Dim ItemGroupID As Integer = -1
        Dim ItemSubGroupID As Integer = -1
        Dim PurchasePrice As Integer = -1
        Dim StockStatement As Integer = -1
        Dim SubItemID As Integer = -1

        Dim ItemMAutoID As String = Nothing
        Dim SelectedItemLabel As String = Nothing
        Dim Subheader As String = Nothing
        Dim SelectedItemName As String = Nothing

        Try
            If chkLocation.Checked Then LocationAutoID = cmbLocation.SelectedValue
            If chkCategory.Checked Then
                CategoryID = cmbItemCategory.SelectedValue
                ' Because the category, group and subgroup checks run in that order,
                ' SelectedItemName ends up holding the last checked one, which is used in the
                ' analysis title.
                SelectedItemName = cmbItemCategory.Text
            End If
            If chkItemGroup.Checked Then
                ItemGroupID = cmbItemGroup.SelectedValue
                SelectedItemName = cmbItemGroup.Text
            End If
            If chkItemSubGroup.Checked Then
                ItemSubGroupID = cmbItemSubgroup.SelectedValue
                SelectedItemName = cmbItemSubgroup.Text
            End If

            If chkShowPurchaseValuation.Checked Then PurchasePrice = cmbPurchasePrice.SelectedValue
            If chkStatement.Checked Then StockStatement = cmbStockStatement.SelectedValue

            'Item Ledger
            If chkItemLedger.Checked Then
                ' The item is found from cmbItem's selected value, which populateComboWithQuery
                ' mapped to ItemAutoID.
                Dim drItem As DataRow = GetItemRow(cmbItem.SelectedValue)

                ItemMAutoID = drItem("ItemMAutoID")
                SubItemID = drItem("SubItemID")

                SelectedItemLabel = cmbItem.Text + " @ " + cmbLocation.Text


            End If

            Dim dtStockAnalysis As New DataTable
            If StockStatement <> -1 Then
                If StockStatement = STOCK_STATEMENT.NON_MOVING Then
                    ' The non-moving report runs from the to date shifted by
                    ' NON_MOVING_PERIOD_MONTH months up to the to date itself.
                    dtStockAnalysis = _MyReports.LoadNonMovingItems(Format(Convert.ToDateTime(lblToDate.Text).AddMonths(NON_MOVING_PERIOD_MONTH), "dd MMM yyyy"), (lblToDate.Text), LocationAutoID)
                    SelectedItemLabel = "Non Moving Items @ " + cmbLocation.Text
                    Subheader = "Between " + Format(Convert.ToDateTime(lblToDate.Text).AddMonths(NON_MOVING_PERIOD_MONTH), "dd MMM yyyy") + " - " + lblToDate.Text + vbNewLine
                Else
                    dtStockAnalysis = _MyReports.LoadStockStatementReport(lblToDate.Text, LocationAutoID, StockStatement)
                    Subheader = "As on " + (lblToDate.Text) + vbNewLine
                End If
                ' This Select Case also runs for a non-moving report. The label set above is kept
                ' only if the STOCK_STATEMENT.NON_MOVING value matches none of the cases 1 to 6.
                Select Case StockStatement
                    Case 1
                        SelectedItemLabel = "Stock Statement @ " + cmbLocation.Text
                    Case 2
                        SelectedItemLabel = "Item Out of Stock Statement @ " + cmbLocation.Text
                    Case 3
                        SelectedItemLabel = "Excess Stock Statement @ " + cmbLocation.Text
                    Case 4
                        SelectedItemLabel = "Stock Statement @ " + cmbLocation.Text + " [Items Below Reorder]"
                    Case 5
                        SelectedItemLabel = "Stock Statement @ " + cmbLocation.Text + " [Items Below Minimum]"
                    Case 6
                        SelectedItemLabel = "Stock Statetment @ " + cmbLocation.Text + " [Items Below Buffer]"
                End Select
            ElseIf chkItemLedger.Checked Then
                dtStockAnalysis = _MyReports.LoadItemsLedgerReport(lblFromDate.Text, lblToDate.Text, ItemMAutoID, SubItemID, LocationAutoID)
                Subheader = "Between " + lblFromDate.Text + " - " + lblToDate.Text + vbNewLine
            Else
                ' This branch runs only when no statement is chosen, so StockStatement is always
                ' -1 here.
                dtStockAnalysis = _MyReports.LoadStockAnalysisReport(lblFromDate.Text, lblToDate.Text, LocationAutoID, CategoryID, ItemGroupID, ItemSubGroupID, PurchasePrice, StockStatement, chkConsumption.Checked)

                If chkLocation.Checked Then
                    If SelectedItemName = Nothing Then
                        SelectedItemLabel = "Stock Analysis @ " + cmbLocation.Text
                    Else
                        SelectedItemLabel = "Stock Analysis @ " + cmbLocation.Text + " [ " + SelectedItemName + " ] "
                    End If
                Else
                    SelectedItemLabel = "Stock Analysis @ " + "All Locations "
                End If

                Subheader = "Between " + lblFromDate.Text + " - " + lblToDate.Text + vbNewLine
            End If

            ' The consumption suffix is added to whichever label the branch above produced.
            If chkConsumption.Checked Then SelectedItemLabel += " [Consumption]"

            ' With no rows, the wait indicator is turned off and a message is shown. The method
            ' returns without creating a CSV file.
            If dtStockAnalysis.Rows.Count = 0 Then
                LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                Dim oMessageBox As New LiveLineD20.MessageBox2("No results were found for specified criteria." & vbNewLine & vbNewLine & _
                    "Revise dates or other filters applicable and try again.", "No results were found", LiveLineD20.MessageBox2.MessageIcons.Information, True, 5, Nothing, False)
                oMessageBox.ShowDialog()
                Return
            End If

            ' The label is used both as the CSV file name and as its title, with the subheader
            ' beneath it.
            DLLObjects.DB.ExportCSV(dtStockAnalysis, SelectedItemLabel + ".CSV", SelectedItemLabel, Subheader, True, True, True)
        Catch ex As Exception : ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' The item ledger needs a location and a single item. It enables cmbItem, forces the location
    ''' on and clears every other report option.
    ''' </summary>
    Private Sub chkItemLedger_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkItemLedger.CheckedChanged
        cmbItem.Enabled = chkItemLedger.Checked
        If chkItemLedger.Checked Then
            chkLocation.Checked = True

            chkCategory.Checked = False
            chkItemGroup.Checked = False
            chkItemSubGroup.Checked = False

            chkShowPurchaseValuation.Checked = False
            chkStatement.Checked = False
            chkConsumption.Checked = False
        End If
    End Sub

   
    ''' <summary>
    ''' The item query takes the selected location, so the item list is reloaded whenever the
    ''' location changes after loading.
    ''' </summary>
    Private Sub cmbLocation_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectedValueChanged
        If bLoad Then
            Call populateComboWithQuery(cmbItem, 146)
        End If
    End Sub

    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub
End Class
