Imports LiveLineD20

''' <summary>The dashboard's alerts, each asked the way frmDashBoard asks it, on data the test makes at a location of its own.</summary>
Public Class DashboardTests
    Inherits ProgramTest

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets a location id of its own. Items
    ''' are named with it, which keeps both the report rows and the names from mixing with those of
    ''' other tests.
    ''' </summary>
    Private ReadOnly _Location As String = NewID()
    ''' <summary>
    ''' Purchases and transfers are dated by the local clock. The reports are asked as of _MyDate,
    ''' the server's clock.
    ''' </summary>
    Private ReadOnly _Today As Date = Date.Today
    ''' <summary>The "as on" date of the dashboard: the server's clock.</summary>
    Private ReadOnly _MyDate As Date = DLLObjects.DB.GetDateTime

    ''' <summary>An item with a stock level (opening balance and limits) at the test's location; gives its ItemMAutoID.</summary>
    Private Function MakeItem(Name As String, Opening As Double, Optional Minimum As Double = 0, Optional Reorder As Double = 0, Optional ShelfLife As Integer = 0) As String
        ' Three rows are linked by the new id and sub item 0: the master row, one detail row on
        ' price list 0 that carries the shelf life, and a stock level at the test's location. The
        ' stock level carries the library's year id for MyTodaysDate, the same id the other
        ' screens read with.
        Dim item As String = NewID()
        Sql("INSERT INTO tblItemM (ItemMAutoID, ItemName, ItemTypeID) VALUES (@p0, @p1, 4)", item, Name)
        Sql("INSERT INTO tblItemD (ItemDAutoID, ItemMAutoID, SubItemID, PriceListTitleID, ShelfLife) VALUES (@p0, @p1, 0, 0, @p2)", NewID(), item, ShelfLife)
        Sql("INSERT INTO tblStockLevel (StockLevelAutoID, ItemMAutoID, SubItemID, DepartmentAutoID, OpeningBalance, MinimumLevel, ReorderLevel, IsAvailable, YearID) VALUES (@p0, @p1, 0, @p2, @p3, @p4, @p5, 1, @p6)",
            NewID(), item, _Location, Opening, Minimum, Reorder, LiveLine20Functions.GetYearID(ApplicationEssential.MyTodaysDate, 4))
        Return item
    End Function

    Private Sub Purchase(Item As String, Quantity As Double, PurchaseDate As Date)
        ' The header and its one line share the new purchase id. The line's PurchaseQuantity and
        ' ApplicableQuantity both take Quantity, because @p3 is bound twice.
        Dim purchase As String = NewID()
        Sql("INSERT INTO tblPurchaseM (PurchaseMAutoID, PurchaseNumber, PurchaseDate, StoreAutoID, ReferenceTypeID) VALUES (@p0, 1, @p1, @p2, 1)", purchase, PurchaseDate, _Location)
        Sql("INSERT INTO tblPurchaseD (PurchaseDAutoID, PurchaseMAutoID, ItemMAutoID, SubItemID, PurchaseQuantity, ApplicableQuantity) VALUES (@p0, @p1, @p2, 0, @p3, @p3)", NewID(), purchase, Item, Quantity)
    End Sub

    Private Shared Function Names(Table As DataTable) As String()
        ' The names are sorted, so the asserts compare sets of items and do not depend on the
        ' report's row order.
        Return Table.Rows.Cast(Of DataRow).Select(Function(r) r("Full Item Name").ToString).OrderBy(Function(n) n).ToArray
    End Function

    <Fact>
    Public Sub BelowMinimumAndBelowReorderListOnlyTheItemsUnderTheirLevel()
        ' All three items have minimum 10 and reorder 5. Low at 3 is under both, Between at 7 is
        ' under the minimum only, and Enough at 20 is under neither. So the call with 5 returns
        ' Between and Low, and the call with 4 returns Low alone.
        Dim low As String = MakeItem("Low " & _Location, 3, 10, 5)
        MakeItem("Enough " & _Location, 20, 10, 5)
        MakeItem("Between " & _Location, 7, 10, 5)
        ' The stock statement takes its date as text, in the "dd MMM yyyy" form.
        Dim asOn As String = Format(_MyDate, "dd MMM yyyy")
        Assert.Equal({"Between " & _Location, "Low " & _Location}, Names(_MyReports.LoadStockStatementReport(asOn, _Location, 5)))
        Assert.Equal({"Low " & _Location}, Names(_MyReports.LoadStockStatementReport(asOn, _Location, 4)))

        ' On the dashboard, Load Reports again after a purchase shows the new count.
        Sql("INSERT INTO tblLocation (LocationAutoID, LocationType, LocationCategoryID, LocationTitle, Description) VALUES (@p0, 'Store', 0, @p0, 'test')", _Location)
        ' Module-level state is set up for the form: a fresh Settings, a Waiting object made only
        ' if none exists yet, and, after Show, the location made by this test. The first click on
        ' the loading caption therefore counts only this test's items.
        DefaultModule.objSetting = New Settings(NewID())
        If DefaultModule.objWaiting Is Nothing Then DefaultModule.objWaiting = New Waiting
        Using f As New frmDashBoard
            f.Show()
            DefaultModule.MyLocation = New LocationR(_Location)
            TestSupport.Click(f.lblLoadingCaption)
            ' Before the purchase, Low (3) and Between (7) are under 10. After 10 more of Low it
            ' stands at 3 + 10 = 13, so only Between is left and the count drops to 1.
            Assert.Equal("Below Minimum [ 2 ]", f.lblMinimumLevel.Text)
            Purchase(low, 10, _Today)
            TestSupport.Click(f.lblLoadingCaption)
            Assert.Equal("Below Minimum [ 1 ]", f.lblMinimumLevel.Text)
            NoErrors()
        End Using
    End Sub

    <Fact>
    Public Sub ExpiryListsStockWhoseShelfLifeEndsWithinTheWindow()
        ' Both items start at 0 and are bought yesterday. Milk's shelf life ends at yesterday + 3
        ' = today + 2, which falls inside the window. Rice's 300 days do not.
        Purchase(MakeItem("Milk " & _Location, 0, ShelfLife:=3), 4, _Today.AddDays(-1))
        Purchase(MakeItem("Rice " & _Location, 0, ShelfLife:=300), 4, _Today.AddDays(-1))
        Dim expiring As DataTable = _MyReports.LoadExpiryItemDetails(_MyDate, _Location)
        Assert.Equal({"Milk " & _Location}, Names(expiring))
        Assert.Equal(Format(_Today.AddDays(2), "dd MMM yyyy"), expiring.Rows(0)("Expiry Date"))
    End Sub

    <Fact>
    Public Sub NonMovingListsStockWithoutMovementsInThePeriod()
        MakeItem("Idle " & _Location, 5)
        Purchase(MakeItem("Busy " & _Location, 5), 1, _Today.AddDays(-10))
        MakeItem("Empty " & _Location, 0)
        ' The window runs from _MyDate shifted by NON_MOVING_PERIOD_MONTH months up to _MyDate.
        ' Busy moved 10 days ago. Empty has no stock. Only Idle, with 5 and no movement, is
        ' listed.
        Dim idle As DataTable = _MyReports.LoadNonMovingItems(Format(_MyDate.AddMonths(NON_MOVING_PERIOD_MONTH), "dd MMM yyyy"), Format(_MyDate, "dd MMM yyyy"), _Location)
        Assert.Equal({"Idle " & _Location}, Names(idle))
    End Sub

    <Fact>
    Public Sub SuspenseSumsTheAuditSuspenseTransfersOfTheLocation()
        Dim item As String = MakeItem("Lost " & _Location, 10)
        ' Each transaction moves 1.5 out of the location: two auto-suspense transfers and one
        ' scrap disposal. The expected 3.0 is 2 × 1.5, so the disposal's 1.5 must not be added.
        For Each type In {AppEnums.STN_TYPE.STN_AUTO_SUSPENSE, AppEnums.STN_TYPE.STN_AUTO_SUSPENSE, AppEnums.STN_TYPE.STN_AUTO_DISPOSAL_SCRAP}
            Dim stn As String = NewID()
            Sql("INSERT INTO tblStockTransactionM (StockTransactionMAutoID, TransactionDateTime, TransactionTypeID, SourceAutoID, DestinationAutoID) VALUES (@p0, @p1, @p2, @p3, 'SS')", stn, _Today, CInt(type), _Location)
            Sql("INSERT INTO tblStockTransactionD (StockTransactionDAutoID, StockTransactionMAutoID, ItemMAutoID, SubItemID, ItemName, TransactionQuantity) VALUES (@p0, @p1, @p2, 0, @p3, 1.5)", NewID(), stn, item, "Lost " & _Location)
        Next
        Dim suspense As DataTable = _MyReports.LoadSuspenseItem(_MyDate, _Location, 503)
        Assert.Equal(3.0, CDbl(suspense.Compute("SUM(Quantity)", "")))
    End Sub

    <Fact>
    Public Sub RefreshWritesTheClosingBalanceOfPurchasesAndTransfers()
        ' Opening 10, plus the purchase of 6, minus 4 sent out by the transfer from this location
        ' to another id, gives 12. UpdateStock20 must write that into
        ' tblStockLevel.ClosingBalance.
        Dim item As String = MakeItem("Flour " & _Location, 10)
        Purchase(item, 6, _Today)
        Dim stn As String = NewID()
        Sql("INSERT INTO tblStockTransactionM (StockTransactionMAutoID, TransactionDateTime, SourceAutoID, DestinationAutoID) VALUES (@p0, @p1, @p2, @p3)", stn, _Today, _Location, NewID())
        Sql("INSERT INTO tblStockTransactionD (StockTransactionDAutoID, StockTransactionMAutoID, ItemMAutoID, SubItemID, TransactionQuantity) VALUES (@p0, @p1, @p2, 0, 4)", NewID(), stn, item)
        _StoredProcedureClass.UpdateStock20(_Location, item, 0)
        Assert.Equal(12.0, CDbl(DLLObjects.DB.LoadDataTable("SELECT ClosingBalance FROM tblStockLevel WHERE ItemMAutoID='" & item & "'").Rows(0)(0)))
    End Sub
End Class
