Imports System.Reflection
Imports LiveLineD20

''' <summary>
''' Purchase notes (frmPurchase), their taxes (frmTax), the supplier's vouchers, the closing balances
''' they make, and the auto STN (frmAutoSTN), driven through the forms against the running stand-in.
''' Each test works in a warehouse of its own, with its own items, unit, supplier and tax.
''' </summary>
Public Class PurchaseTests
    Private ReadOnly _Store As String = NewID()
    Private ReadOnly _Supplier As String = NewID()
    ''' <summary>
    ''' A "9" followed by the digits of a random hash. ChooseSupplier types it into the supplier
    ''' search, so it has to identify this test's supplier.
    ''' </summary>
    Private ReadOnly _Mobile As String = "9" & Math.Abs(Guid.NewGuid.GetHashCode).ToString
    Private ReadOnly _Unit As String = "Box " & NewID()
    ''' <summary>
    ''' The value ranges from 100001 to 900099999, which stays inside Integer even after the +1 used
    ''' for the service tax in the second test.
    ''' </summary>
    Private ReadOnly _TaxID As Integer = 100000 + New Random().Next(1, 900000000)
    ''' <summary>
    ''' This is filled in the constructor from the unit row just inserted, and NewItem writes it
    ''' into every item it makes, so it must be set before any item exists.
    ''' </summary>
    Private _UnitID As Integer

    Public Sub New()
        ' The setup order matters: the store must be MyLocation before any form opens, and the
        ' unit id must be read back before NewItem writes it into tblItemD.
        SignInAsAdministrator()
        Sql("INSERT INTO tblLocation (LocationAutoID, LocationType, LocationCategoryID, LocationTitle, Description) VALUES (@p0, 'Store', 0, @p1, 'test')", _Store, "Store " & _Store)
        ' Purchases saved by frmPurchase carry this location as StoreAutoID. That is how the
        ' assertions find them and which department Balance reads by default.
        DefaultModule.MyLocation = New LocationR(_Store)
        Sql("INSERT INTO ST_ContactManager (ContactManagerAutoID, ContactTitle, ContactSubTypeID, Mobile) VALUES (@p0, @p1, 2, @p2)", _Supplier, "Supplier " & _Supplier, _Mobile)
        ' The buffer is refreshed after the supplier insert, so it is reloaded with the new
        ' contact in place.
        DefaultModule.objBuffer.Refresh()
        ' The unit is its own parent with ratio 1, so quantities typed in it count one for one in
        ' the closing balances.
        Sql("INSERT INTO ST_UOM (UOMTitle, UOMType, UOMParentTitle, ConversionRatio, IsAvailable) VALUES (@p0, 'Quantity', @p0, 1, 1)", _Unit)
        _UnitID = CInt(Value("SELECT UOMID FROM ST_UOM WHERE UOMTitle=@p0", _Unit))
        ' Group 1 is the group whose amount shows in lblVATAmount; the second test puts its
        ' service tax in group 2. The stored TaxValue of 5 is not what the purchase records: the
        ' assertions expect the 15 typed in the dialog.
        Sql("INSERT INTO ST_Tax (TaxAutoID, TaxID, TaxGroupID, TaxTitle, TaxValue) VALUES (@p0, @p1, 1, @p2, 5)", NewID(), _TaxID, "VAT " & _TaxID)
    End Sub

    <Fact>
    Public Sub APurchaseOfTwoItemsWithATaxIsSavedWithItsTotalsVoucherAndClosingBalances()
        Dim rice As String = NewItem("Rice"), oil As String = NewItem("Oil")
        Using f As New frmPurchase
            f.Show()
            ChooseSupplier(f)
            ' Rice is 10 × 25 = 250, and oil below is 4 × 12.5 = 50.
            AddLine(f, rice, 10, 25)
            AddLine(f, oil, 4, 12.5)
            ' The answer is set up before the click that opens frmTax, so AddTax fills and closes
            ' that dialog.
            TestSupport.Answer(Sub(d) AddTax(CType(d, frmTax), _TaxID, 15))
            Click(f.lblVATAmount)
            Click(f.lblUpdate)
            NoErrors()
        End Using
        Dim m As DataRow = Rows("SELECT * FROM tblPurchaseM WHERE StoreAutoID=@p0", _Store).Single
        Assert.Equal(_Supplier, m("SupplierAutoID"))
        Assert.True(CInt(m("PurchaseNumber")) > 0)
        Assert.Equal(15.0, CDbl(m("VATAmount")))
        ' The net total is 250 + 50 + 15 = 315.
        Assert.Equal(250 + 50 + 15.0, CDbl(m("TotalNetAmount")))
        Assert.Equal(2, Rows("SELECT * FROM tblPurchaseD WHERE PurchaseMAutoID=@p0 AND IsDeleted=0", m("PurchaseMAutoID")).Count)
        Dim t As DataRow = Rows("SELECT * FROM tblPurchaseT WHERE PurchaseMAutoID=@p0", m("PurchaseMAutoID")).Single
        Assert.Equal(_TaxID, CInt(t("TaxID")))
        Assert.Equal(15.0, CDbl(t("TaxAmount")))
        ' There is one live voucher for the supplier. It is posted for the net total and points
        ' back at the purchase through ControlReferenceID.
        Dim v As DataRow = Rows("SELECT * FROM tblVouchers WHERE ContactManagerAutoID=@p0 AND IsDeleted=0", _Supplier).Single
        Assert.Equal(315.0, CDbl(v("Amount")))
        Assert.Equal(m("PurchaseMAutoID"), v("ControlReferenceID"))
        ' Each purchased quantity becomes the item's closing balance at the store, since NewItem
        ' writes no stock level row.
        Assert.Equal(10.0, Balance(rice))
        Assert.Equal(4.0, Balance(oil))
    End Sub

    <Fact>
    Public Sub ATaxRemovedInTheTaxDialogLeavesThePurchaseAndItsVoucherIsReposted()
        Dim rice As String = NewItem("Rice")
        ' This id is adjacent to _TaxID, so it is unique to this test too.
        Dim serviceTax As Integer = _TaxID + 1
        Sql("INSERT INTO ST_Tax (TaxAutoID, TaxID, TaxGroupID, TaxTitle, TaxValue) VALUES (@p0, @p1, 2, @p2, 5)", NewID(), serviceTax, "ST " & serviceTax)
        Using f As New frmPurchase
            f.Show()
            ChooseSupplier(f)
            AddLine(f, rice, 10, 25)
            TestSupport.Answer(Sub(d) AddTax(CType(d, frmTax), _TaxID, 15))
            Click(f.lblVATAmount)
            Click(f.lblUpdate)
            TestSupport.Answer(Sub(d)
                                   Dim tax = CType(d, frmTax)
                                   ' Row 0 is the VAT line added earlier. tsmRemove acts on the
                                   ' current cell's row, so that row is selected first.
                                   tax.dgvSearchResult.CurrentCell = tax.dgvSearchResult.Rows(0).Cells("colTaxTitle")
                                   tax.tsmRemove.PerformClick()
                                   AddTax(tax, serviceTax, 10)
                               End Sub)
            Click(f.lblServiceTaxAmount)
            ' Removing the VAT line clears its label, and the group-2 service tax fills the other:
            ' 250 + 10 = 260 net.
            Assert.Equal("0.00", f.lblVATAmount.Text)
            Assert.Equal("10.00", f.lblServiceTaxAmount.Text)
            Click(f.lblUpdate)
            NoErrors()
        End Using
        Dim m As DataRow = Rows("SELECT * FROM tblPurchaseM WHERE StoreAutoID=@p0", _Store).Single
        Assert.Equal(260.0, CDbl(m("TotalNetAmount")))
        ' Only live tax lines are counted, and Single proves the service tax is the one left.
        Dim t As DataRow = Rows("SELECT * FROM tblPurchaseT WHERE PurchaseMAutoID=@p0 AND IsDeleted=0", m("PurchaseMAutoID")).Single
        Assert.Equal(serviceTax, CInt(t("TaxID")))
        ' The supplier has one live voucher, at the new 260 rather than the first save's 250 + 15
        ' = 265.
        Assert.Equal(260.0, CDbl(Rows("SELECT Amount FROM tblVouchers WHERE ContactManagerAutoID=@p0 AND IsDeleted=0", _Supplier).Single()(0)))
    End Sub

    <Fact>
    Public Sub TheSeededVATAndServiceTaxAreListedInTheTaxDialog()
        Using f As New frmTax
            f.Show()
            For Each title In {"VAT", "Service Tax"}
                ' Each title is chosen by its exact text in the tax type list and saved with
                ' amount 5.
                f.cmbTaxTypeID.SelectedIndex = f.cmbTaxTypeID.FindStringExact(title)
                f.txtAmount.Text = "5"
                f.cmdSaveTax.PerformClick()
            Next
            NoErrors()
            ' The saved details come back in this order, each as group id then title, matching the
            ' groups the purchase tests use.
            Assert.Equal({"1 VAT", "2 Service Tax"}, f.GetTaxDetails.Rows.Cast(Of DataRow).Select(Function(r) r("TaxGroupID") & " " & r("TaxTitle")).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub AChallanPostsNoVoucherAndTheInvoiceBillsItsOpenItemsWithoutCountingThemAgain()
        Dim rice As String = NewItem("Rice")
        Using f As New frmPurchase
            f.Show()
            ChooseSupplier(f)
            ChooseReferenceType(f, "Challan")
            ' A challan line is entered at price 0.
            AddLine(f, rice, 10, 0)
            Click(f.lblUpdate)
            ' Not even a deleted voucher exists, so a challan posts none; yet its 10 units already
            ' reach the closing balance.
            Assert.Empty(Rows("SELECT * FROM tblVouchers WHERE ContactManagerAutoID=@p0", _Supplier))
            Assert.Equal(10.0, Balance(rice))

            ' The same form starts a second note, so supplier and reference type are chosen again.
            Click(f.lblAddNew)
            ChooseSupplier(f)
            ChooseReferenceType(f, "Invoice")
            ' This is the item's full name. On an invoice, picking the item brings in the
            ' challan's open quantity, 10.
            f.txtSearchItem.Text = "Rice " & rice
            Click(f.lblItemName)
            Assert.Equal("10", f.txtPurchaseQuantity.Text)
            ' Item is Nothing because it is already picked; only the price 20 is new, giving 10 ×
            ' 20 = 200.
            AddLine(f, Nothing, 10, 20)
            Click(f.lblUpdate)
            NoErrors()
        End Using
        Assert.Equal(200.0, CDbl(Rows("SELECT Amount FROM tblVouchers WHERE ContactManagerAutoID=@p0 AND IsDeleted=0", _Supplier).Single()(0)))
        ' The balance is still 10, not 20: billing the challan's items does not add them to stock
        ' again.
        Assert.Equal(10.0, Balance(rice))
    End Sub

    <Fact>
    Public Sub AFoundPurchaseIsCopiedIntoANewOne()
        Dim rice As String = NewItem("Rice")
        Using f As New frmPurchase
            f.Show()
            ChooseSupplier(f)
            AddLine(f, rice, 3, 10)
            Click(f.lblUpdate)
            ' Only one purchase exists at the store so far, so Value reads its number.
            Dim number As Integer = CInt(Value("SELECT PurchaseNumber FROM tblPurchaseM WHERE StoreAutoID=@p0", _Store))
            Click(f.lblAddNew)
            f.txtSearch.Text = number.ToString
            ' Finding by number loads the saved note, with its one line and its supplier, into the
            ' cleared form.
            Click(f.lblFind)
            Assert.Equal(1, f.dgvPurchaseDetails.RowCount)
            Assert.Equal("Supplier " & _Supplier, f.lblSuppierName.Text)
            Click(f.lblCopy)
            ' The title is compared only up to its first "[", and it shows the copy as a new,
            ' unsaved note.
            Assert.Equal("Purchase : New", f.lblTitle.Text.Split("["c)(0).Trim)
            ' The copied line keeps 3 × 10 = 30.
            Assert.Equal(30.0, Val(f.lblShowTotalNetAmount.Text))
            Click(f.lblUpdate)
            NoErrors()
        End Using
        ' Rows are ordered by number, so copies(1) is the later, copied purchase.
        Dim copies = Rows("SELECT PurchaseMAutoID, PurchaseNumber, TotalNetAmount FROM tblPurchaseM WHERE StoreAutoID=@p0 ORDER BY PurchaseNumber", _Store)
        Assert.Equal(2, copies.Count)
        Assert.Equal(30.0, CDbl(copies(1)("TotalNetAmount")))
        Dim line As DataRow = Rows("SELECT ApplicableUOMID, ApplicableUnitPrice FROM tblPurchaseD WHERE PurchaseMAutoID=@p0", copies(1)("PurchaseMAutoID")).Single
        ' The array is inferred as Double, so the unit id is widened to compare with the stored
        ' values.
        Assert.Equal({_UnitID, 10.0}, {CDbl(line(0)), CDbl(line(1))})
        ' Saving also writes the line's unit and price back to the item's only detail row.
        Dim stored As DataRow = Rows("SELECT ApplicableUOMID, ApplicablePurchaseUnitPrice FROM tblItemD WHERE ItemMAutoID=@p0", rice).Single
        Assert.Equal({_UnitID, 10.0}, {CDbl(stored(0)), CDbl(stored(1))})
        Assert.Equal(2, Rows("SELECT * FROM tblVouchers WHERE ContactManagerAutoID=@p0 AND IsDeleted=0", _Supplier).Count)
        ' Both purchases count toward the balance: 3 + 3 = 6.
        Assert.Equal(6.0, Balance(rice))
    End Sub

    <Fact>
    Public Sub AnAutoSTNMovesTheCheckedItemsToTheDepartment()
        Dim rice As String = NewItem("Rice"), oil As String = NewItem("Oil")
        Dim kitchen As String = NewID()
        ' A kitchen location for the transfer's destination, typed by its title into the auto STN.
        Sql("INSERT INTO tblLocation (LocationAutoID, LocationType, LocationCategoryID, LocationTitle, Description) VALUES (@p0, 'Kitchen', 3, @p1, 'test')", kitchen, "Kitchen " & kitchen)
        Using f As New frmPurchase
            f.Show()
            ChooseSupplier(f)
            AddLine(f, rice, 10, 25)
            AddLine(f, oil, 4, 12.5)
            Click(f.lblUpdate)
        End Using
        Dim purchase As DataRow = Rows("SELECT PurchaseMAutoID, PurchaseDate FROM tblPurchaseM WHERE StoreAutoID=@p0", _Store).Single
        ' The auto STN is built from the saved purchase's id and date and the store the goods came
        ' into.
        Using s As New frmAutoSTN(CStr(purchase(0)), CDate(purchase(1)), _Store)
            s.Show()
            s.txtDepartment.Text = "Kitchen " & kitchen
            Click(s.lblDepartmentSearch)
            For Each r As DataGridViewRow In s.dgvItems.Rows
                ' Only rice is checked; oil stays in the grid but unchecked.
                r.Cells("colCheckedItems").Value = r.Cells("colItemMAutoID").Value.ToString = rice
                ' 6 of the 10 purchased units are moved.
                If r.Cells("colItemMAutoID").Value.ToString = rice Then r.Cells("colApplicableQuantity").Value = 6
            Next
            Click(s.lblUpdate)
            ' An empty status means the update raised no message.
            Assert.Equal("", s.lblStatus.Text)
            NoErrors()
        End Using
        Dim m As DataRow = Rows("SELECT * FROM tblStockTransactionM WHERE SourceAutoID=@p0", _Store).Single
        Assert.Equal(kitchen, m("DestinationAutoID"))
        Assert.Equal(CInt(AppEnums.STN_TYPE.STN_DEFAULT), CInt(m("TransactionTypeID")))
        Dim d As DataRow = Rows("SELECT * FROM tblStockTransactionD WHERE StockTransactionMAutoID=@p0", m("StockTransactionMAutoID")).Single
        Assert.Equal(rice, d("ItemMAutoID"))
        Assert.Equal(6.0, CDbl(d("TransactionQuantity")))
        ' The transfer is valued at the purchase price: 6 × 25 = 150.
        Assert.Equal(150.0, CDbl(d("TransactionValuation")))
        ' The store keeps 10 − 6 = 4, the kitchen gets 6, and the unchecked oil stays at 4.
        Assert.Equal(4.0, Balance(rice))
        Assert.Equal(6.0, Balance(rice, kitchen))
        Assert.Equal(4.0, Balance(oil))
    End Sub

#Region "Helpers"
    ''' <summary>A purchasable item (raw material) with one price-list-0 row whose applicable unit is the test's unit.</summary>
    Private Function NewItem(Name As String) As String
        Dim id As String = NewID()
        ' The name ends with the id, so a search for "Rice " & id finds this item. The code is "C"
        ' plus the first 8 characters of the id.
        Sql("INSERT INTO tblItemM (ItemMAutoID, ItemName, ItemTypeID, ItemCategoryID, ItemGroupID, ItemSubGroupID, LocationAutoID) VALUES (@p0, @p1, 4, 0, 0, 0, 'PS')", id, Name & " " & id)
        Sql("INSERT INTO tblItemD (ItemDAutoID, ItemMAutoID, SubItemID, PriceListTitleID, ItemCode, Amount, ApplicableUOMID) VALUES (@p0, @p1, 0, 0, @p2, 0, @p3)", NewID(), id, "C" & id.Substring(0, 8), _UnitID)
        ' Items are reloaded after the inserts so the forms' item search sees the new one.
        DefaultModule.LoadItems()
        Return id
    End Function

    Private Sub ChooseSupplier(f As frmPurchase)
        f.txtSearchSupplier.Text = _Mobile
        ' Enter is raised on the search box itself, and the found supplier's id then sits in
        ' lblSuppierName.Tag.
        Key(f.txtSearchSupplier, Keys.Enter)
        Assert.Equal(_Supplier, CStr(f.lblSuppierName.Tag))
    End Sub

    Private Sub ChooseReferenceType(f As frmPurchase, Title As String)
        ' The chooser that lblReferenceType opens is answered by Pick, and the label then shows
        ' the chosen title.
        TestSupport.Answer(Sub(c) Pick(c, Title))
        Click(f.lblReferenceType)
        Assert.Equal(Title, f.lblReferenceType.Text)
    End Sub

    ''' <summary>Picks the item (unless Item is Nothing: already picked) and its unit, types quantity and price, and adds the line.</summary>
    Private Sub AddLine(f As frmPurchase, Item As String, Quantity As Double, Price As Double)
        If Item IsNot Nothing Then
            f.txtSearchItem.Text = Item
            Click(f.lblItemName)
        End If
        ' A Tag of -1 means the picked item brought no unit, so the unit chooser is opened and
        ' answered with the test's unit.
        If CInt(f.lblItemUnit.Tag) = -1 Then
            TestSupport.Answer(Sub(c) Pick(c, _Unit))
            Click(f.lblItemUnit)
        End If
        f.txtPurchaseQuantity.Text = Quantity.ToString
        ' Purchase and applicable quantities are typed alike; with the ratio-1 unit they stand for
        ' the same count.
        f.txtApplicableQuantity.Text = Quantity.ToString
        ' The price box may be disabled, and then the Price argument is ignored.
        If f.txtPurchasePrice.Enabled Then f.txtPurchasePrice.Text = Price.ToString
        f.cmdSaveDetails.PerformClick()
        ' A cleared item Tag shows the line was taken and the entry fields reset; a refused line
        ' fails here.
        Assert.Null(f.lblItemName.Tag)
    End Sub

    ''' <summary>Adds a tax line in the tax dialog and closes it.</summary>
    Private Shared Sub AddTax(Dialog As frmTax, TaxID As Integer, Amount As Double)
        ' The combo's value is the TaxID, so the tax is chosen by id rather than by title.
        Dialog.cmbTaxTypeID.SelectedValue = TaxID
        Dialog.txtAmount.Text = Amount.ToString
        Dialog.cmdSaveTax.PerformClick()
        Dialog.Close()
    End Sub

    Private Function Balance(Item As String, Optional Location As String = Nothing) As Double
        ' Location defaults to the test's store, and only the live stock level row for that item
        ' and location is read.
        Return CDbl(Value("SELECT ClosingBalance FROM tblStockLevel WHERE ItemMAutoID=@p0 AND DepartmentAutoID=@p1 AND IsDeleted=0", Item, If(Location, _Store)))
    End Function


    ''' <summary>Picks the row titled Title in a ShowChoice or ShowSearch, as typing it and pressing Enter would.</summary>
    Private Shared Sub Pick(Dialog As Form, Title As String)
        ' The first text box gets the title, as a user's search would.
        AllControls(Dialog).OfType(Of TextBox).First.Text = Title
        Dim grid = AllControls(Dialog).OfType(Of DataGridView).First
        For Each r As DataGridViewRow In grid.Rows
            ' Every row is checked, so when more than one row holds the title, the last one
            ' becomes current.
            If r.Cells.Cast(Of DataGridViewCell).Any(Function(c) Convert.ToString(c.Value) = Title) Then grid.CurrentCell = r.Cells(0)
        Next
        Key(Dialog, Keys.Enter)
    End Sub


    Private Shared Sub Key(c As Control, k As Keys)
        ' OnKeyDown is protected, so it is called by reflection. This raises KeyDown on the given
        ' control without a real keystroke.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)})
    End Sub


#End Region
End Class
