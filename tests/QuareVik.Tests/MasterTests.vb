Imports System.Reflection
Imports LiveLineD20

''' <summary>
''' The master screens the dashboard opens: units (frmUOM), locations (frmLocationDetails) and the
''' library's supplier manager (ContactsManager), driven through the forms against the running stand-in.
''' </summary>
Public Class MasterTests
    ''' <summary>
    ''' Run before each test: sign in as administrator at location PS, which the transfer in the
    ''' location test starts from.
    ''' </summary>
    Public Sub New()
        SignInAsAdministrator()
        DefaultModule.MyLocation = New LocationR("PS")
    End Sub

    <Fact>
    Public Sub AUnitIsSavedAndItsRemovalIsRefusedWhileAPurchaseLineUsesIt()
        ' frmUOM refuses digits in a unit's title, so the unique part is made of letters.
        Dim title As String = "Crate " & New String(NewID().Where(AddressOf Char.IsLetter).ToArray)
        Dim line As String = NewID()
        Using f As New frmUOM
            f.Show()
            f.txtTitle.Text = title
            ' The type is chosen by typing "Weight" into the search and clicking the type label,
            ' and it is saved as "Weight / Mass".
            f.txtSearch.Text = "Weight"
            Click(f.lblUOMType)
            f.txtParentTitle.Text = "Kilogram"
            f.txtConversionRatio.Text = "12.5"
            f.chkIsAvailable.Checked = True
            f.cmdSave.PerformClick()
            Dim unit As DataRow = Rows("SELECT * FROM ST_UOM WHERE UOMTitle=@p0 AND IsDeleted=0", title).Single
            Assert.Equal("Weight / Mass", unit("UOMType"))
            Assert.Equal("Kilogram", unit("UOMParentTitle"))
            Assert.Equal(12.5, CDbl(unit("ConversionRatio")))
            Assert.True(CBool(unit("IsAvailable")))
            Dim id As Integer = CInt(unit("UOMID"))
            ' The list is rebound after the save, the new unit reselected and the caption counts every row.
            Assert.Equal("Title [" & f.dgvSearchResult.RowCount & "]", f.lbldgvTitle.Text)
            ' IsAvailable = True is shown as "Yes" in the grid row of the new unit.
            Assert.Equal("Yes", SelectRow(f.dgvSearchResult, "colUOMID", id).Cells("colAvailable").Value)
            Try
                ' ApplicableUOMID ties the line to the unit. @p1 fills both PurchaseMAutoID and
                ' ItemMAutoID with one new id that points to no real rows.
                Sql("INSERT INTO tblPurchaseD (PurchaseDAutoID, PurchaseMAutoID, ItemMAutoID, SubItemID, ApplicableUOMID) VALUES (@p0, @p1, @p1, 0, @p2)", line, NewID(), id)
                SelectRow(f.dgvSearchResult, "colUOMID", id)
                f.tsmRemove.PerformClick()
                Assert.Equal("Can't Remove " & title, f.lblStatus.Text)
                Assert.False(CBool(Value("SELECT IsDeleted FROM ST_UOM WHERE UOMID=@p0", id)))

                ' With the line marked deleted the unit is no longer in use. The removal goes
                ' through, and the rebound grid no longer holds it, so SelectRow gives Nothing.
                Sql("UPDATE tblPurchaseD SET IsDeleted=1 WHERE PurchaseDAutoID=@p0", line)
                SelectRow(f.dgvSearchResult, "colUOMID", id)
                f.tsmRemove.PerformClick()
                Assert.True(CBool(Value("SELECT IsDeleted FROM ST_UOM WHERE UOMID=@p0", id)))
                Assert.Null(SelectRow(f.dgvSearchResult, "colUOMID", id))
            Finally
                Sql("DELETE FROM tblPurchaseD WHERE PurchaseDAutoID=@p0", line)
            End Try
        End Using
        ' A new unit saved twice edits the row its first save inserted.
        Dim twice As New UOM(-1) With {.UOMTitle = title & " Twice", .UOMType = "Weight / Mass", .UOMParentTitle = "Kilogram", .ConversionRatio = 1}
        twice.Update()
        twice.ConversionRatio = 2
        twice.Update()
        Assert.Equal(2.0, CDbl(Rows("SELECT ConversionRatio FROM ST_UOM WHERE UOMTitle=@p0", title & " Twice").Single()(0)))
        NoErrors()
    End Sub

    <Fact>
    Public Sub ALocationIsSavedWithItsCategoryAndRemovedOnlyWhenNoTransferUsesIt()
        Dim title As String = "Kitchen " & NewID()
        Dim transfer As String = NewID()
        Using f As New frmLocationDetails
            f.Show()
            f.txtLocationTitle.Text = title
            f.txtLocationType.Text = "Kitchen"
            f.txtSearchCategory.Text = "POS"
            ' The category is chosen by typing "POS" into the search and clicking the category
            ' label. It is saved as the POS member and shown as "POS" in the grid.
            Click(f.lblLocationCategory)
            f.txtDescription.Text = "Ground floor"
            f.cmdSaveLocation.PerformClick()
            Dim location As DataRow = Rows("SELECT * FROM tblLocation WHERE LocationTitle=@p0 AND IsDeleted=0", title).Single
            Assert.Equal(CInt(AppEnums.LOCATION_CATEGORY.POS), CInt(location("LocationCategoryID")))
            Assert.Equal("Kitchen", location("LocationType"))
            Dim id As String = CStr(location("LocationAutoID"))
            Assert.Equal("POS", SelectRow(f.dgvSearchResult, "colLocationAutoID", id).Cells("colLocationCategory").Value)
            Try
                ' A transfer from PS to the new location blocks its removal, and the refusal is
                ' shown through TestSupport.Shown.
                Sql("INSERT INTO tblStockTransactionM (StockTransactionMAutoID, SourceAutoID, DestinationAutoID) VALUES (@p0, 'PS', @p1)", transfer, id)
                SelectRow(f.dgvSearchResult, "colLocationAutoID", id)
                f.tsmRemoveLocation.PerformClick()
                Assert.Contains(TestSupport.Shown, Function(s) s.Contains("You can not Remove Location " & title))
                Assert.False(CBool(Value("SELECT IsDeleted FROM tblLocation WHERE LocationAutoID=@p0", id)))

                Sql("DELETE FROM tblStockTransactionM WHERE StockTransactionMAutoID=@p0", transfer)
                ' The transfer is gone before this removal, and the reply is queued first to
                ' answer the confirmation with Yes.
                TestSupport.Answer(Sub(d) TestSupport.Click(d, "Yes"))
                SelectRow(f.dgvSearchResult, "colLocationAutoID", id)
                f.tsmRemoveLocation.PerformClick()
                Assert.True(CBool(Value("SELECT IsDeleted FROM tblLocation WHERE LocationAutoID=@p0", id)))
            Finally
                ' Deleting again in Finally does nothing when the transfer is already gone, and
                ' clears it when an assert stopped the test earlier.
                Sql("DELETE FROM tblStockTransactionM WHERE StockTransactionMAutoID=@p0", transfer)
            End Try
        End Using
        NoErrors()
    End Sub

    <Fact>
    Public Sub ASupplierAddedInContactsManagerIsInGetSuppliersUntilItIsRemoved()
        Dim title As String = "Supplier " & NewID()
        Using f As New ContactsManager(clsContactManager.ContactSubType.SUPPLIER)
            f.Show()
            ' The library form's controls are reached by name through Find, because they are
            ' looked up at run time and not used as fields.
            Find(Of TextBox)(f, "txtContactTitle").Text = title
            Find(Of TextBox)(f, "txtMobile").Text = "9800000000"
            Find(Of Button)(f, "cmdSave").PerformClick()
        End Using
        ' As the dashboard does when the dialog closes.
        DefaultModule.objBuffer.Refresh()
        ' Single proves the saved supplier appears exactly once in the refreshed buffer, and its
        ' mobile must come back as typed.
        Dim supplier As DataRow = DefaultModule.objBuffer.GetSuppliers.Rows.Cast(Of DataRow).Single(Function(r) CStr(r("ContactTitle")) = title)
        Assert.Equal("9800000000", supplier("Mobile"))

        Using f As New ContactsManager(clsContactManager.ContactSubType.SUPPLIER)
            f.Show()
            ' The contacts grid is keyed by its ContactManagerAutoID column. The Yes reply is
            ' queued before Remove is clicked.
            SelectRow(Find(Of DataGridView)(f, "dgvContacts"), "ContactManagerAutoID", supplier("ContactManagerAutoID"))
            TestSupport.Answer(Sub(d) TestSupport.Click(d, "Yes"))
            Find(Of Button)(f, "cmdRemove").PerformClick()
        End Using
        DefaultModule.objBuffer.Refresh()
        ' The buffer is refreshed before this check, so the removal must show in GetSuppliers.
        Assert.DoesNotContain(DefaultModule.objBuffer.GetSuppliers.Rows.Cast(Of DataRow), Function(r) CStr(r("ContactTitle")) = title)
        NoErrors()
    End Sub

#Region "Helpers"


    Private Shared Function Find(Of T As Control)(f As Form, Name As String) As T
        ' Find with True searches nested containers too. Single fails on zero or several matches,
        ' and CType fails when the control is of another type.
        Return CType(f.Controls.Find(Name, True).Single, T)
    End Function

    ''' <summary>Makes the row whose Column holds Key the grid's current row, as a click on it would; Nothing when there is none.</summary>
    Private Shared Function SelectRow(Grid As DataGridView, Column As String, Key As Object) As DataGridViewRow
        For Each r As DataGridViewRow In Grid.Rows
            ' Both sides are compared as strings, so an integer key matches a cell value of
            ' another type.
            If Convert.ToString(r.Cells(Column).Value) = Convert.ToString(Key) Then
                ' A hidden cell cannot be made the current cell, so the row's first visible cell
                ' is used, since key columns may be hidden.
                Grid.CurrentCell = r.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                Return r
            End If
        Next
        Return Nothing
    End Function


#End Region
End Class
