Imports System.Reflection
Imports LiveLineD20

''' <summary>
''' Stock levels (frmStockLevel), the stock audit and its roll back (frmStockAudit), and the stock
''' analysis (frmStockAnalysis), driven through the forms against the running stand-in. Each test
''' works in a location of its own, with its own items.
''' </summary>
Public Class StockTests
    Inherits ProgramTest
    ''' <summary>
    ''' A fresh GUID for each test instance becomes this test's store ID, so the rows it inserts and
    ''' the queries it filters by this ID stay apart from other tests' data.
    ''' </summary>
    Private ReadOnly _Store As String = NewID()

    ''' <summary>
    ''' ProgramTest's constructor runs before this one and resets TestSupport, which starts the
    ''' dialog timer and sets the connection string that the database calls below need.
    ''' </summary>
    Public Sub New()
        SignInAsAdministrator()
        ApplicationEssential.MyTodaysDate = DLLObjects.DB.GetDateTime
        If DefaultModule.objWaiting Is Nothing Then DefaultModule.objWaiting = New Waiting
        Sql("INSERT INTO tblLocation (LocationAutoID, LocationType, LocationCategoryID, LocationTitle, Description) VALUES (@p0, 'Store', 0, @p1, 'test')", _Store, "Store " & _Store)
        ' The forms work in the program's current location, so pointing it at the new store keeps
        ' each grid to this test's items.
        DefaultModule.MyLocation = New LocationR(_Store)
    End Sub

    <Fact>
    Public Sub LevelsAreSavedInOrderAndRefusedOutOfOrder()
        Dim rice As String = NewItem("Rice")
        Using f As New frmStockLevel
            f.Show()
            Dim r As DataGridViewRow = GridRow(f.dgvSearchResult, "colItemMAutoID", rice)
            ' These levels are accepted: buffer 5 ≤ reorder 10 ≤ minimum 20 ≤ maximum 50. Each
            ' refusal below breaks exactly one of those steps.
            SetLevels(r, 10, 5, 10, 20, 50)
            r.Cells("colRackReference").Value = "A1"
            Click(f.lblUpdate)
            Assert.Equal("Stock Level Updated Successfully.", f.lblStatus.Text)
            r.Cells("colRackReference").Value = "A2"
            Click(f.lblUpdate)
            Assert.Equal("Stock Level Updated Successfully.", f.lblStatus.Text)
            ' A click on the item's name leaves its availability alone.
            f.dgvSearchResult.CurrentCell = r.Cells("colItemName")
            ' Setting CurrentCell does not raise the content-click event, so the protected handler
            ' is invoked directly. Availability was ticked by SetLevels, and it must still be
            ' ticked afterwards.
            GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgvSearchResult, {New DataGridViewCellEventArgs(r.Cells("colItemName").ColumnIndex, r.Index)})
            Assert.True(CBool(r.Cells("colIsAvailable").Value))

            ' Buffer 15 is above reorder 10.
            SetLevels(r, 10, 15, 10, 20, 50)
            Click(f.lblUpdate)
            Assert.StartsWith("Please Enter Correct Value of Buffer Level", f.lblStatus.Text)
            ' Reorder 30 is above minimum 20.
            SetLevels(r, 10, 5, 30, 20, 50)
            Click(f.lblUpdate)
            Assert.StartsWith("Please Enter Correct Value of Reorder Level", f.lblStatus.Text)
            ' Minimum 60 is above maximum 50.
            SetLevels(r, 10, 5, 10, 60, 50)
            Click(f.lblUpdate)
            Assert.StartsWith("Please Enter Correct Value of Maximum Level", f.lblStatus.Text)
            Assert.False(DefaultModule.objWaiting.Visible, "the wait box is closed after a refusal")
            NoErrors()
        End Using
        ' Single fails unless exactly one live level row exists for this item and store.
        Dim s As DataRow = Rows("SELECT * FROM tblStockLevel WHERE ItemMAutoID=@p0 AND DepartmentAutoID=@p1 AND IsDeleted=0", rice, _Store).Single
        ' Saved twice with the same opening: the closing balance holds it once.
        Assert.Equal({10.0, 5.0, 10.0, 20.0, 50.0, 10.0}, {"OpeningBalance", "BufferLevel", "ReorderLevel", "MinimumLevel", "MaximumLevel", "ClosingBalance"}.Select(Function(c) CDbl(s(c))).ToArray)
        Assert.Equal("A2", s("RackReference"))
        Assert.True(CBool(s("IsAvailable")))
        Assert.Equal(DefaultModule.GetYearID(ApplicationEssential.MyTodaysDate), s("YearID"))
    End Sub

    <Fact>
    Public Sub AnAuditCountBecomesTheClosingBalanceAndRollBackRestoresIt()
        Dim rice As String = NewItem("Rice")
        Purchase(rice, 10, 2.5, Today.AddDays(-4))
        Dim auditDay As Date = Today.AddDays(-1)
        Using f As New frmStockAudit
            f.Show()
            Dim r As DataGridViewRow = GridRow(f.dgvSearchResult, "colItemMAutoID", rice)
            Assert.Equal(10.0, CDbl(r.Cells("colClosingBalance").Value))
            r.Cells("colPhysicalStock").Value = 6
            r.Cells("colConsumption").Value = 3
            r.Cells("colScrap").Value = 1
            ' The authentication answer is queued before the click. The timer then answers the
            ' dialog that the update raises.
            Authenticate()
            Click(f.lblUpdate)
            NoErrors()
            Assert.Equal(6.0, CDbl(GridRow(f.dgvSearchResult, "colItemMAutoID", rice).Cells("colClosingBalance").Value))
        End Using
        Dim notes = Rows("SELECT m.TransactionTypeID, m.DestinationAutoID, m.TransactionDateTime, d.TransactionQuantity, d.TransactionValuation FROM tblStockTransactionM m " &
                         "INNER JOIN tblStockTransactionD d ON d.StockTransactionMAutoID=m.StockTransactionMAutoID WHERE m.SourceAutoID=@p0 AND m.IsDeleted=0 AND d.IsDeleted=0 ORDER BY m.TransactionTypeID", _Store)
        ' The notes are ordered by type, so the order is fixed. The 3 consumed is valued 3 × 2.5 =
        ' 7.5 with destination 0, and the 1 scrapped is valued 2.5 with destination RS.
        Assert.Equal({"501 0 3 7.5", "502 RS 1 2.5"}, notes.Select(Function(n) String.Join(" ", n("TransactionTypeID"), n("DestinationAutoID"), n("TransactionQuantity"), n("TransactionValuation"))).ToArray)
        Assert.All(notes, Sub(n) Assert.Equal(auditDay, CDate(n("TransactionDateTime")).Date))
        Dim audit As DataRow = Rows("SELECT * FROM tblStockAudit WHERE SourceAutoID=@p0 AND IsDeleted=0", _Store).Single
        Assert.Equal({10.0, 6.0, 3.0, 1.0, 0.0}, {"ClosingBalance", "PhysicalStock", "Consumption", "Scrap", "Suspense"}.Select(Function(c) CDbl(audit(c))).ToArray)
        ' The audit's BatchAutoID is used as the key of an access-log row.
        Assert.NotEmpty(Rows("SELECT * FROM tblAccessLog WHERE KeyID=@p0", audit("BatchAutoID")))
        Dim level As DataRow = Rows("SELECT ClosingBalance, LastAuditDate FROM tblStockLevel WHERE ItemMAutoID=@p0 AND DepartmentAutoID=@p1 AND IsDeleted=0", rice, _Store).Single
        Assert.Equal(6.0, CDbl(level("ClosingBalance")))
        Assert.Equal(auditDay, CDate(level("LastAuditDate")).Date)

        Dim elsewhere As String = NewID()
        Sql("INSERT INTO tblStockAudit (StockAuditAutoID, BatchAutoID, SourceAutoID, StockAuditDate) VALUES (@p0, @p0, @p1, @p2)", elsewhere, NewID(), CDate(level("LastAuditDate")))
        Using f As New frmStockAudit
            f.Show()
            Authenticate()
            TestSupport.Answer(Sub(d) TestSupport.Click(d, "Yes"))
            Click(f.lblRollBack)
            NoErrors()
            Assert.Equal(10.0, CDbl(GridRow(f.dgvSearchResult, "colItemMAutoID", rice).Cells("colClosingBalance").Value))
        End Using
        ' The roll back soft-deletes the audit's notes and the audit row itself, so no rows with
        ' IsDeleted = 0 remain.
        Assert.Empty(Rows("SELECT * FROM tblStockTransactionM WHERE SourceAutoID=@p0 AND IsDeleted=0", _Store))
        Assert.Empty(Rows("SELECT * FROM tblStockAudit WHERE SourceAutoID=@p0 AND IsDeleted=0", _Store))
        Assert.False(CBool(Rows("SELECT IsDeleted FROM tblStockAudit WHERE StockAuditAutoID=@p0", elsewhere).Single()(0)), "another location's audit of that day stays")
        level = Rows("SELECT ClosingBalance, LastAuditDate FROM tblStockLevel WHERE ItemMAutoID=@p0 AND DepartmentAutoID=@p1 AND IsDeleted=0", rice, _Store).Single
        Assert.Equal(10.0, CDbl(level("ClosingBalance")))
        ' After the roll back, the level's last audit date is back to the program's first date.
        Assert.Equal(DefaultModule.MyFirstDate, CDate(level("LastAuditDate")))
    End Sub

    <Fact>
    Public Sub AnAuditCountingMoreThanIsInStockIsRefusedAndPostsNothing()
        Dim rice As String = NewItem("Rice")
        Purchase(rice, 10, 2.5, Today.AddDays(-4))
        Using f As New frmStockAudit
            f.Show()
            Dim r As DataGridViewRow = GridRow(f.dgvSearchResult, "colItemMAutoID", rice)
            ' Physical 8 plus consumption 3 makes 11, which is more than the 10 in stock.
            r.Cells("colPhysicalStock").Value = 8
            r.Cells("colConsumption").Value = 3
            Authenticate()
            Click(f.lblUpdate)
        End Using
        ' The refusal appears as a dialog, and TestSupport's timer recorded its text in Shown.
        Assert.Contains(TestSupport.Shown, Function(s) s.Contains("Please Enter Proper Stock"))
        ' These queries do not filter on IsDeleted, so they prove nothing was written at all, not
        ' merely that rows were removed.
        Assert.Empty(Rows("SELECT * FROM tblStockTransactionM WHERE SourceAutoID=@p0", _Store))
        Assert.Empty(Rows("SELECT * FROM tblStockAudit WHERE SourceAutoID=@p0", _Store))
        Assert.Equal(10.0, CDbl(Rows("SELECT ClosingBalance FROM tblStockLevel WHERE ItemMAutoID=@p0 AND DepartmentAutoID=@p1", rice, _Store).Single()(0)))
    End Sub

    <Fact>
    Public Sub AnAuditSumsTheUsagesOfEverySoldItemSinceTheDayAfterTheLastAudit()
        Dim rice As String = NewItem("Rice")
        Purchase(rice, 10, 2.5, Today.AddDays(-4))
        Dim lastAudit As Date = Today.AddDays(-2)
        ' Moving the last audit two days back makes the usages count from yesterday.
        Sql("UPDATE tblStockLevel SET LastAuditDate=@p0 WHERE ItemMAutoID=@p1 AND DepartmentAutoID=@p2", lastAudit, rice, _Store)
        Dim section As String = NewID()
        ' Invoices from a section of this store count toward the store's usage.
        Sql("INSERT INTO tblSection (SectionAutoID, LocationAutoID) VALUES (@p0, @p1)", section, _Store)
        Dim quantity As Double = 0.5
        For Each dish In {NewItem("Pilaf"), NewItem("Biryani")}
            Sql("INSERT INTO tblIngredientSetup (IngredientSetupAutoID, ItemMAutoID, ReferenceItemMAutoID, IngredientQuantity) VALUES (@p0, @p1, @p2, @p3)", NewID(), dish, rice, quantity)
            ' Sold on the last audit's day, which that audit counted, and on the day after.
            For Each sale In {lastAudit.AddHours(12), lastAudit.AddDays(1).AddHours(12)}
                Sql("INSERT INTO tblInvoice30 (Invoice30AutoID, SectionAutoID, ItemAutoID, SubItemID, ItemQuantity, CheckInDateTime) VALUES (@p0, @p1, @p2, 0, 2, @p3)", NewID(), section, dish, sale)
            Next
            quantity = 0.25
        Next
        Try
            Using f As New frmStockAudit
                f.Show()
                Assert.Equal(1.5, CDbl(GridRow(f.dgvSearchResult, "colItemMAutoID", rice).Cells("colUsages").Value))
                NoErrors()
            End Using
        Finally
            ' The Finally block returns every level of this store to the program's first date,
            ' even if the assertion fails.
            Sql("UPDATE tblStockLevel SET LastAuditDate=@p0 WHERE DepartmentAutoID=@p1", DefaultModule.MyFirstDate, _Store)
        End Try
    End Sub

    <Fact>
    Public Sub TheAnalysisTotalsOpeningInwardOutwardAndClosingPerItemAndLocation()
        Dim rice As String = NewItem("Rice")
        Dim kitchen As String = NewID()
        ' The kitchen is a second location, used as the transfer's destination.
        Sql("INSERT INTO tblLocation (LocationAutoID, LocationType, LocationCategoryID, LocationTitle, Description) VALUES (@p0, 'Kitchen', 3, @p1, 'test')", kitchen, "Kitchen " & kitchen)
        ' This is the first day of the current month.
        Dim first As Date = Today.AddDays(1 - Today.Day)
        ' This purchase falls before the month and today's purchase falls inside it. The figures
        ' expected below assume the form's initial from-date lies between the two.
        Purchase(rice, 5, 2, first.AddDays(-3))
        Purchase(rice, 10, 2, Today)
        Transfer(rice, 3, kitchen, Today)
        Dim oil As String = NewItem("Oil")
        Purchase(oil, 4, 1, Today)
        Using f As New frmStockAnalysis
            f.Show()
            Dim r As DataGridViewRow = GridRow(f.dgvStockAnalysis, "colItemMAutoID", rice)
            ' The figures are opening 5, inward 10, outward 3 and closing 5 + 10 − 3 = 12.
            Assert.Equal("5 10 3 12", Figures(r))
            ' Double-clicking an item row drills down to that item's figures at each location.
            DoubleClick(r)
            ' The kitchen starts at 0, receives the 3 transferred, and closes at 3.
            Assert.Equal("0 3 0 3", Figures(GridRow(f.dgvStockAnalysis, "colLocationAutoID", kitchen)))
            Assert.Equal("5 10 3 12", Figures(GridRow(f.dgvStockAnalysis, "colLocationAutoID", _Store)))

            ' After the drill-down to the item, a new from date reloads the item's figures at every location.
            TestSupport.Answer(Sub(d)
                                   ' Five days before the month is earlier than the first
                                   ' purchase, so opening becomes 0 and inward becomes 5 + 10 =
                                   ' 15.
                                   AllControls(d).OfType(Of MonthCalendar).First.SetDate(first.AddDays(-5))
                                   TestSupport.Click(d, "OK")
                               End Sub)
            ' The click opens the date dialog, which the queued handler answers.
            Click(f.lblFromDate)
            Assert.Equal("0 15 3 12", Figures(GridRow(f.dgvStockAnalysis, "colLocationAutoID", _Store)))
            ' Back at the store, every item's figures are there again.
            DoubleClick(GridRow(f.dgvStockAnalysis, "colLocationAutoID", _Store))
            ' Oil has nothing before today, so 4 bought today is both its inward and its closing
            ' figure.
            Assert.Equal("0 4 0 4", Figures(GridRow(f.dgvStockAnalysis, "colItemMAutoID", oil)))
            NoErrors()
        End Using
    End Sub

#Region "Helpers"
    ''' <summary>A stock item (raw material) with one price-list-0 row.</summary>
    Private Function NewItem(Name As String) As String
        Dim id As String = NewID()
        ' The item's LocationAutoID 'PS' matches the LocationID given to the signed-in user in
        ' SignInAsAdministrator.
        Sql("INSERT INTO tblItemM (ItemMAutoID, ItemName, ItemTypeID, ItemCategoryID, ItemGroupID, ItemSubGroupID, LocationAutoID) VALUES (@p0, @p1, 4, 0, 0, 0, 'PS')", id, Name & " " & id)
        Sql("INSERT INTO tblItemD (ItemDAutoID, ItemMAutoID, SubItemID, PriceListTitleID, ItemCode, Amount) VALUES (@p0, @p1, 0, 0, @p2, 0)", NewID(), id, "C" & id.Substring(0, 8))
        ' The program's item list is reloaded so that the forms opened afterward include the new
        ' item.
        DefaultModule.LoadItems()
        Return id
    End Function

    ''' <summary>Types the levels into the row as the grid's cell edits would, which ticks Available.</summary>
    Private Shared Sub SetLevels(r As DataGridViewRow, Opening As Double, Buffer As Double, Reorder As Double, Minimum As Double, Maximum As Double)
        r.Cells("colOpeningBalance").Value = Opening
        r.Cells("colBufferLevel").Value = Buffer
        r.Cells("colReorderLevel").Value = Reorder
        r.Cells("colMinimumLevel").Value = Minimum
        r.Cells("colMaximumLevel").Value = Maximum
        Dim grid = r.DataGridView
        grid.CurrentCell = r.Cells("colOpeningBalance")
        ' Assigning cell values in code does not raise CellEndEdit, so the protected handler is
        ' invoked for the opening-balance cell, which is also made the current cell.
        GetType(DataGridView).GetMethod("OnCellEndEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(r.Cells("colOpeningBalance").ColumnIndex, r.Index)})
    End Sub

    ''' <summary>A challan of Quantity at Price into the test's store on Day, with the closing balance the purchase form then works out.</summary>
    Private Sub Purchase(Item As String, Quantity As Double, Price As Double, Day As Date)
        Dim m As String = NewID()
        Sql("INSERT INTO tblPurchaseM (PurchaseMAutoID, PurchaseNumber, PurchaseDate, StoreAutoID, ReferenceTypeID) VALUES (@p0, 1, @p1, @p2, 1)", m, Day, _Store)
        Sql("INSERT INTO tblPurchaseD (PurchaseDAutoID, PurchaseMAutoID, ItemMAutoID, SubItemID, ItemName, PurchaseQuantity, ApplicableQuantity, PurchasePrice, ApplicableUnitPrice) VALUES (@p0, @p1, @p2, 0, 'x', @p3, @p3, @p4, @p4)", NewID(), m, Item, Quantity, Price)
        ' Sub-item 0 matches the detail row. The closing balance is recomputed for this store and
        ' item on the purchase day.
        DefaultModule._StoredProcedureClass.UpdateClosingBalance(_Store, Item, 0, Day)
    End Sub

    ''' <summary>A stock transfer note of Quantity from the test's store to Destination on Day, with both closing balances.</summary>
    Private Sub Transfer(Item As String, Quantity As Double, Destination As String, Day As Date)
        Dim m As String = NewID()
        ' The transfer header uses transaction type 0, running from this store to the destination.
        Sql("INSERT INTO tblStockTransactionM (StockTransactionMAutoID, TransactionNumber, TransactionDateTime, TransactionTypeID, SourceAutoID, DestinationAutoID) VALUES (@p0, 1, @p1, 0, @p2, @p3)", m, Day, _Store, Destination)
        Sql("INSERT INTO tblStockTransactionD (StockTransactionDAutoID, StockTransactionMAutoID, ItemMAutoID, SubItemID, ItemName, TransactionQuantity) VALUES (@p0, @p1, @p2, 0, 'x', @p3)", NewID(), m, Item, Quantity)
        DefaultModule._StoredProcedureClass.UpdateClosingBalance(_Store, Item, 0, Day)
        DefaultModule._StoredProcedureClass.UpdateClosingBalance(Destination, Item, 0, Day)
    End Sub

    Private Shared Sub DoubleClick(r As DataGridViewRow)
        ' The row's title cell is made current before the grid's protected double-click handler is
        ' invoked.
        r.DataGridView.CurrentCell = r.Cells("colResultTitle")
        GetType(DataGridView).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(r.DataGridView, {EventArgs.Empty})
    End Sub

    Private Shared Function Figures(r As DataGridViewRow) As String
        ' Val turns each cell's text into a number, so the four figures compare as one string such
        ' as "5 10 3 12".
        Return String.Join(" ", {"colOpeningBalance", "colInwardQuantity", "colOutwardQuantity", "colClosingBalance"}.Select(Function(c) Val(Convert.ToString(r.Cells(c).Value))))
    End Function

    Private Shared Function GridRow(Grid As DataGridView, Column As String, Value As String) As DataGridViewRow
        ' Single throws unless exactly one row has this value in the column, so every lookup also
        ' checks that the value is unique.
        Return Grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) Convert.ToString(r.Cells(Column).Value) = Value)
    End Function



#End Region
End Class
