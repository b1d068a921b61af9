Imports LiveLineD20

Public Class DatabaseTests
    Inherits ProgramTest

    <Fact>
    Public Sub LocationRReadsALocationWritten()
        Dim id As String = NewID()
        ' The category is stored as the number 2. LocationR must hand it back as the
        ' SCRAP_OR_DISPOSAL member.
        Sql("INSERT INTO tblLocation (LocationAutoID, LocationType, LocationCategoryID, LocationTitle, Description) VALUES (@p0, 'Store', 2, @p1, 'test')", id, "Scrap " & id)
        Dim location As New LocationR(id)
        Assert.Equal("Scrap " & id, location.LocationTitle)
        Assert.Equal(AppEnums.LOCATION_CATEGORY.SCRAP_OR_DISPOSAL, location.LocationCategoryID)
    End Sub

    <Fact>
    Public Sub ClosingBalanceIsOpeningPlusPurchasesPlusTransfersInLessOut()
        Dim store As String = NewID(), other As String = NewID(), item As String = NewID(), today As Date = Date.Today
        ' Every row uses sub item 2. The closing balance is opening 10 + purchase 5 + 3
        ' transferred in − 2 transferred out = 16.
        Sql("INSERT INTO tblStockLevel (StockLevelAutoID, ItemMAutoID, SubItemID, DepartmentAutoID, OpeningBalance, YearID, IsAvailable) VALUES (@p0, @p1, 2, @p2, 10, @p3, 1)",
            NewID(), item, store, LiveLine20Functions.GetYearID(ApplicationEssential.MyTodaysDate, 4))
        Dim purchase As String = NewID()
        Sql("INSERT INTO tblPurchaseM (PurchaseMAutoID, PurchaseNumber, PurchaseDate, StoreAutoID) VALUES (@p0, 1, @p1, @p2)", purchase, today, store)
        Sql("INSERT INTO tblPurchaseD (PurchaseDAutoID, PurchaseMAutoID, ItemMAutoID, SubItemID, PurchaseQuantity, ApplicableQuantity) VALUES (@p0, @p1, @p2, 2, 5, 5)", NewID(), purchase, item)
        For Each move In {New With {.Source = other, .Destination = store, .Quantity = 3}, New With {.Source = store, .Destination = other, .Quantity = 2}}
            Dim stn As String = NewID()
            Sql("INSERT INTO tblStockTransactionM (StockTransactionMAutoID, TransactionDateTime, SourceAutoID, DestinationAutoID) VALUES (@p0, @p1, @p2, @p3)", stn, today, move.Source, move.Destination)
            Sql("INSERT INTO tblStockTransactionD (StockTransactionDAutoID, StockTransactionMAutoID, ItemMAutoID, SubItemID, TransactionQuantity) VALUES (@p0, @p1, @p2, 2, @p3)", NewID(), stn, item, move.Quantity)
        Next
        ' The balance is asked as of tomorrow, with all of today's rows dated before it. The
        ' result must hold exactly one row.
        Dim balance As DataTable = New StoredProcedureClass().GetItemsClosingBalance(today.AddDays(1), store, item, 2)
        Assert.Equal(16.0, CDbl(balance.Rows.Cast(Of DataRow).Single()("ClosingBalance")))
    End Sub

    <Fact>
    Public Sub ABadStatementReachesTheProgramAsSqlException()
        ' 207 is SQL Server's invalid-column error. It must reach the caller as a SqlException and
        ' not be swallowed.
        Dim ex = Assert.Throws(Of SqlClient.SqlException)(Function() DLLObjects.DB.ExecuteQuery("SELECT NoSuchColumn FROM tblLocation", True))
        Assert.Equal(207, ex.Number)
        ' After the failure the same database object still answers: a COUNT(*) query returns its
        ' single row.
        Assert.True(DLLObjects.DB.LoadDataTable("SELECT COUNT(*) AS N FROM tblLocation").Rows.Count = 1)
    End Sub
End Class
