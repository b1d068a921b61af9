Imports System.IO
Imports System.Reflection
Imports LiveLineD20

''' <summary>
''' Stock transfer notes (frmSTN) and their print, driven through the form against the running
''' stand-in. Each test transfers from a store of its own to a kitchen of its own, with its own items.
''' </summary>
Public Class StnTests
    Inherits ProgramTest
    ''' <summary>
    ''' Fresh ids per instance keep each test's notes and balances in a store and kitchen of its
    ''' own.
    ''' </summary>
    Private ReadOnly _Store As String = NewID()
    Private ReadOnly _Kitchen As String = NewID()

    Public Sub New()
        SignInAsAdministrator()
        ' Today's date comes from the database, and both NewItem's year and the date check in the
        ' numbering test use it.
        ApplicationEssential.MyTodaysDate = DLLObjects.DB.GetDateTime
        Sql("INSERT INTO tblLocation (LocationAutoID, LocationType, LocationCategoryID, LocationTitle, Description) VALUES (@p0, 'Store', 0, @p1, 'test')", _Store, "Store " & _Store)
        Sql("INSERT INTO tblLocation (LocationAutoID, LocationType, LocationCategoryID, LocationTitle, Description) VALUES (@p0, 'Kitchen', 3, @p1, 'test')", _Kitchen, "Kitchen " & _Kitchen)
        ' Notes are made from this store, which is the source every query filters on.
        DefaultModule.MyLocation = New LocationR(_Store)
    End Sub

    <Fact>
    Public Sub ATransferMovesTheClosingBalanceFromSourceToDestination()
        Dim rice As String = NewItem("Rice", 10), salt As String = NewItem("Salt", 5)
        Using f As New frmSTN
            f.Show()
            StartTransfer(f)
            AddLine(f, rice, 4)
            AddLine(f, salt, 2)
            Click(f.lblUpdate)
            Assert.Matches("^STN \d+ Updated Successfully$", f.lblStatus.Text)
            NoErrors()
        End Using
        ' At the store, 10 − 4 = 6 and 5 − 2 = 3 remain.
        Assert.Equal({6.0, 3.0}, {Closing(rice, _Store), Closing(salt, _Store)})
        ' The kitchen had no rows for these items; it now holds exactly the moved quantities.
        Assert.Equal({4.0, 2.0}, {Closing(rice, _Kitchen), Closing(salt, _Kitchen)})
        ' The lines name the item's own detail row, as the unit check and the item master's delete check read it.
        Dim line As DataRow = Rows("SELECT d.ItemDAutoID, d.TransactionQuantity FROM tblStockTransactionD d INNER JOIN tblStockTransactionM m ON m.StockTransactionMAutoID=d.StockTransactionMAutoID " &
                                   "WHERE m.SourceAutoID=@p0 AND m.DestinationAutoID=@p1 AND m.TransactionTypeID=0 AND d.ItemMAutoID=@p2", _Store, _Kitchen, rice).Single
        ' Single holds here because NewItem writes one detail row per item.
        Assert.Equal(Rows("SELECT ItemDAutoID FROM tblItemD WHERE ItemMAutoID=@p0", rice).Single()("ItemDAutoID"), line("ItemDAutoID"))
    End Sub

    <Fact>
    Public Sub ATransferBeyondTheStockIsRefusedWithoutTheRight()
        Dim rice As String = NewItem("Rice", 10)
        ' The user is no super admin and has a random id that holds no rights.
        CurrentUser.IsSuperAdmin = False
        CurrentUser.UserInfoAutoID = NewID()
        Using f As New frmSTN
            f.Show()
            Click(f.chkAllowNegativeStock)
            ' Without the right, the click leaves the box unchecked.
            Assert.False(f.chkAllowNegativeStock.Checked)
            StartTransfer(f)
            ' 11 exceeds the opening 10, so the line is refused and the grid stays empty.
            AddLine(f, rice, 11)
            Assert.Equal("Insufficient or Out Of Stock", f.lblStatus.Text)
            Assert.Equal(0, f.dgvSTN.RowCount)

            ' With the right, negative stock may be allowed and the same line is taken.
            CurrentUser.IsSuperAdmin = True
            Click(f.chkAllowNegativeStock)
            Assert.True(f.chkAllowNegativeStock.Checked)
            ' The same 11 units are now accepted as one row.
            AddLine(f, rice, 11)
            Assert.Equal(1, f.dgvSTN.RowCount)
            NoErrors()
        End Using
    End Sub

    <Fact>
    Public Sub ThePrintedNoteHoldsItsLines()
        Dim rice As String = NewItem("Rice", 10), salt As String = NewItem("Salt", 5)
        ' The lowest-id live unit, so its title can be matched in the print.
        Dim unit As DataRow = Rows("SELECT TOP 1 UOMID, UOMTitle FROM ST_UOM WHERE IsDeleted=0 ORDER BY UOMID").Single
        ' Both items get that unit, which the print shows after each quantity.
        Sql("UPDATE tblItemD SET ApplicableUOMID=@p0 WHERE ItemMAutoID IN (@p1, @p2)", unit("UOMID"), rice, salt)
        DefaultModule.MyReport = New Report30(DLLObjects.DB.SqlConnection, DLLObjects.ApplicationInfo.ApplicationAutoID)
        DefaultModule.MyPrint40 = New Print40
        Dim prints As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Prints")
        Directory.CreateDirectory(prints)
        ' The files already there are noted, so the one new file can be singled out after
        ' printing.
        Dim before = Directory.GetFiles(prints)
        Using f As New frmSTN
            f.Show()
            StartTransfer(f)
            AddLine(f, rice, 4)
            AddLine(f, salt, 2.5)
            Click(f.lblUpdate)
            ' Ctrl+P after saving writes the note into the Prints folder.
            Press(f, Keys.Control Or Keys.P)
            NoErrors()
        End Using
        Dim text As String = File.ReadAllText(Directory.GetFiles(prints).Except(before).Single)
        Assert.StartsWith("PRINTER STAND-IN", text)
        Assert.Contains("To     : Kitchen " & _Kitchen, text)
        ' " +" allows any run of spaces between name and quantity, and the line number leads.
        Assert.Matches("1  " & Name(rice) & " +4 " & unit("UOMTitle").ToString, text)
        ' The dot is escaped because Matches takes a regular expression.
        Assert.Matches("2  " & Name(salt) & " +2\.5 " & unit("UOMTitle").ToString, text)
        ' The total quantity is 4 + 2.5 = 6.5.
        Assert.Contains("Total Qty : 6.5", text)
    End Sub

    <Fact>
    Public Sub ANoteTakingTheNumberOfADeletedNoteIsSavedOnItsOwnDate()
        Dim rice As String = NewItem("Rice", 10)
        Dim numbers As New List(Of Integer)
        ' Each pass saves a note and reads it back, then soft-deletes every note of the store
        ' before the next pass.
        For Each quantity In {1.0, 2.0}
            Using f As New frmSTN
                f.Show()
                StartTransfer(f)
                AddLine(f, rice, quantity)
                Click(f.lblUpdate)
                Assert.Matches("^STN \d+ Updated Successfully$", f.lblStatus.Text)
            End Using
            Dim note As DataRow = Rows("SELECT TransactionNumber, TransactionDateTime FROM tblStockTransactionM WHERE SourceAutoID=@p0 AND IsDeleted=0", _Store).Single
            numbers.Add(CInt(note("TransactionNumber")))
            ' The note is dated MyTodaysDate as set in the constructor.
            Assert.Equal(ApplicationEssential.MyTodaysDate.Date, CDate(note("TransactionDateTime")).Date)
            Sql("UPDATE tblStockTransactionM SET IsDeleted=1 WHERE SourceAutoID=@p0", _Store)
        Next
        ' The second note reuses the first one's number, since the only earlier note was deleted.
        Assert.Equal(numbers(0), numbers(1))
        NoErrors()
    End Sub

#Region "Helpers"
    ''' <summary>A stock item with one price-list-0 row and an opening balance at the test's store.</summary>
    Private Function NewItem(Name As String, Opening As Double) As String
        Dim id As String = NewID()
        ' The name is the given name plus the first 8 characters of the id, and Name() reads it
        ' back for typing into searches.
        Sql("INSERT INTO tblItemM (ItemMAutoID, ItemName, ItemTypeID, ItemCategoryID, ItemGroupID, ItemSubGroupID, LocationAutoID) VALUES (@p0, @p1, 4, 0, 0, 0, 'PS')", id, Name & " " & id.Substring(0, 8))
        Sql("INSERT INTO tblItemD (ItemDAutoID, ItemMAutoID, SubItemID, PriceListTitleID, ItemCode, Amount) VALUES (@p0, @p1, 0, 0, @p2, 0)", NewID(), id, "C" & id.Substring(0, 8))
        ' Opening and closing balances start equal, at the store, in the year GetYearID gives for
        ' today.
        Sql("INSERT INTO tblStockLevel (StockLevelAutoID, ItemMAutoID, ItemName, SubItemID, DepartmentAutoID, OpeningBalance, ClosingBalance, IsAvailable, YearID) VALUES (@p0, @p1, @p2, 0, @p3, @p4, @p4, 1, @p5)",
            NewID(), id, Name, _Store, Opening, LiveLine20Functions.GetYearID(ApplicationEssential.MyTodaysDate, 4))
        ' Items are reloaded so the forms' item search sees the new one.
        DefaultModule.LoadItems()
        Return id
    End Function

    Private Shared Function Name(Item As String) As String
        Return Rows("SELECT ItemName FROM tblItemM WHERE ItemMAutoID=@p0", Item).Single()("ItemName").ToString
    End Function

    ''' <summary>Type "Stock Transfer" (F9) and the test's kitchen typed as the destination (F5).</summary>
    Private Sub StartTransfer(f As frmSTN)
        ' The answer for F9's pick list is registered before F9 is pressed.
        Pick("Stock Transfer")
        Press(f, Keys.F9)
        f.txtDepartment.Text = "Kitchen " & _Kitchen
        ' F5 searches for the typed department, and its id lands in lblDepartmentSearch.Tag.
        Press(f, Keys.F5)
        Assert.Equal(_Kitchen, f.lblDepartmentSearch.Tag)
    End Sub

    ''' <summary>Types the item's name (F7) and the quantity, then adds the line (Ctrl+I).</summary>
    Private Shared Sub AddLine(f As frmSTN, Item As String, Quantity As Double)
        f.txtSearchItem.Text = Name(Item)
        Press(f, Keys.F7)
        f.txtQuantity.Text = Quantity.ToString
        Press(f, Keys.Control Or Keys.I)
    End Sub

    ''' <summary>Answers the next pick list by typing Title into its search box and pressing Enter.</summary>
    Private Shared Sub Pick(Title As String)
        TestSupport.Answer(Sub(d)
                               ' The title goes into the first text box of whichever dialog is
                               ' shown.
                               AllControls(d).OfType(Of TextBox).First.Text = Title
                               Press(d, Keys.Enter)
                           End Sub)
    End Sub

    Private Function Closing(Item As String, Location As String) As Double
        ' Single throws unless exactly one live stock row exists for the item and location.
        Return CDbl(Rows("SELECT ClosingBalance FROM tblStockLevel WHERE ItemMAutoID=@p0 AND DepartmentAutoID=@p1 AND IsDeleted=0", Item, Location).Single()("ClosingBalance"))
    End Function


    Private Shared Sub Press(f As Form, Key As Keys)
        ' The protected OnKeyDown is called by reflection, so the form's KeyDown handling runs as
        ' for a keystroke.
        GetType(Form).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Key)})
    End Sub


#End Region
End Class
