' Runs the stock transfer note screen: it skins the controls, loads the selectable items and the
' item-mode table, starts a blank note, sends keyboard shortcuts to the form's actions, and checks
' and saves a note. FormLoad builds the _STN master/detail wrapper before calling AddNew, which
' needs it. _MyTodaysDate and _MySTNDate both come from the database clock. _MySTNDate decides
' which items LoadItems offers and whether a save counts as backdated. UpdateData runs every check
' in turn and stops at the first failure, so SetDataToObject runs only after all of them pass.
Imports LiveLineD20
Imports System.Data.SqlClient

Partial Public Class frmSTN
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' Item rows offered for selection; LoadItems rebuilds this from dtItems, filtered by stock
    ''' unless negative stock is allowed.
    ''' </summary>
    Private _Items As New DataTable
    ''' <summary>
    ''' Mode rows filled by LoadSTNItemMode, one per mode title.
    ''' </summary>
    Private _STNItemMode As New DataTable
    Private _StockTransactionDetails As New DataTable
    ''' <summary>
    ''' Field initialisers run when the form is constructed, before the New body. Quotes in the
    ''' location ID are doubled so the SQL literal stays closed, and the current location is left
    ''' out of the list.
    ''' </summary>
    Dim dtLocations As DataTable = DLLObjects.DB.LoadDataTable("SELECT * FROM tblLocation WHERE IsDeleted=0 AND LocationAutoID<>'" & Replace(MyLocation.LocationAutoID, "'", "''") & "'")
    ''' <summary>
    ''' Prompt rows for separator 2055, ordered by PromptValue, with value 1 left out.
    ''' </summary>
    Dim dtSTN As DataTable = DLLObjects.DB.LoadDataTable("SELECT PromptTag,PromptValue FROM ST_Prompts WHERE PromptSeparator = 2055 AND PromptValue NOT IN (1) ORDER BY PromptValue")

#End Region

#Region "STN Functions"

    ''' <summary>
    ''' ApplySkin must come after InitializeComponent, because it styles controls that
    ''' InitializeComponent creates.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ApplySkin()

    End Sub

    Private Sub ApplySkin()

        DLLObjects.Skin.SkinForm(Me)
        DLLObjects.Skin.SkinTitle(Me.lblTitle)
        DLLObjects.Skin.SkinLogo(Me.picLogo)
        DLLObjects.Skin.SkinPanel(Me.pnlSTN)
        DLLObjects.Skin.SkinPanel(Me.pnlSTNTop)
        DLLObjects.Skin.SkinPanel(Me.pnlSerachSTNRight)
        DLLObjects.Skin.SkinPanel(Me.pnlSTNMore)
        DLLObjects.Skin.SkinGrid(Me.dgvSTN)
        DLLObjects.Skin.SkinGrid(Me.dgvSourceDestinationClosingStock)
        DLLObjects.Skin.SkinGrid(Me.dgvClosingStock)
        DLLObjects.Skin.SkinCellHeader(Me.lblQuantityCaption)
        DLLObjects.Skin.SkinCellHeader(Me.lblItemNameCaption)
        DLLObjects.Skin.SkinCellHeader(Me.lblLocationTitleCaption)
        DLLObjects.Skin.SkinCellHeader(Me.lblClosingStockCaption)
        DLLObjects.Skin.SkinCellHeader(Me.lblMinimumLevelCaption)
        DLLObjects.Skin.SkinCellHeader(Me.lblMaximumLevelCaption)
        DLLObjects.Skin.SkinCellHeader(Me.lblApplicableUnitCaption)

        ' The three search boxes get the narration colour here; AddNew later resets txtSearch with
        ' DLLObjects.Skin.NarrationColor.
        Me.txtSearch.BackColor = DLLObjects.Skin.MySkin.TextNarrationColor
        Me.txtSearchItem.BackColor = DLLObjects.Skin.MySkin.TextNarrationColor
        Me.txtDepartment.BackColor = DLLObjects.Skin.MySkin.TextNarrationColor

    End Sub

    Private Sub FormLoad(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' Both dates start from the same database clock; they can differ only if _MySTNDate is
            ' changed later.
            _MyTodaysDate = DLLObjects.DB.GetDateTime()
            _MySTNDate = DLLObjects.DB.GetDateTime()

            Me.Text = "STN [" & DLLObjects.CurrentUser.UserTitle & " : " & MyLocation.LocationTitle & "]"

            ' The detail table's fourth argument, StockTransactionMAutoID, matches the master's
            ' key column, which links each detail row to its note.
            _STN = New MyTables30(DLLObjects.DB.SqlConnection)
            _STN.AddTable(-1, "tblStockTransactionM", "StockTransactionMAutoID", "StockTransactionMAutoID", "TransactionDateTime", True)
            _STN.AddTable(0, "tblStockTransactionD", "StockTransactionDAutoID", "StockTransactionMAutoID", "ItemName", True)

            ' LoadItems reads _MySTNDate, so it must run after that date is set above.
            LoadItems()
            LoadSTNItemMode()
            CreateVirtualTable()

            ' AddNew runs last because it queries _STN, which is created above.
            AddNew(Nothing, Nothing)

        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub

    Private Sub KeyOperations(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Try

            Select Case e.KeyCode
                Case Keys.Escape : Me.Close()
                Case e.Modifiers = Keys.Control And Keys.N : AddNew(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.S : UpdateData(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.R : ExploreReports(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.P : PrintSTN(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.T : ShowNoteTagForm(Nothing, Nothing)
                ' On Enter, the grid loads the selected row's item details, and each search or
                ' quantity box runs its own action and stops. Any other control gets a Tab, so
                ' Enter moves focus on.
                Case Keys.Enter
                    If dgvSTN.Focused = True Then
                        SetItemDetailsFromTable(Nothing, Nothing)
                    Else
                        If txtSearchItem.Focused = True Then SearchItemName(Nothing, Nothing) : Exit Sub
                        If txtDepartment.Focused = True Then SearchDepartment(Nothing, Nothing) : Exit Sub
                        If txtQuantity.Focused = True Then UpdateDetails(Nothing, Nothing) : Exit Sub
                        If txtSearch.Focused = True Then SearchSTN(Nothing, Nothing) : Exit Sub
                        SendKeys.Send("{TAB}")
                    End If
                Case Keys.F2 : SetDefaultFocus()
                Case Keys.F3 : txtSearch.Focus()
                Case e.Modifiers = Keys.Control And Keys.F5 'nothing
                Case Keys.F5 : SearchDepartment(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.F : SearchSTN(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.I : UpdateDetails(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.F7 : ShowItemDetailsClick(Nothing, Nothing)
                Case Keys.F7 : SearchItemName(Nothing, Nothing)
                Case Keys.F9 : StockTransferNoteClick(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.D : CopyDetails(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.D3, e.Modifiers = Keys.Control And Keys.NumPad3 : ModifySTNDate(Nothing, Nothing)
                Case e.Modifiers = Keys.Control And Keys.End : GoToLastSTN(Nothing, Nothing)
                ' F4 switches focus between the closing stock grid and the STN grid.
                Case Keys.F4
                    If dgvClosingStock.Focused = True Then
                        dgvSTN.Focus()
                    Else
                        dgvClosingStock.Focus()
                    End If
                Case Keys.Up, Keys.Down
                    If dgvClosingStock.Focused = True Then Exit Sub
                    If dgvSTN.Focused = True Then Exit Sub

            End Select

        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub

    Private Sub LoadItemClosingStock()

        Try
        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub

    Private Sub LoadItems()

        Try

            ' Clone copies only the schema, so _Items starts empty with dtItems' columns and
            ' ImportRow can fill it.
            _Items = dtItems.Clone

            ' DoEvents lets pending paint messages run before the wait indicator is shown.
            Application.DoEvents()

            ShowWait(objWaiting, True)

            If chkAllowNegativeStock.Checked = True Then

                For Each _dr As DataRow In dtItems.Rows
                    _Items.ImportRow(_dr)
                Next

            Else

                ' The balance query uses the day after the STN date; a note dated the 10th asks
                ' for balances with the 11th.
                Dim _dtDataTable As DataTable = _StoredProcedureClass.GetItemsClosingBalance(_MySTNDate.AddDays(1), MyLocation.LocationAutoID)

                For Each _dtRow As DataRow In _dtDataTable.Rows
                    ' Only items with a positive balance are kept. A balance of 0, a negative
                    ' value, or text that Val reads as 0 leaves the item out. The item is matched
                    ' on ItemMAutoID and SubItemID, the first match is imported, and no match is
                    ' skipped.
                    If Val(_dtRow.Item("ClosingBalance").ToString) > 0 Then
                        Dim dr() As DataRow = dtItems.Select("ItemMAutoID='" & _dtRow.Item("ItemMAutoID").ToString & "' AND SubItemID=" & _dtRow.Item("SubItemID") & "")
                        If dr.Length > 0 Then _Items.ImportRow(dr(0))
                    End If
                Next

            End If

            ShowWait(objWaiting, False)

        Catch ex As Exception
            ' The wait indicator is hidden on failure too, so it is never left showing.
            ShowWait(objWaiting, False)
            ShowError(Err)
        End Try

    End Sub

    Private Sub LoadSTNItemMode()

        Try

            _STNItemMode.Columns.Add("ModeID")
            _STNItemMode.Columns.Add("ModeTitle")

            Dim _ArrayList As New ArrayList

            With _ArrayList
                .Add("Unique")
                .Add("Overwrite")
                .Add("Append")
            End With

            ' Each title's list index becomes its ModeID: Unique 0, Overwrite 1, Append 2.
            For i = 0 To _ArrayList.Count - 1

                Dim _dr As DataRow = _STNItemMode.NewRow
                _dr.Item("ModeID") = i
                _dr.Item("ModeTitle") = _ArrayList.Item(i)

                _STNItemMode.Rows.Add(_dr)

            Next

        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub

    Private Sub AddNew(sender As Object, e As EventArgs) Handles lblAddNew.Click

        Try

            ' When _AutoSTN is set, the form is not reset; UpdateData makes the same check.
            If _AutoSTN = True Then Exit Sub

            ' Re-queries _STN and takes the master row before the controls are cleared for a new
            ' note.
            _STN.Query()
            _STN.GetRow("tblStockTransactionM")

            lblDepartmentSearch.Text = "Select Department [ F5 ]"
            lblDepartmentSearch.Tag = Nothing
            _STNNumber = Nothing
            lblStocktransferNote.Text = "Stock Transfer Note"
            lblStocktransferNote.Tag = Nothing
            ' Unique with Tag 0 matches ModeID 0 from LoadSTNItemMode.
            lblSTNItemMode.Text = "Unique"
            lblSTNItemMode.Tag = 0
            lblSTNValue.Text = "0.00"

            txtDepartment.Text = Nothing
            lblStatus.Text = Nothing
            txtSearch.Text = Nothing
            txtSearch.BackColor = DLLObjects.Skin.NarrationColor

            ClearDetailsControls()

            txtDepartment.Focus()
            lblTitle.Text = "STN : New [" & Format(_MyTodaysDate, "dd MMM yyyy") & "]"

        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub

    Private Sub UpdateData(sender As Object, e As EventArgs) Handles lblUpdate.Click

        Try

            ' The update right is checked first. The backdated right is asked for only when the
            ' STN date's date part is earlier than today's.
            If CheckAccessRight(AppEnums.AccessRights.STN_UPDATE, False) = False Then Exit Sub

            If _MySTNDate.Date < _MyTodaysDate.Date Then If CheckAccessRight(AppEnums.AccessRights.STN_BACKDATED_UPDATE, False) = False Then Exit Sub

            _StoredProcedureClass.LoadLastTransactionDates()

            ' LoadLastTransactionDates runs just before LastAuditDate is read. If that date is
            ' after today, the save stops with no message.
            If LastAuditDate.Date > _MyTodaysDate.Date Then Exit Sub

            If _AutoSTN = True Then Exit Sub

            lblStatus.Text = Nothing

            ' A disposal/scrap note needs a destination whose LocationCategoryID is 2. If no row
            ' is read, _LocationTypeID stays 0 and the department search reopens.
            If lblStocktransferNote.Tag = AppEnums.STN_TYPE.STN_DISPOSAL_SCRAP Then
                Dim _LocationTypeID As Integer
                _MySQL = "SELECT LocationCategoryID FROM tblLocation WHERE IsDeleted=0 AND LocationAutoID='" & Replace(CStr(lblDepartmentSearch.Tag), "'", "''") & "'"
                Dim dr As SqlDataReader = DLLObjects.DB.LoadDataReader(_MySQL)
                If dr.Read Then _LocationTypeID = Val(dr.Item("LocationCategoryID").ToString)
                dr.Close()
                If _LocationTypeID <> 2 Then SearchDepartment(Nothing, Nothing) : Exit Sub
            End If

            If lblStocktransferNote.Tag = AppEnums.STN_TYPE.STN_DEFAULT Then
                If lblDepartmentSearch.Tag = Nothing Then DisplayStatusMessage("Select the Department Name", lblStatus, Color.Red) : SearchDepartment(Nothing, Nothing) : Exit Sub
            End If

            ' Checks run in a set order: type-specific rules, then that a type is set, then that
            ' the grid has rows, each stopping with a red status message.
            If lblStocktransferNote.Tag = Nothing Then DisplayStatusMessage("Select STN Type", lblStatus, Color.Red) : StockTransferNoteClick(Nothing, Nothing) : Exit Sub
            If dgvSTN.RowCount = 0 Then DisplayStatusMessage("Add STN Details", lblStatus, Color.Red) : txtSearchItem.Focus() : Exit Sub

            ' For each row, the source balance plus that row's quantity must cover the summed
            ' TransactionNumber=0 quantity for the same item. For example, balance 5 plus row 3
            ' gives 8; if those rows total 10, the row is selected and the save stops.
            If chkAllowNegativeStock.Checked = False Then
                For Each oRow As DataGridViewRow In dgvSTN.Rows
                    Dim _Quantity As Double = GetSourceClosingBalance(oRow.Cells("colItemMAutoID").Value, oRow.Cells("colSubItemID").Value)
                    _Quantity += oRow.Cells("colTransactionQuantity").Value
                    If _Quantity < Val(dgvSTN.DataSource.Compute("SUM(TransactionQuantity)", "ItemMAutoID='" & oRow.Cells("colItemMAutoID").Value & "' AND SubItemID=" & oRow.Cells("colSubItemID").Value & " AND TransactionNumber=0 ").ToString) Then
                        dgvSTN.CurrentCell = oRow.Cells("colItemName")
                        dgvSTN.CurrentRow.Selected = True
                        DisplayStatusMessage("'" & oRow.Cells("colItemName").Value & "' Insufficient or Out of Stock", lblStatus, Color.Red)
                        Exit Sub
                    End If
                Next
            End If

            ShowWait(objWaiting, True)

            ' Runs between showing and hiding the wait indicator; if it throws, the Catch hides
            ' the indicator.
            SetDataToObject()

            ShowWait(objWaiting, False)

            ' The note value is the sum of TransactionValuation over the detail view, shown as an
            ' amount with 2 decimals.
            lblSTNValue.Text = FormatText(Val(_STN.BindView("tblStockTransactionD", "ItemName").ToTable.Compute("SUM(TransactionValuation)", "").ToString), FormatType.Amount, 2)

            lblTitle.Text = "STN : " & _STNNumber & " [" & FormatText(_MySTNDate, FormatType.ShortDate, 0) & "] "

            DisplayStatusMessage("STN " & _STNNumber & " Updated Successfully", lblStatus, Color.Green)

            ' Closing balances are refreshed after the save so the grids show the new stock.
            SetClosingBalance()

        Catch ex As Exception
            ShowWait(objWaiting, False)
            ShowError(Err)
        End Try

    End Sub

#End Region

End Class
