' Shows a stock analysis for a date range: for each item, it lists opening balance, inward and
' outward quantities, closing balance, reorder level and minimum level. The grid runs in one of
' two modes. In location mode, lblLocation.Tag holds a location id and the grid lists every item
' there. In item mode, that Tag is Nothing, lblItemName.Tag holds an item id, and the grid lists
' that item in every location. The four Load methods fill the balance tables, then
' LoadStockAnalysisTable matches them row by row against _AllItems and BindDataToGrid binds the
' result. The four tables must therefore be loaded before any bind. The date range is read back
' from the text of the date labels, so those labels must always hold text that CDate can parse.
Imports LiveLineD20
Imports LiveLineD20.LiveLine20Functions
Imports LiveLineD20.DLLObjects
Public Class frmStockAnalysis
    ''' <summary>
    ''' Query text built and run only inside LoadAllItemsOfAllLocations.
    ''' </summary>
    Private _MySQL As String = Nothing
    ''' <summary>
    ''' Current location. It starts as DefaultModule.MyLocation, is replaced by ShowLocationSearch
    ''' and is cleared when the form closes.
    ''' </summary>
    Private _Location As LocationR

    ''' <summary>
    ''' Holds one row per item per location, with keys, titles and reorder and minimum levels. It is
    ''' loaded once at form load and drives the row list in both modes.
    ''' </summary>
    Private _AllItems As New DataTable
    ''' <summary>
    ''' Closing balances as of the From date, used as the opening figures. Like dtClosingBalance, it
    ''' keys location as DepartmentAutoID.
    ''' </summary>
    Dim dtOpeningBalance As New DataTable
    Dim dtClosingBalance As New DataTable
    ''' <summary>
    ''' Inward and outward tables key location as LocationAutoID, unlike the two balance tables.
    ''' </summary>
    Dim dtInwardQuantity As New DataTable
    Dim dtOutWardQuantity As New DataTable
    ''' <summary>
    ''' The dtItems row of the chosen item. ModifyDates reads it again in item mode to get
    ''' ItemMAutoID and SubItemID.
    ''' </summary>
    Dim MySelectedRow() As DataRow

    ''' <summary>
    ''' Server date read at load. It seeds the default range of month start to today.
    ''' </summary>
    Private _MyTodaysDate As Date
    '-----------------------------------------------
    Dim dtLocations As DataTable
    '=================================================================================================================

    Public Sub New()
        ' Loaded before InitializeComponent so ShowLocationSearch can match typed text against it.
        ' The user's own location is left out, so typing its name never gives a single direct
        ' match and falls through to the picker.
        dtLocations = DB.LoadDataTable("SELECT LocationAutoID,LocationTitle FROM tblLocation WHERE IsDeleted=0 AND LocationAutoID<>'" & MyLocation.LocationAutoID & _
                                      "'")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ApplySkin()
    End Sub
    ''' <summary>
    ''' Applies skin colours first, then sizes the panels and grid from the primary screen's working
    ''' width.
    ''' </summary>
    Private Sub ApplySkin()
        Skin.SkinForm(Me)
        Skin.SkinTitle(lblTitle)
        Skin.SkinLogo(picLogo)
        Skin.SkinPanel(pnlDisplayItems)
        Skin.SkinPanel(pnlTopLeft)
        Skin.SkinPanel(pnlTopRight)
        Skin.SkinGrid(Me.dgvStockAnalysis)
        Skin.SkinCellHeader(Me.lblClosingStockCaption)
        Skin.SkinCellHeader(Me.lblInwardQuantityCaption)
        Skin.SkinCellHeader(Me.lblItemNameCaption)
        Skin.SkinCellHeader(Me.lblMinimumLevelCaption)
        Skin.SkinCellHeader(Me.lblOpeningStockCaption)
        Skin.SkinCellHeader(Me.lblOutwardQuantityCaption)
        Skin.SkinCellHeader(Me.lblReorderCaption)
        Skin.SkinCellHeader(Me.lblItemUnitCaption)

        Me.lblFromDate.ForeColor = Skin.MySkin.TitleColor
        Me.lblToDate.ForeColor = Skin.MySkin.TitleColor
        Me.lblTo.ForeColor = Skin.MySkin.TitleColor
        Me.txtSearchItem.BackColor = Skin.MySkin.TextNarrationColor
        Me.txtSearchLocation.BackColor = Skin.MySkin.TextNarrationColor

        '----------------------------------
        Dim intWidth = Screen.PrimaryScreen.WorkingArea.Width - 46
        ' Panel width is the working area width minus 46 px, for example 1366 gives 1320.
        Me.pnlDisplayItems.Width = intWidth
        Dim intdgWidth As Integer = Me.pnlDisplayItems.Width - 10
        ' Col is one percent of the grid width, for example grid 1310 gives Col 13.1. The share
        ' for the item name (30) and the seven other columns (10 each) add up to 100, so the
        ' captions fill the grid width: 393 px for the name and 131 px for each other column.
        Dim Col As Double = intdgWidth / 100
        Dim leftPos As Integer = 5
        Dim Startpos As New Point(5, 5 + Me.lblItemNameCaption.Height)

        ' Reset to zero before the chain of SetCaptionPosition calls starts.
        TotalWidth = 0
        ' Each call gets the caption label, its percentage share, the current left edge and a grid
        ' column name. Its return value becomes the next caption's left edge, so the call order
        ' sets the left-to-right order of the captions.
        leftPos = SetCaptionPosition(Me.lblItemNameCaption, Col, 30, leftPos, "colResultTitle", Me.dgvStockAnalysis)
        leftPos = SetCaptionPosition(Me.lblItemUnitCaption, Col, 10, leftPos, "colUnit", Me.dgvStockAnalysis)
        leftPos = SetCaptionPosition(Me.lblOpeningStockCaption, Col, 10, leftPos, "colOpeningBalance", Me.dgvStockAnalysis)
        leftPos = SetCaptionPosition(Me.lblInwardQuantityCaption, Col, 10, leftPos, "colInwardQuantity", Me.dgvStockAnalysis)
        leftPos = SetCaptionPosition(Me.lblOutwardQuantityCaption, Col, 10, leftPos, "colOutwardQuantity", Me.dgvStockAnalysis)
        leftPos = SetCaptionPosition(Me.lblClosingStockCaption, Col, 10, leftPos, "colClosingBalance", Me.dgvStockAnalysis)
        leftPos = SetCaptionPosition(Me.lblReorderCaption, Col, 10, leftPos, "colreOrderLevel", Me.dgvStockAnalysis)
        leftPos = SetCaptionPosition(Me.lblMinimumLevelCaption, Col, 10, leftPos, "colMinimumLevel", Me.dgvStockAnalysis)
        Me.dgvStockAnalysis.Width = intdgWidth
        ' The grid fills the panel below the caption row and starts 5 px in, just under the
        ' captions.
        Me.dgvStockAnalysis.Height = Me.pnlDisplayItems.Height - (lblItemNameCaption.Height + 5)
        Me.dgvStockAnalysis.Location = Startpos


        ' The two top panels each take half the display panel less 5 px, and the right one starts
        ' 10 px past the left one. For example, panel 1320 gives width 655 and puts the right
        ' panel at the left panel's Left plus 665.
        Dim width As Integer = CType(Me.pnlDisplayItems.Width / 2 - 5, Integer)
        Me.pnlTopRight.Width = width
        Me.pnlTopLeft.Width = width
        Me.pnlTopRight.Left = width + 10 + Me.pnlTopLeft.Left

    End Sub
    ''' <summary>
    ''' Sets the default range and location mode, loads every table for all items and binds the grid
    ''' for the user's location.
    ''' </summary>
    Private Sub FormLoad( _
   ByVal sender As Object, _
   ByVal e As System.EventArgs _
   ) Handles Me.Load
        Try
            _Location = DefaultModule.MyLocation
            Me.Text = "Stock Analysis [" & CurrentUser.UserTitle & " : " & _Location.LocationTitle & "]"


            _MyTodaysDate = DB.GetDateTime
            ' Subtracting Day-1 days gives the first of the month. For example, the 17th gives
            ' AddDays(-16), which lands on the 1st.
            Me.lblFromDate.Text = Format(_MyTodaysDate.AddDays((_MyTodaysDate.Day * -1) + 1), "dd MMM yyyy")
            Me.lblToDate.Text = Format(_MyTodaysDate, "dd MMM yyyy")
            Me.lblLocation.Text = _Location.LocationTitle
            ' A non-Nothing Tag marks location mode for ModifyDates, the double-click drill and
            ' BindDataToGrid.
            Me.lblLocation.Tag = _Location.LocationAutoID

            ' Order matters: _AllItems and the four tables must be filled before BindDataToGrid
            ' reads them. Calling the Load methods with no arguments loads figures for all items.
            Call LoadAllItemsOfAllLocations()
            Call LoadOpeningBalance()
            Call LoadClosingBalance()
            Call LoadInwardQunatity()
            Call LoadOutWardQuantity()
            Application.DoEvents()

            Call BindDataToGrid(Me.lblLocation.Tag)
        Catch ex As Exception
            ' Hides the wait indicator so a failure does not leave it showing.
            Call ShowWait(objWaiting, False, "Please Wait ...")
            Call ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Form-wide shortcuts. Esc closes the form, F5 searches locations, F6 merges items, F7
    ''' searches items, Ctrl+R opens reports and Ctrl+E exports.
    ''' </summary>
    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Escape
                    Me.Close()
                Case Keys.F5 And e.Modifiers = Keys.Control
                Case Keys.F5
                    Me.ShowLocationSearch(Nothing, Nothing)
                Case Keys.F6
                    Me.MergeItem(Nothing, Nothing)
                Case Keys.F7
                    Me.ShowSearchItemName(Nothing, Nothing)
                Case Keys.F2
                    ' F2 switches focus between the location and item search boxes.
                    If Me.txtSearchLocation.Focused = True Then
                        Me.txtSearchItem.Focus()
                    Else
                        Me.txtSearchLocation.Focus()
                    End If
                Case Keys.R And e.Modifiers = Keys.Control
                    Me.ExploreReports(Nothing, Nothing)
                Case Keys.E And e.Modifiers = Keys.Control
                    Me.GetStockAnalysisReport(Nothing, Nothing)
                ' Enter runs the search for whichever search box has focus. Anywhere else it does
                ' nothing.
                Case Windows.Forms.Keys.Return
                    If Me.txtSearchItem.Focused = True Then
                        Me.ShowSearchItemName(Nothing, Nothing)
                        Exit Sub
                    End If
                    If Me.txtSearchLocation.Focused = True Then
                        Me.ShowLocationSearch(Nothing, Nothing)
                        Exit Sub
                    End If
                ' Ctrl+1 and Ctrl+2 edit the From and To dates, passing the label as sender
                ' because ModifyDates casts sender to Label.
                Case Keys.NumPad1 And e.Modifiers = Keys.Control, Keys.D1 And e.Modifiers = Keys.Control
                    Me.ModifyDates(Me.lblFromDate, Nothing)
                Case Keys.NumPad2 And e.Modifiers = Keys.Control, Keys.D2 And e.Modifiers = Keys.Control
                    Me.ModifyDates(Me.lblToDate, Nothing)
                ' Arrow keys and F4 hand focus to the grid so it can be browsed with the keyboard.
                Case Windows.Forms.Keys.Up, Windows.Forms.Keys.Down, Windows.Forms.Keys.F4
                    Me.dgvStockAnalysis.Focus()
            End Select
        Catch ex As Exception
            Call ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Fills _AllItems from stored query 112 by replacing its two placeholders. varItemType becomes
    ''' an ItemTypeID IN (1,3,5,4) filter, and varYearID becomes an AND YearID clause for the year
    ''' of ApplicationEssential.MyTodaysDate. On error, _AllItems keeps its previous contents, which
    ''' is empty at load.
    ''' </summary>
    Private Sub LoadAllItemsOfAllLocations()
        Try
            _MySQL = LoadQuery.GetQuery(112)
            Me._MySQL = _MySQL.Replace("varItemType", " ItemTypeID IN (" & 1 & "," & 3 & "," & 5 & "," & 4 & ")")
            _MySQL = _MySQL.Replace("varYearID", " AND YearID='" & LiveLineD20.LiveLine20Functions.GetYearID(ApplicationEssential.MyTodaysDate) & "'")
            _AllItems = DB.ExecuteQuery(_MySQL)
        Catch ex As Exception
            Call ShowError(Err())
        End Try

    End Sub
    ''' <summary>
    ''' The opening figure is the closing balance as of the From date. Nothing and -1 are the
    ''' defaults used when all items are needed, and an item's keys are passed when only that item
    ''' is shown.
    ''' </summary>
    Private Sub LoadOpeningBalance(Optional ByVal ItemMAutoID As String = Nothing, Optional ByVal SubItemID As Integer = -1)
        dtOpeningBalance = _StoredProcedureClass.GetItemsClosingBalance(CDate(Me.lblFromDate.Text), Nothing, ItemMAutoID, SubItemID)
    End Sub
    Private Sub LoadClosingBalance(Optional ByVal ItemMAutoID As String = Nothing, Optional ByVal SubItemID As Integer = -1)
        ' Asking for the day after the To date mirrors the opening call, which passes the From
        ' date itself, so movements on the To date fall inside the period. For example, To 17 Mar
        ' asks for 18 Mar.
        dtClosingBalance = _StoredProcedureClass.GetItemsClosingBalance(CDate(Me.lblToDate.Text).AddDays(1), Nothing, ItemMAutoID, SubItemID)
    End Sub
    Private Sub LoadInwardQunatity(Optional ByVal ItemMAutoID As String = Nothing, Optional ByVal SubItemID As Integer = -1)
        ' Inward movements between the From and To dates, optionally for one item.
        dtInwardQuantity = _StoredProcedureClass.GetItemsInwardQuantity(CDate(Me.lblFromDate.Text), CDate(Me.lblToDate.Text), Nothing, ItemMAutoID, SubItemID)
    End Sub
    Private Sub LoadOutWardQuantity(Optional ByVal ItemMAutoID As String = Nothing, Optional ByVal SubItemID As Integer = -1)
        ' Outward movements between the From and To dates, optionally for one item.
        dtOutWardQuantity = _StoredProcedureClass.GetItemsOutwardQuantity(CDate(Me.lblFromDate.Text), CDate(Me.lblToDate.Text), Nothing, ItemMAutoID, SubItemID)
    End Sub
    ''' <summary>
    ''' Opens the report explorer modally and leaves this form's state unchanged.
    ''' </summary>
    Private Sub ExploreReports(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblReport.Click
        Dim objQuantity As New frmStockAnalysisReport
        objQuantity.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs only when ApplicationEssential.ModifyDate reports a change. It then reloads the four
    ''' tables, for the selected item or for all items, and rebinds in the current mode.
    ''' </summary>
    Private Sub ModifyDates(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFromDate.Click, lblToDate.Click
        Try
            Dim lbl As Label = CType(sender, Label)
            If ApplicationEssential.ModifyDate(lbl) Then
                If Me.lblItemName.Tag <> Nothing Then
                    ' Finds the item's master keys in dtItems from the ItemAutoID kept in
                    ' lblItemName.Tag.
                    MySelectedRow = DefaultModule.dtItems.Select("ItemAutoID='" & Me.lblItemName.Tag & "'")
                    Call LoadOpeningBalance(MySelectedRow(0)("ItemMAutoID"), MySelectedRow(0)("SubItemID"))
                    Call LoadClosingBalance(MySelectedRow(0)("ItemMAutoID"), MySelectedRow(0)("SubItemID"))
                    Call LoadInwardQunatity(MySelectedRow(0)("ItemMAutoID"), MySelectedRow(0)("SubItemID"))
                    Call LoadOutWardQuantity(MySelectedRow(0)("ItemMAutoID"), MySelectedRow(0)("SubItemID"))
                Else
                    Call LoadOpeningBalance()
                    Call LoadClosingBalance()
                    Call LoadInwardQunatity()
                    Call LoadOutWardQuantity()
                End If
                ' The mode decides the bind. Item mode reuses MySelectedRow from the lookup above.
                If Me.lblLocation.Tag <> Nothing Then
                    Call BindDataToGrid(Me.lblLocation.Tag)
                Else
                    Call BindDataToGrid(ItemMAutoID:=MySelectedRow(0)("ItemMAutoID"), SubItemID:=MySelectedRow(0)("SubItemID"))
                End If
            End If
        Catch ex As Exception
            Call ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Finds an item by name. Exactly one match is used directly; otherwise
    ''' DefaultModule.SetItemInfo is called with the typed text. A chosen item switches the form to
    ''' item mode with tables filtered to that item.
    ''' </summary>
    Private Sub ShowSearchItemName(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblItemName.Click
        Try
            Dim MyFoundItems As DataRow()
            Dim MyItem As New MyItem
            ' Doubling single quotes keeps the filter expression valid, for example Baker's
            ' becomes Baker''s.
            MyFoundItems = DefaultModule.dtItems.Select("ItemName LIKE '%" & Me.txtSearchItem.Text.Trim.ToString.Replace("'", "''") & "%'")
            If MyFoundItems.Length = 1 Then
                MyItem.AutoID = MyFoundItems(0).Item("ItemAutoID").ToString
                MyItem.Title = MyFoundItems(0).Item("FullItemName").ToString

            Else
                MyItem = DefaultModule.SetItemInfo(False, Nothing, Me.txtSearchItem.Text.Trim)
            End If
            ' An AutoID of Nothing means no item was chosen, and the form stays as it was.
            If MyItem.AutoID <> Nothing Then
                Me.lblItemName.Text = MyItem.Title
                Me.lblItemName.Tag = MyItem.AutoID
                ' Clearing the location Tag puts the form in item mode for later date changes and
                ' drills.
                Me.lblLocation.Text = "All Locations"
                Me.lblLocation.Tag = Nothing

                ' The four tables now hold only this item's figures, so a later switch back to
                ' location mode must reload them.
                MySelectedRow = DefaultModule.dtItems.Select("ItemAutoID='" & Me.lblItemName.Tag & "'")
                Call LoadOpeningBalance(MySelectedRow(0)("ItemMAutoID"), MySelectedRow(0)("SubItemID"))
                Call LoadClosingBalance(MySelectedRow(0)("ItemMAutoID"), MySelectedRow(0)("SubItemID"))
                Call LoadInwardQunatity(MySelectedRow(0)("ItemMAutoID"), MySelectedRow(0)("SubItemID"))
                Call LoadOutWardQuantity(MySelectedRow(0)("ItemMAutoID"), MySelectedRow(0)("SubItemID"))
                Call BindDataToGrid(ItemMAutoID:=MySelectedRow(0)("ItemMAutoID"), SubItemID:=MySelectedRow(0)("SubItemID"))
            End If
        Catch ex As Exception
            Call ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' A LocationAutoID gives location mode with the title showing the item count. Otherwise the
    ''' item's keys give item mode with the title showing the location count.
    ''' </summary>
    Private Sub BindDataToGrid(Optional ByVal LocationAutoID As String = Nothing, Optional ByVal ItemMAutoID As String = Nothing, Optional ByVal SubItemID As Integer = -1)
        Try
            Dim dtStockAnalysis As New DataTable
            If LocationAutoID <> Nothing Then
                dtStockAnalysis = LoadStockAnalysisTable(LocationAutoID)
                Me.lblTitle.Text = "Stock Analysis @ " & Me.lblLocation.Text & " [ All " & dtStockAnalysis.Rows.Count.ToString & " Item(s) ]"
            Else
                ' Passing "" takes the item branch of LoadStockAnalysisTable, because VB string
                ' comparison treats "" as equal to Nothing.
                dtStockAnalysis = LoadStockAnalysisTable("", ItemMAutoID, SubItemID)
                Me.lblTitle.Text = "Stock Analysis @ All " & dtStockAnalysis.Rows.Count.ToString & " Locations [ " & Me.lblItemName.Text & " ]"
            End If
            ' Each bind replaces the data source with a new table, and the export reads it back as
            ' a DataTable.
            Me.dgvStockAnalysis.DataSource = dtStockAnalysis
        Catch ex As Exception
            Call ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Finds a location by name. A single match in dtLocations is used directly; otherwise the
    ''' DefaultModule.SelectLocation picker opens. If no id comes back, _Location keeps its previous
    ''' value and the grid is reloaded for it.
    ''' </summary>
    Private Sub ShowLocationSearch(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click, lblLocation.Click
        Try
            Dim FoundLocations As DataRow()
            FoundLocations = dtLocations.Select("LocationTitle LIKE '%" & Me.txtSearchLocation.Text.Trim.ToString.Replace("'", "''") & "%'")
            Dim strLocationAutoID As String = Nothing
            If FoundLocations.Length = 1 Then
                strLocationAutoID = FoundLocations(0).Item("LocationAutoID").ToString
            Else
                strLocationAutoID = DefaultModule.SelectLocation(DefaultModule.MyLocation.LocationAutoID)
            End If
            If strLocationAutoID <> Nothing Then _Location = New LocationR(strLocationAutoID)

            ' Temporary title that BindDataToGrid overwrites once the grid is filled.
            Me.lblTitle.Text = "Analysing Stock ... Please wait ..."
            If _Location.LocationAutoID <> Nothing Then

                Me.lblLocation.Text = _Location.LocationTitle
                Me.lblLocation.Tag = _Location.LocationAutoID
                ' Clearing the item Tag ends item mode.
                Me.lblItemName.Text = "All Items"
                Me.lblItemName.Tag = Nothing

                ' Reloads all items because item mode may have left the tables filtered to one
                ' item.
                Call LoadOpeningBalance()
                Call LoadClosingBalance()
                Call LoadInwardQunatity()
                Call LoadOutWardQuantity()

                Call BindDataToGrid(Me.lblLocation.Tag)
            End If
        Catch ex As Exception
            Call ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new table with one row per matching _AllItems row. Each row gets its unit, its
    ''' levels from _AllItems, and its balances from the four tables, using the first row that
    ''' matches location, item and sub-item. Location mode sorts by ItemName and shows the item name
    ''' as ResultTitle; item mode sorts by LocationTitle and shows the location title. On error it
    ''' returns the rows built so far.
    ''' </summary>
    Private Function LoadStockAnalysisTable( _
    Optional ByVal LocationAutoID As String = Nothing, _
    Optional ByVal ItemMAutoID As String = Nothing, _
    Optional ByVal SubItemID As Integer = -1 _
        ) As DataTable
        Dim dtStockAnalysis As New DataTable
        Try
            '======================================---------------------------====================

            Application.DoEvents()
            Call ShowWait(objWaiting, True, "Please Wait ...")
            ' Shows a wait message while the row-by-row matching runs.
            objWaiting.SetMessage = "Analysing Stock ... Please wait ..."


            '--Declare Columns
            dtStockAnalysis.Columns.Add("LocationAutoID", Type.GetType("System.String"))
            dtStockAnalysis.Columns.Add("ItemMAutoID", Type.GetType("System.String"))
            ' SubItemID is Int32 so it matches the numeric, unquoted SubItemID in the filters
            ' below.
            dtStockAnalysis.Columns.Add("SubItemID", Type.GetType("System.Int32"))
            dtStockAnalysis.Columns.Add("LocationTitle", Type.GetType("System.String"))
            dtStockAnalysis.Columns.Add("ItemName", Type.GetType("System.String"))
            dtStockAnalysis.Columns.Add("ResultTitle", Type.GetType("System.String"))
            dtStockAnalysis.Columns.Add("Unit", Type.GetType("System.String"))
            dtStockAnalysis.Columns.Add("OpeningBalance", Type.GetType("System.Double"))
            dtStockAnalysis.Columns.Add("InwardQuantity", Type.GetType("System.Double"))
            dtStockAnalysis.Columns.Add("OutwardQuantity", Type.GetType("System.Double"))
            dtStockAnalysis.Columns.Add("ClosingBalance", Type.GetType("System.Double"))
            dtStockAnalysis.Columns.Add("ReorderLevel", Type.GetType("System.Double"))
            dtStockAnalysis.Columns.Add("MinimumLevel", Type.GetType("System.Double"))
            '-------------------------------------------------------------------------------------
            Dim ItemSearch As DataRow()
            Dim ItemSelected As DataRow
            Dim ItemSearchUnits As DataRow()
            Dim ItemSelectedUnit As DataRow
            Dim Row As DataRow
            If LocationAutoID <> Nothing Then
                ' Every item stocked at the given location, ordered by item name.
                ItemSearch = _AllItems.Select("LocationAutoID='" & LocationAutoID & "'", "ItemName")
                For i As Integer = 0 To ItemSearch.Length - 1
                    ItemSelected = ItemSearch(i)
                    Row = dtStockAnalysis.NewRow
                    With Row
                        .Item("LocationAutoID") = ItemSelected.Item("LocationAutoID").ToString
                        .Item("ItemMAutoID") = ItemSelected.Item("ItemMAutoID").ToString
                        .Item("SubItemID") = ItemSelected.Item("SubItemID")
                        .Item("LocationTitle") = ItemSelected.Item("LocationTitle").ToString
                        .Item("ItemName") = ItemSelected.Item("ItemName").ToString
                        ' With the location fixed, the item name is the row title.
                        .Item("ResultTitle") = ItemSelected.Item("ItemName").ToString

                        '--Assign Unit attributes==
                        Call GetItemApplicablePurchaseInfo(ItemSelected.Item("ItemMAutoID").ToString, ItemSelected.Item("SubItemID"))
                        ' GetItemApplicablePurchaseInfo fills the shared
                        ' DefaultModule.MyItemApplicablePurchaseInformation, so it must be read
                        ' right after the call and before the next item overwrites it.
                        .Item("Unit") = DefaultModule.MyItemApplicablePurchaseInformation.LastApplicableUOMTitle

                        '--Assign Reorderlevel and Minimun level info
                        ItemSearchUnits = _AllItems.Select("LocationAutoID='" & ItemSelected.Item("LocationAutoID").ToString & "' AND ItemMAutoID='" & ItemSelected.Item("ItemMAutoID").ToString & "' AND SubItemID=" & ItemSelected.Item("SubItemID") & "")

                        ' The row being processed matches its own keys, so this lookup normally
                        ' finds at least that row.
                        If ItemSearchUnits.Length > 0 Then
                            ItemSelectedUnit = ItemSearchUnits(0)
                            ' Val reads the text form, so empty or DBNull gives 0, and Math.Round
                            ' keeps two places. For example, 7.456 becomes 7.46.
                            .Item("ReorderLevel") = Math.Round(Val(ItemSelectedUnit.Item("ReorderLevel").ToString), 2)
                            .Item("MinimumLevel") = Math.Round(Val(ItemSelectedUnit.Item("MinimumLevel").ToString), 2)
                        Else
                            .Item("ReorderLevel") = 0
                            .Item("MinimumLevel") = 0
                        End If


                        '--Assign Openinig Balance 
                        ItemSearchUnits = dtOpeningBalance.Select("DepartmentAutoID='" & ItemSelected.Item("LocationAutoID").ToString & "' AND ItemMAutoID='" & ItemSelected.Item("ItemMAutoID").ToString & "' AND SubItemID=" & ItemSelected.Item("SubItemID") & "")


                        ' The balance tables name the location DepartmentAutoID, and the opening
                        ' figure is their ClosingBalance column as of the From date.
                        If ItemSearchUnits.Length > 0 Then
                            ItemSelectedUnit = ItemSearchUnits(0)
                            ' With no match, OpeningBalance stays DBNull and shows blank, whereas
                            ' inward and outward fall back to 0.
                            .Item("OpeningBalance") = Math.Round(Val(ItemSelectedUnit.Item("ClosingBalance").ToString), 2)

                        End If


                        '--Assign ClosingBalance 
                        ItemSearchUnits = dtClosingBalance.Select("DepartmentAutoID='" & ItemSelected.Item("LocationAutoID").ToString & "' AND ItemMAutoID='" & ItemSelected.Item("ItemMAutoID").ToString & "' AND SubItemID=" & ItemSelected.Item("SubItemID") & "")

                        ' With no match, ClosingBalance also stays DBNull.
                        If ItemSearchUnits.Length > 0 Then
                            ItemSelectedUnit = ItemSearchUnits(0)
                            .Item("ClosingBalance") = Math.Round(Val(ItemSelectedUnit.Item("ClosingBalance").ToString), 2)
                        End If


                        '--Assign InwardQuantity 
                        ItemSearchUnits = dtInwardQuantity.Select("LocationAutoID='" & ItemSelected.Item("LocationAutoID").ToString & "' AND ItemMAutoID='" & ItemSelected.Item("ItemMAutoID").ToString & "' AND SubItemID=" & ItemSelected.Item("SubItemID") & "")

                        ' With no match, the quantity is set to 0 rather than left blank.
                        If ItemSearchUnits.Length > 0 Then
                            ItemSelectedUnit = ItemSearchUnits(0)
                            .Item("InwardQuantity") = Math.Round(Val(ItemSelectedUnit.Item("InwardQuantity").ToString), 2)
                        Else
                            .Item("InwardQuantity") = 0
                        End If


                        '--Assign OutwardQuantity 
                        ItemSearchUnits = dtOutWardQuantity.Select("LocationAutoID='" & ItemSelected.Item("LocationAutoID").ToString & "' AND ItemMAutoID='" & ItemSelected.Item("ItemMAutoID").ToString & "' AND SubItemID=" & ItemSelected.Item("SubItemID") & "")

                        ' The outward quantity is looked up the same way, with 0 when absent.
                        If ItemSearchUnits.Length > 0 Then
                            ItemSelectedUnit = ItemSearchUnits(0)
                            .Item("OutwardQuantity") = Math.Round(Val(ItemSelectedUnit.Item("OutwardQuantity").ToString), 2)
                        Else
                            .Item("OutwardQuantity") = 0
                        End If

                    End With
                    dtStockAnalysis.Rows.Add(Row)
                Next
            Else
                ' The one item in every location, ordered by location title. SubItemID goes into
                ' the filter unquoted as a number.
                ItemSearch = _AllItems.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID & "", "LocationTitle")
                For i As Integer = 0 To ItemSearch.Length - 1
                    ItemSelected = ItemSearch(i)
                    Row = dtStockAnalysis.NewRow
                    With Row
                        .Item("LocationAutoID") = ItemSelected.Item("LocationAutoID").ToString
                        .Item("ItemMAutoID") = ItemSelected.Item("ItemMAutoID").ToString
                        .Item("SubItemID") = ItemSelected.Item("SubItemID")
                        .Item("LocationTitle") = ItemSelected.Item("LocationTitle").ToString
                        '--Assign Unit attributes==
                        Call GetItemApplicablePurchaseInfo(ItemSelected.Item("ItemMAutoID").ToString, ItemSelected.Item("SubItemID"))
                        .Item("Unit") = DefaultModule.MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                        .Item("ItemName") = ItemSelected.Item("ItemName").ToString
                        ' With the item fixed, the location title is the row title.
                        .Item("ResultTitle") = ItemSelected.Item("LocationTitle").ToString

                        '--Assign Reorderlevel and Minimun level info


                        ItemSearchUnits = _AllItems.Select("LocationAutoID='" & ItemSelected.Item("LocationAutoID").ToString & "' AND ItemMAutoID='" & ItemSelected.Item("ItemMAutoID").ToString & "' AND SubItemID=" & ItemSelected.Item("SubItemID") & "")

                        ' In this branch a missing match leaves the two levels DBNull rather than
                        ' 0.
                        If ItemSearchUnits.Length > 0 Then
                            ItemSelectedUnit = ItemSearchUnits(0)
                            .Item("ReorderLevel") = Math.Round(Val(ItemSelectedUnit.Item("ReorderLevel").ToString), 2)
                            .Item("MinimumLevel") = Math.Round(Val(ItemSelectedUnit.Item("MinimumLevel").ToString), 2)

                        End If


                        '--Assign Openinig Balance 

                        ItemSearchUnits = dtOpeningBalance.Select("DepartmentAutoID='" & ItemSelected.Item("LocationAutoID").ToString & "' AND ItemMAutoID='" & ItemSelected.Item("ItemMAutoID").ToString & "' AND SubItemID=" & ItemSelected.Item("SubItemID") & "")

                        If ItemSearchUnits.Length > 0 Then
                            ItemSelectedUnit = ItemSearchUnits(0)
                            .Item("OpeningBalance") = Math.Round(Val(ItemSelectedUnit.Item("ClosingBalance").ToString), 2)

                        End If


                        '--Assign ClosingBalance 

                        ItemSearchUnits = dtClosingBalance.Select("DepartmentAutoID='" & ItemSelected.Item("LocationAutoID").ToString & "' AND ItemMAutoID='" & ItemSelected.Item("ItemMAutoID").ToString & "' AND SubItemID=" & ItemSelected.Item("SubItemID") & "")

                        If ItemSearchUnits.Length > 0 Then
                            ItemSelectedUnit = ItemSearchUnits(0)
                            .Item("ClosingBalance") = Math.Round(Val(ItemSelectedUnit.Item("ClosingBalance").ToString), 2)

                        End If


                        '--Assign InwardQuantity 

                        ItemSearchUnits = dtInwardQuantity.Select("LocationAutoID='" & ItemSelected.Item("LocationAutoID").ToString & "' AND ItemMAutoID='" & ItemSelected.Item("ItemMAutoID").ToString & "' AND SubItemID=" & ItemSelected.Item("SubItemID") & "")


                        ' As in the location branch, a missing inward or outward figure becomes 0.
                        If ItemSearchUnits.Length > 0 Then
                            ItemSelectedUnit = ItemSearchUnits(0)
                            .Item("InwardQuantity") = Math.Round(Val(ItemSelectedUnit.Item("InwardQuantity").ToString), 2)
                        Else
                            .Item("InwardQuantity") = 0
                        End If


                        '--Assign OutwardQuantity 
                        ItemSearchUnits = dtOutWardQuantity.Select("LocationAutoID='" & ItemSelected.Item("LocationAutoID").ToString & "' AND ItemMAutoID='" & ItemSelected.Item("ItemMAutoID").ToString & "' AND SubItemID=" & ItemSelected.Item("SubItemID") & "")

                        If ItemSearchUnits.Length > 0 Then
                            ItemSelectedUnit = ItemSearchUnits(0)
                            .Item("OutwardQuantity") = Math.Round(Val(ItemSelectedUnit.Item("OutwardQuantity").ToString), 2)
                        Else
                            .Item("OutwardQuantity") = 0
                        End If
                    End With
                    dtStockAnalysis.Rows.Add(Row)
                Next
            End If
            ' Hides the wait indicator on the normal path before returning.
            Call ShowWait(objWaiting, False, "Please Wait ...")
            Return dtStockAnalysis
        Catch ex As Exception
            Call ShowWait(objWaiting, False, "Please Wait ...")
            Call ShowError(Err())
        End Try
        ' Reached only after an error. The caller still gets a table, holding whatever rows were
        ' added.
        Return dtStockAnalysis
    End Function

    ''' <summary>
    ''' Drills across modes. In location mode, a double-click opens the clicked item across all
    ''' locations; in item mode, it opens the clicked location with all items.
    ''' </summary>
    Private Sub dgvStockAnalysis_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvStockAnalysis.DoubleClick
        Try
            Dim ItemMAutoID As String, LocationAutoID As String
            Dim SubItemID As Integer
            ' An empty grid has no current row, so it stops here.
            If Me.dgvStockAnalysis.RowCount = 0 Then Exit Sub
            If Me.lblLocation.Tag <> Nothing Then
                ItemMAutoID = Me.dgvStockAnalysis.Item("colItemMAutoID", Me.dgvStockAnalysis.CurrentRow.Index).Value.ToString
                SubItemID = Val(Me.dgvStockAnalysis.Item("colSubItemID", Me.dgvStockAnalysis.CurrentRow.Index).Value)
                Me.lblItemName.Text = Me.dgvStockAnalysis.Item("colItemName", Me.dgvStockAnalysis.CurrentRow.Index).Value.ToString
                ' Stores the ItemAutoID so ModifyDates can find the item later. An item absent
                ' from dtItems makes the index 0 lookup raise, and the handler below shows the
                ' error.
                Me.lblItemName.Tag = DefaultModule.dtItems.Select("ItemMAutoID='" & ItemMAutoID & "' AND SubItemID=" & SubItemID)(0)("ItemAutoID")
                Me.lblLocation.Text = "All Locations"
                Me.lblLocation.Tag = Nothing

                ' The tables are not reloaded here. In location mode they already hold every
                ' item's figures, including this one.
                Call BindDataToGrid(ItemMAutoID:=ItemMAutoID, SubItemID:=SubItemID)
            Else
                ' Item mode: switch to the location held in the clicked row.
                LocationAutoID = Me.dgvStockAnalysis.Item("colLocationAutoID", Me.dgvStockAnalysis.CurrentRow.Index).Value.ToString
                Me.lblLocation.Text = Me.dgvStockAnalysis.Item("colLocationTitle", Me.dgvStockAnalysis.CurrentRow.Index).Value.ToString
                Me.lblLocation.Tag = LocationAutoID
                Me.lblItemName.Text = "All Items"
                Me.lblItemName.Tag = Nothing

                ' The tables may hold one item's figures only (after an item search or a date
                ' change in item mode), so they are reloaded for all items.
                Call LoadOpeningBalance()
                Call LoadClosingBalance()
                Call LoadInwardQunatity()
                Call LoadOutWardQuantity()
                Call BindDataToGrid(Me.lblLocation.Tag)

            End If
        Catch ex As Exception
            Call ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Delegates merging entirely to DefaultModule.ItemMerge and does not refresh the grid.
    ''' </summary>
    Private Sub MergeItem(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblItemMerge.Click
        DefaultModule.ItemMerge()
    End Sub
    Private Sub Recalulate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRecalulate.Click
        Try
        Catch ex As Exception
            Call ShowWait(objWaiting, False, "Please Wait ...")
            Call ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Each caption label's Tag must name a grid column. Every click sorts that column ascending,
    ''' so clicking again does not reverse the order.
    ''' </summary>
    Private Sub Sorting(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClosingStockCaption.Click, lblInwardQuantityCaption.Click, lblItemNameCaption.Click, lblMinimumLevelCaption.Click, lblOpeningStockCaption.Click, lblOutwardQuantityCaption.Click, lblReorderCaption.Click, lblItemUnitCaption.Click
        Me.dgvStockAnalysis.Sort(Me.dgvStockAnalysis.Columns.Item(CType(sender, Label).Tag), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    ''' <summary>
    ''' Exports the grid as CSV. An empty grid shows a message instead. The bound table is copied,
    ''' its key and helper columns are dropped, and the rest are renamed to short headers: Title,
    ''' Unit, Opening, Inward, Outward, Closing, Reorder and Minimum.
    ''' </summary>
    Private Sub GetStockAnalysisReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStockAnalysisReport.Click
        Try
            If Me.dgvStockAnalysis.Rows.Count = 0 Then
                ' Hides any wait indicator before the modal message.
                Call ShowWait(objWaiting, False, "Please Wait ...")
                Dim MyInfomation As New MessageBox2("No results were found for specified criteria." & ControlChars.NewLine & ControlChars.NewLine & _
                                                   "Revise dates or other filters applicable and try again.", "No results were found", MessageBox2.MessageIcons.Information)
                MyInfomation.ShowDialog()
                Exit Sub
            End If
            Application.DoEvents()
            Call ShowWait(objWaiting, True, "Please Wait ...")

            Dim dtExcelData As DataTable = DirectCast(Me.dgvStockAnalysis.DataSource, DataTable)
            ' Clone copies only the schema and ImportRow copies the rows, so removing columns does
            ' not change the table bound to the grid.
            Dim dtSavedFormat As DataTable = dtExcelData.Clone
            For Each Row As DataRow In dtExcelData.Rows
                dtSavedFormat.ImportRow(Row)
            Next
            '---------------------------------------------
            dtSavedFormat.Columns.Remove("LocationAutoID")
            dtSavedFormat.Columns.Remove("ItemMAutoID")
            dtSavedFormat.Columns.Remove("SubItemID")
            dtSavedFormat.Columns.Remove("LocationTitle")
            dtSavedFormat.Columns.Remove("ItemName")
            ' ResultTitle already holds the item or location name, depending on mode, so it
            ' becomes the single Title column.
            dtSavedFormat.Columns("ResultTitle").ColumnName = "Title"
            dtSavedFormat.Columns("OpeningBalance").ColumnName = "Opening"
            dtSavedFormat.Columns("InwardQuantity").ColumnName = "Inward"
            dtSavedFormat.Columns("OutwardQuantity").ColumnName = "Outward"
            dtSavedFormat.Columns("ClosingBalance").ColumnName = "Closing"
            dtSavedFormat.Columns("ReorderLevel").ColumnName = "Reorder"
            dtSavedFormat.Columns("MinimumLevel").ColumnName = "Minimum"

            Call ShowWait(objWaiting, False, "Please Wait ...")
            ' The file name and heading come from the grid title, such as "Stock Analysis @ Main
            ' Store [ All 42 Item(s) ].CSV", with the date range as a sub-heading line.
            DB.ExportCSV(dtSavedFormat, Me.lblTitle.Text & ".CSV", Me.lblTitle.Text, "Between " & Me.lblFromDate.Text & " - " & Me.lblToDate.Text & vbNewLine)


        Catch ex As Exception
            Call ShowWait(objWaiting, False, "Please Wait ...")
            Call ShowError(Err())
        End Try
    End Sub

    Private Sub CloseFormEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Drops the reference to the current location when the form closes.
            _Location = Nothing

        Catch ex As Exception
            Call ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Closes the form; FormClosed then clears _Location.
    ''' </summary>
    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub

End Class
