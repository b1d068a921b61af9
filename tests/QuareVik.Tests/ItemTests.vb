Imports System.Reflection
Imports LiveLineD20

''' <summary>
''' The item master (ItemManagement over the library's MyTables30), its code lists (Prompt), the
''' removal rules and the merge of two items (frmMergeItems), driven through the forms against the
''' running stand-in. Every item has a name of its own.
''' </summary>
Public Class ItemTests
    ''' <summary>
    ''' xUnit runs this constructor before each test, so every test starts signed in as
    ''' administrator, at location "PS", with the prompt lists filled.
    ''' </summary>
    Public Sub New()
        SignInAsAdministrator()
        DefaultModule.MyLocation = New LocationR("PS")
        ' An item is saved with a value of each list it picks from. The seed gives groups, invoice
        ' groups and sub items; categories, sub groups and counters are made with the Prompt editor
        ' (as the first test does), so a new database may have none yet.
        For Each separator In {2001, 2021, 2033}
            ' A prompt with value 1, tagged "General" and the separator, is added only when the
            ' list has no undeleted entry, so repeated runs add nothing more.
            If CInt(Value("SELECT COUNT(*) FROM ST_Prompts WHERE PromptSeparator=@p0 AND IsDeleted=0", separator)) = 0 Then
                Sql("INSERT INTO ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (@p0, 1, @p1, 0)", separator, "General " & separator)
            End If
        Next
    End Sub

    <Fact>
    Public Sub AnItemWithTwoSubItemsAndACategoryIsSavedEditedWithoutDuplicatesAndReadBack()
        ' Every name and prompt tag carries a new id, so lookups by name find only this test's
        ' rows.
        Dim name As String = "Tea " & NewID()
        Dim category As String = "Drinks " & NewID(), small As String = "Small " & NewID(), large As String = "Large " & NewID()
        Using f As New ItemManagement(AppEnums.ITEMPOSMODE.DORDERO_INVENTORY)
            f.Show()
            ' The category added with F8 is later looked up under separator 2001. The sub items
            ' added with F11 are looked up under 2005.
            AddPrompts(f, Keys.F8, category)
            AddPrompts(f, Keys.F11, small, large)
            f.txtItemName.Text = name
            ' FindStringExact gives -1 for text that is not listed. The category check below
            ' therefore also needs the new prompt to be in the combo after the editor closed.
            f.cmbItemCategory.SelectedIndex = f.cmbItemCategory.FindStringExact(category)
            ' The codes are prefixed S and L from the name's hash, so the two sub items get
            ' different codes.
            AddSubItem(f, small, "S" & name.GetHashCode, 40)
            AddSubItem(f, large, "L" & name.GetHashCode, 65)
            Click(f.lblUpdate)
            Dim item As DataRow = Rows("SELECT * FROM tblItemM WHERE ItemName=@p0", name).Single
            Assert.Equal(Prompt(2001, category), CInt(item("ItemCategoryID")))
            ' SubItems orders by Amount, so 40 then 65 lines up with small then large in the next
            ' assert.
            Assert.Equal({40.0, 65.0}, SubItems(item).Select(Function(r) CDbl(r("Amount"))))
            Assert.Equal({Prompt(2005, small), Prompt(2005, large)}, SubItems(item).Select(Function(r) CInt(r("SubItemID"))))

            ' A sub-item double-clicked, its price changed and the item saved again: the rows are
            ' updated, none is inserted twice.
            Dim row = f.dgvSubItemDetails.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("colSubItem").Value) = large)
            ' The current cell is moved onto the large row first, because the double-click works
            ' on that row. OnDoubleClick is protected, so it is called through reflection.
            f.dgvSubItemDetails.CurrentCell = row.Cells("colItemCode")
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgvSubItemDetails, {EventArgs.Empty})
            f.txtAmount.Text = "70"
            f.cmdUpdateSubItem.PerformClick()
            Click(f.lblUpdate)
            ' The large price went from 65 to 70, and the second save still leaves one master row
            ' with two detail rows.
            Assert.Equal({40.0, 70.0}, SubItems(item).Select(Function(r) CDbl(r("Amount"))))
            Assert.Single(Rows("SELECT * FROM tblItemM WHERE ItemName=@p0", name))
        End Using
        ' A second, new form reads the item back, so its fields can only come from what was saved.
        Using f As New ItemManagement(AppEnums.ITEMPOSMODE.DORDERO_INVENTORY)
            f.Show()
            Edit(f, name)
            Assert.Equal(name, f.txtItemName.Text)
            Assert.Equal(category, f.cmbItemCategory.Text)
            ' The lines are sorted on both sides, so the grid's row order does not matter.
            Dim lines = f.dgvSubItemDetails.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colSubItem").Value) & "=" & CStr(r.Cells("colAmount").Value)).OrderBy(Function(x) x)
            Assert.Equal({large & "=70", small & "=40"}.OrderBy(Function(x) x), lines)
        End Using
        ' The dashboard reloads the items after Manage Items closes; the screens that pick items list them.
        DefaultModule.LoadItems()
        ' FullItemName is the item name followed by the sub item in brackets. Sorting by it puts
        ' "(Large" before "(Small".
        Assert.Equal({name & " (" & large & ")", name & " (" & small & ")"},
                     DefaultModule.dtItems.Select("ItemName='" & name & "'", "FullItemName").Select(Function(r) CStr(r("FullItemName"))))
        NoErrors()
    End Sub

    <Fact>
    Public Sub ManageItemsOpenedForAnItemFromAPurchaseShowsThatItem()
        Dim name As String = "Jam " & NewID()
        Dim item As String = NewItem(name)
        Using f As New ItemManagement(AppEnums.ITEMPOSMODE.DORDERO_INVENTORY)
            ' The reference is the ItemDAutoID, not the master id, and it is set before Show so
            ' the form opens on that item. The code "C" plus the hash is the one NewItem stored.
            f.SetReferenceItemAutoID = SubItem(item)
            f.Show()
            Assert.Equal(name, f.txtItemName.Text)
            Assert.Equal("C" & name.GetHashCode, CStr(f.dgvSubItemDetails.Rows(0).Cells("colItemCode").Value))
        End Using
        NoErrors()
    End Sub

    <Fact>
    Public Sub ADuplicateItemNameIsRefused()
        Dim name As String = "Coffee " & NewID()
        ' The first item is written straight to the table, and the form must refuse a second save
        ' under the same name.
        NewItem(name)
        Using f As New ItemManagement(AppEnums.ITEMPOSMODE.DORDERO_INVENTORY)
            f.Show()
            f.txtItemName.Text = name
            Click(f.lblUpdate)
            Assert.Equal("Item Name '" & name & "' Already Exist.", f.lblStatus.Text)
        End Using
        Assert.Single(Rows("SELECT * FROM tblItemM WHERE ItemName=@p0", name))
        NoErrors()
    End Sub

    <Fact>
    Public Sub AnItemIsRemovedOnlyWhenNoPurchaseLineUsesIt()
        Dim name As String = "Sugar " & NewID()
        Dim item As String = NewItem(name)
        Dim line As String = NewID()
        ' The line points at both the item and its only sub item. Its PurchaseMAutoID is a new id
        ' with no header row.
        Sql("INSERT INTO tblPurchaseD (PurchaseDAutoID, PurchaseMAutoID, ItemMAutoID, ItemDAutoID, SubItemID) VALUES (@p0, @p1, @p2, @p3, 0)", line, NewID(), item, SubItem(item))
        Try
            Using f As New ItemManagement(AppEnums.ITEMPOSMODE.DORDERO_INVENTORY)
                f.Show()
                Search(f, name)
                ' While the line is live the removal is refused and the message is recorded in
                ' TestSupport.Shown, so IsDeleted stays false.
                f.tsmRemove.PerformClick()
                Assert.Contains(TestSupport.Shown, Function(s) s.Contains("cannot be removed"))
                Assert.False(CBool(Value("SELECT IsDeleted FROM tblItemM WHERE ItemMAutoID=@p0", item)))

                ' Marking the line deleted is enough to allow the removal. The row itself stays
                ' until the Finally block.
                Sql("UPDATE tblPurchaseD SET IsDeleted=1 WHERE PurchaseDAutoID=@p0", line)
                Search(f, name)
                ' The reply is registered before the click so that the confirmation it raises is
                ' answered Yes.
                TestSupport.Answer(Sub(d) TestSupport.Click(d, "Yes"))
                f.tsmRemove.PerformClick()
                ' The removal only sets IsDeleted on the master and its details, and the search
                ' then hides the item.
                Assert.True(CBool(Value("SELECT IsDeleted FROM tblItemM WHERE ItemMAutoID=@p0", item)))
                Assert.True(CBool(Value("SELECT IsDeleted FROM tblItemD WHERE ItemMAutoID=@p0", item)))
                Search(f, name)
                Assert.Equal(0, f.dgvSearchResult.RowCount)
            End Using
        Finally
            ' Finally removes the purchase line even when an assert has failed.
            Sql("DELETE FROM tblPurchaseD WHERE PurchaseDAutoID=@p0", line)
        End Try
        NoErrors()
    End Sub

    <Fact>
    Public Sub AMergeMovesThePurchaseLinesToTheItemKept()
        ' Both items start with one sub item numbered 0. The kept item's sub item is renumbered to
        ' 1 so that the moved line's change of SubItemID can be seen.
        Dim merged As String = NewItem("Flour " & NewID()), kept As String = NewItem("Maida " & NewID())
        ' The item kept is a sub-item of another number, which the moved lines take over.
        If CInt(Value("SELECT COUNT(*) FROM ST_Prompts WHERE PromptSeparator=2005 AND PromptValue=1 AND IsDeleted=0")) = 0 Then
            Sql("INSERT INTO ST_Prompts (PromptSeparator, PromptValue, PromptTag, IsDeleted) VALUES (2005, 1, 'Large', 0)")
        End If
        Sql("UPDATE tblItemD SET SubItemID=1 WHERE ItemMAutoID=@p0", kept)
        Dim line As String = NewID()
        ' The line belongs to the merged item, with quantity 5, under a header id that has no row.
        Sql("INSERT INTO tblPurchaseD (PurchaseDAutoID, PurchaseMAutoID, ItemMAutoID, ItemDAutoID, SubItemID, PurchaseQuantity) VALUES (@p0, @p1, @p2, @p3, 0, 5)", line, NewID(), merged, SubItem(merged))
        Try
            ' Both items are made after the last LoadItems, as in one Manage Items visit; F6 asks for authentication first.
            Authenticate()
            ' The dialog's choices are carried in the two labels' Tag values as ItemDAutoIDs. The
            ' Yes reply is queued inside the handler, before Select is clicked, so it answers the
            ' confirmation that the click raises.
            TestSupport.Answer(Sub(d)
                                   Dim f = CType(d, frmMergeItems)
                                   f.lblItemToMerge.Tag = SubItem(merged)
                                   f.lblItemMergeWith.Tag = SubItem(kept)
                                   TestSupport.Answer(Sub(y) TestSupport.Click(y, "Yes"))
                                   Click(f.lblSelect)
                                   f.Close()
                               End Sub)
            ' ItemMerge shows frmMergeItems, and the handler registered above drives it.
            DefaultModule.ItemMerge()
            Dim moved As DataRow = Rows("SELECT * FROM tblPurchaseD WHERE PurchaseDAutoID=@p0", line).Single
            ' The line now refers to the kept master, its detail and its sub item 1. The merged
            ' item's rows are deleted outright, not marked, and the kept item has exactly one live
            ' stock level at PS.
            Assert.Equal(kept, moved("ItemMAutoID"))
            Assert.Equal(SubItem(kept), moved("ItemDAutoID"))
            Assert.Equal(1, CInt(moved("SubItemID")))
            Assert.Empty(Rows("SELECT * FROM tblItemD WHERE ItemMAutoID=@p0", merged))
            Assert.Empty(Rows("SELECT * FROM tblItemM WHERE ItemMAutoID=@p0", merged))
            Assert.Contains(TestSupport.Shown, Function(s) s.Contains("Items Merged Sucessfully"))
            Assert.Single(Rows("SELECT * FROM tblStockLevel WHERE ItemMAutoID=@p0 AND DepartmentAutoID='PS' AND IsDeleted=0", kept))
        Finally
            Sql("DELETE FROM tblPurchaseD WHERE PurchaseDAutoID=@p0", line)
        End Try
        NoErrors()
    End Sub

    <Fact>
    Public Sub AnItemsSavedImageIsAssignedAgainWithoutBrowsing()
        Dim item As String = NewItem("Saffron " & NewID())
        ' GetTempPath ends with a separator, so the file name can be appended directly.
        DefaultModule._MyPath = IO.Path.GetTempPath()
        Using b As New Drawing.Bitmap(125, 75)
            ' The image is named by the ItemDAutoID. Clicking Select on AssignImage must then
            ' assign it without a file dialog.
            b.Save(DefaultModule._MyPath & SubItem(item) & ".png", Drawing.Imaging.ImageFormat.Png)
        End Using
        Using f As New AssignImage(SubItem(item), "Saffron")
            f.Show()
            Click(f.lblSelect)
        End Using
        Assert.Contains(TestSupport.Shown, Function(s) s.Contains("Image assign successfully"))
        NoErrors()
    End Sub

#Region "Helpers"
    ''' <summary>Opens the code-list editor with its key and adds the values, as a user typing them would.</summary>
    Private Shared Sub AddPrompts(f As Form, Key As Keys, ParamArray Values() As String)
        ' The reply is registered before the key is sent, so it is in place when the key opens the
        ' editor. Each value is typed into the dialog's first text box and added, then the dialog
        ' closes.
        TestSupport.Answer(Sub(d)
                               For Each v In Values
                                   AllControls(d).OfType(Of TextBox).First.Text = v
                                   TestSupport.Click(d, "Add")
                               Next
                               d.Close()
                           End Sub)
        KeyDown(f, Key)
    End Sub

    Private Shared Sub AddSubItem(f As ItemManagement, SubItem As String, Code As String, Amount As Double)
        ' FindStringExact selects the sub item by its exact text. Price list 0 is the base list,
        ' as in NewItem.
        f.cmbSubItem.SelectedIndex = f.cmbSubItem.FindStringExact(SubItem)
        f.cmbPriceListTitle.SelectedValue = 0
        f.txtItemCode.Text = Code
        f.txtAmount.Text = Amount.ToString
        f.cmdUpdateSubItem.PerformClick()
    End Sub

    Private Shared Sub Search(f As ItemManagement, Name As String)
        f.txtSearch.Text = Name
        Click(f.lblSearch)
        ' Only the first result becomes current. Names are unique per test, so that row is the
        ' item, and Remove and Edit act on it. With no results, nothing is selected.
        If f.dgvSearchResult.RowCount > 0 Then f.dgvSearchResult.CurrentCell = f.dgvSearchResult.Rows(0).Cells("colItemName")
    End Sub

    ''' <summary>Finds the item and double-clicks its name, which loads it for editing.</summary>
    Private Shared Sub Edit(f As ItemManagement, Name As String)
        Search(f, Name)
        Dim cell = f.dgvSearchResult.CurrentCell
        ' OnCellDoubleClick is protected, so it is called through reflection with the current
        ' cell's column and row.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgvSearchResult, {New DataGridViewCellEventArgs(cell.ColumnIndex, cell.RowIndex)})
    End Sub

    Private Shared Function SubItems(Item As DataRow) As List(Of DataRow)
        ' Deleted details are left out, and the rows are ordered by Amount, which the asserts on
        ' amounts and sub item ids depend on.
        Return Rows("SELECT * FROM tblItemD WHERE ItemMAutoID=@p0 AND IsDeleted=0 ORDER BY Amount", Item("ItemMAutoID"))
    End Function

    Private Shared Function Prompt(Separator As Integer, Tag As String) As Integer
        Return CInt(Value("SELECT PromptValue FROM ST_Prompts WHERE PromptSeparator=@p0 AND PromptTag=@p1", Separator, Tag))
    End Function

    ''' <summary>An item with one sub-item on the base price list, as saved items are stored.</summary>
    Private Shared Function NewItem(Name As String) As String
        Dim item As String = NewID()
        ' Every list id is 0 and the location is PS. The single detail gets code "C" plus the
        ' name's hash and amount 10.
        Sql("INSERT INTO tblItemM (ItemMAutoID, ItemName, ItemTypeID, ItemCategoryID, ItemGroupID, ItemSubGroupID, CounterID, InvoiceGroupID, LocationAutoID) VALUES (@p0, @p1, 1, 0, 0, 0, 0, 0, 'PS')", item, Name)
        Sql("INSERT INTO tblItemD (ItemDAutoID, ItemMAutoID, SubItemID, PriceListTitleID, ItemCode, Amount) VALUES (@p0, @p1, 0, 0, @p2, 10)", NewID(), item, "C" & Name.GetHashCode)
        Return item
    End Function

    Private Shared Function SubItem(Item As String) As String
        ' NewItem makes one detail per item, so the id read here is that sub item's.
        Return CStr(Value("SELECT ItemDAutoID FROM tblItemD WHERE ItemMAutoID=@p0", Item))
    End Function

    Private Shared Sub KeyDown(c As Control, k As Keys)
        ' OnKeyDown is protected, so it is called through reflection, as a key pressed on the form
        ' would be.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)})
    End Sub
#End Region
End Class
