Imports System.Reflection
Imports LiveLineD20

''' <summary>
''' The bill of materials screen (frmIngredient), driven through its own controls against the
''' running SQL Server stand-in: recipe lines into tblIngredientSetup, costing into tblItemD, the
''' two CSV reports.
''' </summary>
Public Class BomTests
    ''' <summary>
    ''' Item type IDs that MakeItem writes to tblItemM.ItemTypeID: Ingredient and Consumable items
    ''' serve as recipe lines, and Recipe items are the dishes built from them.
    ''' </summary>
    Private Const Ingredient As Integer = AppEnums.MyItemType.Inventory
    Private Const Consumable As Integer = AppEnums.MyItemType.NonInventory
    Private Const Recipe As Integer = AppEnums.ITEM_TYPE.AVAILABLE_FOR_SALE_INHOUSE

    <Fact>
    Public Sub RecipeOfTwoIngredientsIsSavedCostedEditedAndReported()
        ' A fresh ID in every item name, so the name searches in PickItem and AddLine match only
        ' this test's items and not rows left by earlier runs.
        Dim tag As String = NewID()
        Dim dish As String = MakeItem("Dish " & tag, Recipe, 0)
        Dim flour As String = MakeItem("Flour " & tag, Ingredient, 4)
        Dim oil As String = MakeItem("Oil " & tag, Consumable, 10)
        Using f = OpenBom()
            PickItem(f, "Dish " & tag)
            AddLine(f, "Flour " & tag, "2")
            AddLine(f, "Oil " & tag, "0.5")
            ' A recipe's cost is the sum of its lines: 2 × 4 + 0.5 × 10.
            Assert.Equal(2, Lines(dish).Rows.Count)
            Assert.Equal("13", Ctl(f, "lblBomCost").Text)

            Ctl(f, "txtFoodCost").Text = "12"
            Ctl(f, "txtShelfLife").Text = "3"
            CType(Ctl(f, "chkFavorite"), CheckBox).Checked = True
            ' The next number dialog is answered with 40 as the sale price; with food cost 12 the
            ' saved margin is (40 − 12) / 40 = 70%.
            AnswerNumber("40")
            Raise(Ctl(f, "lblSaleValue"), "OnClick")
            Raise(Ctl(f, "lblUpdateCost"), "OnClick")
            Dim cost As DataRow = DLLObjects.DB.LoadDataTable("SELECT FoodCost, Margin, Amount, ShelfLife, IsFavorite FROM tblItemD WHERE ItemMAutoID='" & dish & "'").Rows(0)
            Assert.Equal({12.0, 70.0, 40.0}, {CDbl(cost("FoodCost")), CDbl(cost("Margin")), CDbl(cost("Amount"))})
            Assert.Equal(3, CInt(cost("ShelfLife")))
            Assert.True(CBool(cost("IsFavorite")))
        End Using
        Using f = OpenBom()
            ' Picked again, the recipe shows its saved lines and costing.
            PickItem(f, "Dish " & tag)
            Assert.Equal(2, CType(Ctl(f, "dgvIngredients"), DataGridView).Rows.Count)
            ' 13 is the BOM cost of the two lines; 12 and 70% are the food cost and margin saved
            ' by lblUpdateCost in the first form.
            Assert.Equal({"13", "12", "70%"}, {Ctl(f, "lblBomCost").Text, Ctl(f, "txtFoodCost").Text, Ctl(f, "lblMarginValue").Text})

            ' Edit: the flour line, opened from the grid, becomes 3 at the same unit price.
            EditLine(f, "Flour " & tag, "3")
            Dim flourLine = Lines(dish).Select("ReferenceItemMAutoID='" & flour & "'").Single()
            ' The UnitPrice column holds the line's cost, 3 × the flour purchase price of 4 = 12.
            Assert.Equal({3.0, 12.0}, {CDbl(flourLine("IngredientQuantity")), CDbl(flourLine("UnitPrice"))})
            ' There are still two rows, so the edit changed the flour line in place and added no
            ' third one.
            Assert.Equal(2, Lines(dish).Rows.Count)
            ' 3 × 4 + 0.5 × 10 = 17.
            Assert.Equal("17", Ctl(f, "lblBomCost").Text)

            Dim costCsv As String = Export(f, "lblCostReports")
            ' The fields after the name are BOM cost 17, food cost 12, sale amount 40 and margin
            ' 70.
            Assert.Contains("Dish " & tag & ",17,12,40,70", costCsv)
            Dim detailCsv As String = Export(f, "lblIngredientDetails")
            Assert.Contains("Flour " & tag, detailCsv)
            Assert.Contains("Oil " & tag, detailCsv)
            Assert.Contains(",17", detailCsv)
        End Using
    End Sub

    <Fact>
    Public Sub MarginAndSalePriceFollowEachOther()
        Dim tag As String = NewID()
        MakeItem("Soup " & tag, Recipe, 0)
        Using f = OpenBom()
            PickItem(f, "Soup " & tag)
            Ctl(f, "txtFoodCost").Text = "30"
            ' Margin is profit over sale price: (100 − 30) / 100.
            AnswerNumber("100")
            Raise(Ctl(f, "lblSaleValue"), "OnClick")
            Assert.Equal("70%", Ctl(f, "lblMarginValue").Text)
            ' And back: 30 at 60% sells for 30 / 0.40.
            AnswerNumber("60")
            Raise(Ctl(f, "lblMarginValue"), "OnClick")
            Assert.Equal("75", Ctl(f, "lblSaleValue").Text)
            ' A cancelled entry leaves both as they were.
            Raise(Ctl(f, "lblSaleValue"), "OnClick")
            Assert.Equal({"75", "60%"}, {Ctl(f, "lblSaleValue").Text, Ctl(f, "lblMarginValue").Text})
        End Using
    End Sub

    <Fact>
    Public Sub WithoutMyCostTheBomCostIsSavedAndTheMarginUsesIt()
        Dim tag As String = NewID()
        Dim dish As String = MakeItem("Stew " & tag, Recipe, 0)
        MakeItem("Bean " & tag, Ingredient, 5)
        Using f = OpenBom()
            PickItem(f, "Stew " & tag)
            AddLine(f, "Bean " & tag, "4")
            AnswerNumber("50")
            Raise(Ctl(f, "lblSaleValue"), "OnClick")
            ' With food cost 0, the saved FoodCost is the BOM cost, 4 × 5 = 20, and the margin on
            ' the sale price of 50 is (50 − 20) / 50 = 60%.
            Ctl(f, "txtFoodCost").Text = "0"
            Raise(Ctl(f, "lblUpdateCost"), "OnClick")
            Dim cost As DataRow = DLLObjects.DB.LoadDataTable("SELECT FoodCost, Margin FROM tblItemD WHERE ItemMAutoID='" & dish & "'").Rows(0)
            Assert.Equal({20.0, 60.0}, {CDbl(cost("FoodCost")), CDbl(cost("Margin"))})
            Assert.Equal("60%", Ctl(f, "lblMarginValue").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ALineIsRemovedOnlyWhenTheUserConfirms()
        Dim tag As String = NewID()
        Dim dish As String = MakeItem("Cake " & tag, Recipe, 0)
        MakeItem("Sugar " & tag, Ingredient, 2)
        MakeItem("Egg " & tag, Ingredient, 3)
        Using f = OpenBom()
            PickItem(f, "Cake " & tag)
            AddLine(f, "Sugar " & tag, "1")
            AddLine(f, "Egg " & tag, "2")
            Dim grid = CType(Ctl(f, "dgvIngredients"), DataGridView)
            ' Item 0 of the grid's context menu is the remove entry; it works on the row that
            ' SelectRow makes current.
            Dim remove = grid.ContextMenuStrip.Items(0)
            SelectRow(grid, "Egg " & tag)
            ' The confirmation is answered No, so both lines stay.
            TestSupport.Answer(Sub(d) TestSupport.Click(d, "No"))
            remove.PerformClick()
            Assert.Equal(2, Lines(dish).Rows.Count)
            SelectRow(grid, "Egg " & tag)
            TestSupport.Answer(Sub(d) TestSupport.Click(d, "Yes"))
            remove.PerformClick()
            Assert.Equal(1, Lines(dish).Rows.Count)
            ' Only the sugar line is left: 1 × 2 = 2.
            Assert.Equal("2", Ctl(f, "lblBomCost").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ALineNeedsARecipeItemAndAnIngredient()
        Dim tag As String = NewID()
        MakeItem("Tart " & tag, Recipe, 0)
        MakeItem("Pie " & tag, Recipe, 0)
        MakeItem("Salt " & tag, Ingredient, 1)
        Using f = OpenBom()
            Raise(Ctl(f, "lblUpdateIngredient"), "OnClick")
            Assert.Equal("Please Select Item.", Ctl(f, "lblStatus").Text)
            PickItem(f, "Tart " & tag)
            Raise(Ctl(f, "lblUpdateIngredient"), "OnClick")
            Assert.Equal("Please Select Ingredient.", Ctl(f, "lblStatus").Text)
            ' An ingredient picked for one item is not kept when another item is picked.
            Ctl(f, "txtSearchIngredients").Text = "Salt " & tag
            Raise(Ctl(f, "lblIngredients"), "OnClick")
            ' Picking Pie after Salt was chosen for Tart must clear that choice, so the update
            ' below is refused again.
            PickItem(f, "Pie " & tag)
            Raise(Ctl(f, "lblUpdateIngredient"), "OnClick")
            Assert.Equal("Please Select Ingredient.", Ctl(f, "lblStatus").Text)
        End Using
    End Sub

    ' ---- helpers ----

    ''' <summary>An item with one base-price-list row; an ingredient (Price > 0) also gets a purchase at that unit price.</summary>
    Private Shared Function MakeItem(Name As String, TypeID As Integer, Price As Double) As String
        ' Each row gets its own NewID key. 'PS' is the location that OpenBom sets as MyLocation.
        ' The tblItemD row with PriceListTitleID 0 is the item's only tblItemD row here and is the
        ' one the costing tests read back.
        Dim m As String = NewID()
        Sql("INSERT INTO tblItemM (ItemMAutoID, ItemName, ItemTypeID, LocationAutoID, IsDeleted) VALUES (@p0, @p1, @p2, 'PS', 0)", m, Name, TypeID)
        Sql("INSERT INTO tblItemD (ItemDAutoID, ItemMAutoID, SubItemID, PriceListTitleID, Amount, IsDeleted) VALUES (@p0, @p1, 0, 0, 0, 0)", NewID(), m)
        ' Recipe items pass 0 and get no purchase.
        If Price > 0 Then
            Dim p As String = NewID()
            Sql("INSERT INTO tblPurchaseM (PurchaseMAutoID, PurchaseNumber, PurchaseDate, StoreAutoID, IsDeleted) VALUES (@p0, 1, @p1, 'PS', 0)", p, Date.Today)
            ' @p4 fills both PurchasePrice and ApplicableUnitPrice, with quantities of 1, so Price
            ' is the unit cost that line sums in the tests rest on (flour 4, oil 10).
            Sql("INSERT INTO tblPurchaseD (PurchaseDAutoID, PurchaseMAutoID, ItemMAutoID, SubItemID, ItemName, ApplicableUOMID, PurchaseQuantity, ApplicableQuantity, PurchasePrice, ApplicableUnitPrice, IsDeleted) VALUES (@p0, @p1, @p2, 0, @p3, 1, 1, 1, @p4, @p4, 0)",
                NewID(), p, m, Name, Price)
        End If
        Return m
    End Function

    Private Shared Function OpenBom() As frmIngredient
        ' Each test makes its items before calling this, so they are in the database when
        ' LoadItems runs under the PS location set just above.
        TestSupport.Reset()
        DLLObjects.CurrentUser.IsSuperAdmin = True
        DefaultModule.MyLocation = New LocationR("PS")
        DefaultModule.LoadItems()
        Dim f As New frmIngredient
        f.Show()
        ' DoEvents runs the messages queued by Show before the test reads or sets any control.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Ctl(f As Form, Name As String) As Control
        ' Searches the whole control tree; Single throws when the name matches no control or more
        ' than one.
        Return f.Controls.Find(Name, True).Single()
    End Function

    ''' <summary>Raises a control's event as a click or double-click of the user does.</summary>
    Private Shared Sub Raise(c As Control, Method As String)
        ' Method must name a non-public Control instance method that takes one EventArgs, such as
        ' OnClick or OnDoubleClick; any other name makes GetMethod return Nothing and Invoke fail.
        ' DoEvents then runs the messages the handler queued.
        GetType(Control).GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(EventArgs)}, Nothing).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Private Shared Sub AnswerNumber(Value As String)
        ' The handler is passed to TestSupport before the click that opens the dialog; it types
        ' Value into the dialog's first TextBox and clicks OK.
        TestSupport.Answer(Sub(d)
                               TestSupport.AllControls(d).OfType(Of TextBox).First.Text = Value
                               TestSupport.Click(d, "OK")
                           End Sub)
    End Sub

    Private Shared Sub PickItem(f As Form, Name As String)
        Ctl(f, "txtSearch").Text = Name
        Raise(Ctl(f, "lblSearchItem"), "OnClick")
    End Sub

    Private Shared Sub AddLine(f As Form, Name As String, Quantity As String)
        Ctl(f, "txtSearchIngredients").Text = Name
        Raise(Ctl(f, "lblIngredients"), "OnClick")
        Ctl(f, "txtIngredientQuantity").Text = Quantity
        Raise(Ctl(f, "lblUpdateIngredient"), "OnClick")
    End Sub

    Private Shared Sub SelectRow(Grid As DataGridView, Ingredient As String)
        ' The row is matched by the start of its colIngredient text; First throws when no row
        ' starts with the name.
        Dim row = Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colIngredient").Value.ToString.StartsWith(Ingredient))
        ' Making the cell current selects the row that the double-click in EditLine and the
        ' context-menu remove act on.
        Grid.CurrentCell = row.Cells("colIngredient")
    End Sub

    Private Shared Sub EditLine(f As Form, Name As String, Quantity As String)
        Dim grid = CType(Ctl(f, "dgvIngredients"), DataGridView)
        SelectRow(grid, Name)
        ' The double-click opens the current line for editing; the update below then rewrites that
        ' line instead of adding one, as the row counts in the tests show.
        Raise(grid, "OnDoubleClick")
        Ctl(f, "txtIngredientQuantity").Text = Quantity
        Raise(Ctl(f, "lblUpdateIngredient"), "OnClick")
    End Sub

    Private Shared Function Lines(ItemMAutoID As String) As DataTable
        ' Only rows with IsDeleted = 0 are returned.
        Return DLLObjects.DB.LoadDataTable("SELECT * FROM tblIngredientSetup WHERE IsDeleted=0 AND ItemMAutoID='" & ItemMAutoID & "'")
    End Function

    ''' <summary>Clicks a report button and reads the CSV it says it saved.</summary>
    Private Shared Function Export(f As Form, Button As String) As String
        ' Clearing Shown first lets Single see only this click's messages; it throws if there is
        ' none with "Saved to " or more than one.
        TestSupport.Shown.Clear()
        Raise(Ctl(f, Button), "OnClick")
        Dim saved As String = TestSupport.Shown.Single(Function(s) s.Contains("Saved to "))
        ' 9 is the length of "Saved to ". For "Saved to out.csv", the path runs from there through
        ' ".CSV", matched in any case, and the + 4 keeps the extension, giving "out.csv".
        Dim start As Integer = saved.IndexOf("Saved to ") + 9
        Dim path As String = saved.Substring(start, saved.IndexOf(".CSV", start, StringComparison.OrdinalIgnoreCase) + 4 - start)
        Return IO.File.ReadAllText(path)
    End Function
End Class
