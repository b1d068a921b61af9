' Moves item master and sub-item detail data between the form's controls and the _ItemManagement
' data object, and removes items or sub-items after checking where they are used.
' SetDataToControls loads the item picked in the search grid and rebuilds the detail grid through
' BindSubItem. SetDataToObject writes the controls back, adds a placeholder detail row when the
' item has none, commits and logs the access. Detail edits rely on shared state: _ItemDAutoID is
' set by a double-click on the detail grid and cleared after each save, and _UOMID, filled by
' LoadDefaultUOM, is stamped on every detail row added here.
Imports System.Exception
Imports System.Data.DataTable
Imports System.Drawing
Imports System.Windows.Forms
Imports LiveLineD20
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Partial Public Class ItemManagement
    Inherits System.Windows.Forms.Form

#Region "Set Data From Controls"

    ''' <summary>
    ''' Copies every editable control into the master row for the current KeyValue, then commits it.
    ''' Text boxes go through Val, so input that is not a number is stored as 0.
    ''' </summary>
    Private Sub SetDataToObject()
        Try
            Dim DR As DataRow = _ItemManagement.GetRow("tblItemM", _ItemManagement.KeyValue)
            With DR
                .Item("ItemName") = txtItemName.Text.Trim
                .Item("ItemTypeID") = cmbItemType.SelectedValue
                .Item("ItemCategoryID") = cmbItemCategory.SelectedValue
                .Item("ItemGroupID") = cmbItemGroupID.SelectedValue
                .Item("ItemSubGroupID") = cmbItemSubGroup.SelectedValue
                .Item("IsDead") = chkIsDead.Checked
                .Item("DiscountApplicable") = chkDiscountApplicable.Checked
                .Item("AllowPriceEditing") = chkAllowPriceEditing.Checked
                ' Val reads the leading number and stops at the first character it cannot parse,
                ' so "12.5%" stores 12.5 and "abc" stores 0.
                .Item("VATPercentage") = Val(txtVATPercentage.Text.Trim)
                .Item("ServiceTaxPrecentage") = Val(txtServiceTaxPercentage.Text.Trim)
                .Item("ServiceChargesPercentage") = Val(txtServiceChargePercentage.Text.Trim)
                .Item("FlavorTitles") = txtFlavorTitles.Text.Trim
                .Item("CounterID") = cmbCounter.SelectedValue
                .Item("InvoiceGroupID") = cmbInvoiceGroup.SelectedValue
                ' ToString of a DBNull gives "", and VB treats "" as equal to Nothing, so a null
                ' or empty location becomes "PS" while an existing location is kept.
                If (.Item("LocationAutoID").ToString = Nothing) Then .Item("LocationAutoID") = "PS"
                .Item("UserAutoID") = CurrentUser.UserInfoAutoID.ToString
                ' An item whose detail grid is empty gets a placeholder detail row before the
                ' commit below, so the saved item always has at least one detail row.
                If dgvSubItemDetails.Rows.Count = 0 Then
                    AddDefaultSubItemRow()
                End If
            End With
            ' The edited master row goes back through UpdateRow before UpdateTable runs, so the
            ' update covers both this row and any placeholder detail row added above.
            _ItemManagement.UpdateRow("tblItemM", DR, False)
            _ItemManagement.UpdateTable(Nothing)
            ' The access log is only written when every step above succeeded; an exception jumps
            ' to the Catch and skips it.
            UpdateAccessLog(_ItemManagement.KeyValue, CurrentUser.UserInfoAutoID, CurrentUser.LoginInfo.AuthenticationSignature)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the item selected in the search grid: the data object is queried for that row's
    ''' ItemMAutoID, and the row for KeyValue is then copied into the controls.
    ''' </summary>
    Private Sub SetDataToControls()
        Try
            lblStatus.Text = Nothing

            ' With no search rows CurrentRow would be Nothing, so the method exits before it is
            ' read.
            If dgvSearchResult.Rows.Count = 0 Then Exit Sub
            _ItemManagement.Query("ItemMAutoID='" & dgvSearchResult.Item("colItemAutoID", dgvSearchResult.CurrentRow.Index).Value.ToString & "'")
            Dim DR As DataRow = _ItemManagement.GetRow("tblItemM", _ItemManagement.KeyValue)
            With DR
                txtItemName.Text = .Item("ItemName").ToString
                cmbItemType.SelectedValue = .Item("ItemTypeID")
                cmbInvoiceGroup.SelectedValue = .Item("InvoiceGroupID")
                cmbItemCategory.SelectedValue = .Item("ItemCategoryID")
                cmbItemSubGroup.SelectedValue = .Item("ItemSubGroupID")
                chkIsDead.Checked = .Item("IsDead")
                chkDiscountApplicable.Checked = CBool(.Item("DiscountApplicable"))
                chkAllowPriceEditing.Checked = CBool(.Item("AllowPriceEditing"))
                cmbCounter.SelectedValue = .Item("CounterID")

                cmbItemGroupID.SelectedValue = .Item("ItemGroupID")

                ' A null percentage becomes "" through ToString and then 0 through Val, so the box
                ' shows "0" and not an empty string.
                txtVATPercentage.Text = Val(.Item("VATPercentage").ToString)
                txtServiceChargePercentage.Text = Val(.Item("ServiceChargesPercentage").ToString)
                txtServiceTaxPercentage.Text = Val(.Item("ServiceTaxPrecentage").ToString)
                txtFlavorTitles.Text = .Item("FlavorTitles").ToString
            End With

            ' BindSubItem also clears the code and amount boxes, so a sub-item left half-typed for
            ' the previous item does not carry over.
            BindSubItem()
            txtItemName.Focus()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Saves one sub-item row (code, sub-item, price list, amount) for the current item. After
    ''' validation, the code is checked against stored rows and then against this item's own rows.
    ''' The method updates an existing row when one was double-clicked or when the chosen sub-item
    ''' and price list pair already exists; otherwise it adds a new row.
    ''' </summary>
    Private Sub UpdateSubItemData(ByVal sender As Object, ByVal e As EventArgs) Handles cmdUpdateSubItem.Click
        Try
            lblStatus.Text = Nothing

            If ValidateTextInput(txtItemCode, "Enter Item Code.", lblStatus, LiveLine20Functions.InputType.Text) = False Then Exit Sub
            ' The amount is only checked for being filled in; it is later stored through Val, so
            ' text that is not a number saves as 0.
            If ValidateTextInput(txtAmount, "Enter Item Amount.", lblStatus, LiveLine20Functions.InputType.Text) = False Then Exit Sub

            ' A True result is treated as a clash: the code already exists in stored tblItemD rows
            ' for the selected price list. Quotes are doubled only in this SQL filter, not in the
            ' local DataTable filters below.
            If DB.CheckUnique("tblItemD", "ItemDAutoID", _ItemDAutoID, "ItemCode", txtItemCode.Text.Trim, "PriceListTitleID=" & cmbPriceListTitle.SelectedValue & " AND ItemCode='" & txtItemCode.Text.Trim.Replace("'", "''") & "'") Then
                DisplayStatusMessage("Item code '" & txtItemCode.Text.Trim & "' Already Assigned", lblStatus, Color.Red, True)
                txtItemCode.Focus() : txtItemCode.SelectAll() : Exit Sub
            Else
                ' check whether query values and code exists in datagrid
                Dim dt As DataTable = _ItemManagement.BindView("tblItemD", "SubItemID", 0, "ItemMAutoID='" & _ItemManagement.KeyValue & "'").ToTable
                ' The rows in err have the same sub-item and price list pair as the current
                ' selection; a match means the save overwrites that row.
                Dim Query As String = "SubItemID=" & cmbSubItem.SelectedValue & " AND PriceListTitleID=" & cmbPriceListTitle.SelectedValue & ""
                Dim err() As DataRow = dt.Select(Query)

                ' This only catches rows that differ in both sub-item and price list yet share the
                ' code. Rows that differ in just one of the two are checked in the branches below.
                Query = "(SubItemID<>" & cmbSubItem.SelectedValue & " AND PriceListTitleID<>" & cmbPriceListTitle.SelectedValue & " AND ItemCode='" & txtItemCode.Text.Trim & "') "
                Dim DRCheckReg() As DataRow = dt.Select(Query)
                If DRCheckReg.Length > 0 Then
                    DisplayStatusMessage("Item code '" & txtItemCode.Text.Trim & "' Already Assigned", lblStatus, Color.Red, True)
                    txtItemCode.Focus() : txtItemCode.SelectAll() : Exit Sub
                End If

                ' For a String, <> Nothing is False when it is empty or Nothing, so the edit path
                ' runs only after a double-click or when the pair already exists.
                If _ItemDAutoID <> Nothing Or err.Length > 0 Then
                    ' The row being edited is excluded by its ItemDAutoID, so re-saving a row with
                    ' its own unchanged code is not reported as a duplicate.
                    Query = "(SubItemID<>" & cmbSubItem.SelectedValue & " AND PriceListTitleID=" & cmbPriceListTitle.SelectedValue & " AND ItemCode='" & txtItemCode.Text.Trim & "' AND ItemDAutoID<>'" & _ItemDAutoID & "') "
                    Dim DRCheck() As DataRow = dt.Select(Query)
                    If DRCheck.Length > 0 Then
                        DisplayStatusMessage("Item code '" & txtItemCode.Text.Trim & "' Already Assigned", lblStatus, Color.Red, True)
                        txtItemCode.Focus() : txtItemCode.SelectAll() : Exit Sub
                    End If

                    Dim ItemDAutoID As String = Nothing
                    ' A pair match takes priority over the double-clicked row. For example, if row
                    ' A was double-clicked but the combos were switched to row B's pair, row B is
                    ' the one overwritten.
                    If err.Length > 0 Then
                        ItemDAutoID = err(0)("ItemDAutoID").ToString
                    Else
                        ItemDAutoID = _ItemDAutoID
                    End If

                    Dim DR As DataRow = _ItemManagement.FindRow("tblItemD", "ItemDAutoID='" & ItemDAutoID & "'", False)
                    With DR
                        .Item("ItemMAutoID") = _ItemManagement.KeyValue
                        .Item("ItemCode") = txtItemCode.Text.Trim
                        .Item("PriceListTitleID") = cmbPriceListTitle.SelectedValue
                        .Item("SubItemID") = cmbSubItem.SelectedValue
                        .Item("Amount") = Val(txtAmount.Text.Trim)
                    End With
                Else
                    ' check whether code exists in datagrid with other details
                    Dim Query1 As String = "(PriceListTitleID=" & cmbPriceListTitle.SelectedValue & " AND ItemCode='" & txtItemCode.Text.Trim & "') "
                    Dim DRCheck() As DataRow = dt.Select(Query1)
                    If DRCheck.Length > 0 Then
                        DisplayStatusMessage("Item code '" & txtItemCode.Text.Trim & "' Already Assigned", lblStatus, Color.Red, True)
                        txtItemCode.Focus() : txtItemCode.SelectAll() : Exit Sub
                    End If
                    AddSubItemNewRow()
                End If

            End If
            BindSubItem()
            _ItemManagement.GetRow("tblItemD", Nothing)
            ' Clearing the id means the next save is treated as new unless another double-click or
            ' a pair match selects a row.
            _ItemDAutoID = Nothing
            txtItemCode.Focus()

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub


    ''' <summary>
    ''' Loads the double-clicked detail row into the entry controls and keeps its id in
    ''' _ItemDAutoID, which makes the next UpdateSubItemData edit that row.
    ''' </summary>
    Private Sub SetSubItemDataToControls(ByVal sender As Object, ByVal e As EventArgs) Handles dgvSubItemDetails.DoubleClick
        Try

            lblStatus.Text = Nothing
            ' An empty grid has no CurrentRow to read, so the handler exits.
            If dgvSubItemDetails.Rows.Count = 0 Then Exit Sub
            _ItemDAutoID = dgvSubItemDetails.Item("colItemDAutoID", dgvSubItemDetails.CurrentRow.Index).Value.ToString
            Dim DR As DataRow = _ItemManagement.GetRow("tblItemD", _ItemDAutoID)
            With DR
                txtItemCode.Text = .Item("ItemCode").ToString
                cmbSubItem.SelectedValue = .Item("SubItemID")
                cmbPriceListTitle.SelectedValue = .Item("PriceListTitleID")
                txtAmount.Text = Val(.Item("Amount").ToString)
            End With
            txtItemCode.Focus()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the skin's focus colour when any of the listed text boxes loses focus;
    ''' GotFocusForTextBox below does the same for gaining focus.
    ''' </summary>
    Private Sub LostFocusForTextBox(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.LostFocus, _
      txtItemName.LostFocus, txtServiceChargePercentage.LostFocus, txtServiceTaxPercentage.LostFocus, txtVATPercentage.LostFocus, txtFlavorTitles.LostFocus, txtItemCode.LostFocus, txtAmount.LostFocus
        Skin.SetHoverColor(sender, LiveLineD20.Skin20.FocusType.LostFocus)
    End Sub

    Private Sub GotFocusForTextBox(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.GotFocus, _
        txtItemName.GotFocus, txtServiceChargePercentage.GotFocus, txtServiceTaxPercentage.GotFocus, txtVATPercentage.GotFocus, txtFlavorTitles.GotFocus, txtItemCode.GotFocus, txtAmount.GotFocus
        Skin.SetHoverColor(sender, LiveLineD20.Skin20.FocusType.GotFocus)
    End Sub

    ''' <summary>
    ''' Reads the first default, non-deleted unit of measure into _UOMID. If no row matches, _UOMID
    ''' keeps its earlier value, and new detail rows receive that value.
    ''' </summary>
    Private Sub LoadDefaultUOM()
        Try
            _MySQL = "SELECT UOMID FROM ST_UOM WHERE IsDefault=1 AND IsDeleted=0"
            Dim DRUOM As SqlClient.SqlDataReader
            DRUOM = DB.LoadDataReader(_MySQL)
            If DRUOM.Read Then
                ' Val followed by CInt turns a null or text value into 0 and not an exception.
                _UOMID = CInt(Val(DRUOM("UOMID").ToString))
            End If
            DRUOM.Close()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a display copy of this item's detail rows with two added text columns, sorts it and
    ''' binds it to the grid, then resets the entry fields. The grid shows this copy, so the grid's
    ''' rows do not change when the underlying detail table changes until this method runs again.
    ''' </summary>
    Private Sub BindSubItem()
        Try
            Dim DT As DataTable = _ItemManagement.BindView("tblItemD", "ItemDAutoID", 0, Nothing).ToTable
            DT.Columns.Add("SubItem")
            DT.Columns.Add("PriceListTitle")

            For Each DR As DataRow In DT.Rows
                ' A null SubItemID becomes 0 through Val before the name is looked up.
                DR("SubItem") = Prompts.GetTag(CLng(Val(DR("SubItemID").ToString)), 2005)
                Dim pl() As DataRow = objBuffer.GetPriceLists.Select("PriceListTitleID=" & Val(DR("PriceListTitleID").ToString) & "")
                ' The price list title is filled only when exactly one buffered price list
                ' matches; no match, as with the placeholder row's id 0, leaves the column empty.
                If pl.Length = 1 Then
                    DR("PriceListTitle") = pl(0)("PriceListTitle").ToString
                End If
            Next

            DT.DefaultView.Sort = "PriceListTitle,SubItem"
            ' ToTable copies the rows in the sorted order, so the table handed to the grid is
            ' already ordered by price list title and then sub-item name.
            DT = DT.DefaultView.ToTable()

            dgvSubItemDetails.DataSource = DT
            txtItemCode.Text = Nothing
            txtAmount.Text = Nothing
            ' Setting SelectedIndex to 0 needs at least one entry in the combo; on an empty combo
            ' the exception ends up in ShowError.
            cmbSubItem.SelectedIndex = 0
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Fills a fresh detail row from the entry controls, with purchase price 0 and the default unit
    ''' from _UOMID, and hands it to UpdateRow without committing it to the database.
    ''' </summary>
    Private Sub AddSubItemNewRow()
        Try
            Dim DR As DataRow = _ItemManagement.GetRow("tblItemD", Nothing)
            If Not DR Is Nothing Then
                DR("ItemMAutoID") = _ItemManagement.KeyValue
                DR("ItemCode") = txtItemCode.Text.Trim
                DR("PriceListTitleID") = cmbPriceListTitle.SelectedValue
                DR("SubItemID") = cmbSubItem.SelectedValue
                DR("Amount") = Val(txtAmount.Text.Trim)
                DR("ApplicablePurchaseUnitPrice") = 0.0
                DR("ApplicableUOMID") = _UOMID
            End If
            _ItemManagement.UpdateRow("tblItemD", DR, False)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    'Set Default empty row with Item and price
    Private Sub AddDefaultSubItemRow()
        ' Adds a placeholder detail row with code "0", price list 0, sub-item 0 and amount 0, then
        ' rebinds the grid so the caller's row count reflects the new row.
        Try
            Dim DR As DataRow = _ItemManagement.GetRow("tblItemD", Nothing)
            If Not DR Is Nothing Then
                DR("ItemMAutoID") = _ItemManagement.KeyValue
                DR("ItemCode") = "0"
                DR("PriceListTitleID") = 0
                DR("SubItemID") = 0
                DR("Amount") = 0
                DR("ApplicablePurchaseUnitPrice") = 0.0
                DR("ApplicableUOMID") = _UOMID
            End If
            _ItemManagement.UpdateRow("tblItemD", DR, False)
            BindSubItem()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Remove Item"
    ''' <summary>
    ''' Removes the item selected in the search grid after an access-right check and three usage
    ''' checks: live invoices for the item, and live purchase or stock transaction lines for any of
    ''' its detail rows. The user must then confirm. The master row is deleted through the data
    ''' object, its detail rows are flagged deleted in the database, and the form is reset.
    ''' </summary>
    Private Sub RemoveItem(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRemove.Click
        Try
            lblStatus.Text = Nothing
            If dgvSearchResult.Rows.Count = 0 Then Exit Sub
            If CheckAccessRight(AppEnums.AccessRights.ITEM_MANAGEMENT_UPDATE, False, False) = False Then Exit Sub
            Dim ItemClicked As String = dgvSearchResult.Item("colItemAutoID", dgvSearchResult.CurrentRow.Index).Value.ToString()
            Dim strItemName = dgvSearchResult.Item("colItemName", dgvSearchResult.CurrentRow.Index).Value.ToString
            Dim dr As DataTable
            Dim ItemDAutoIDs As String = Nothing
            Dim msg As String = Nothing
            ' The same invoice message is shown for all three blocks, including purchase and stock
            ' use.
            msg = "Item '" & dgvSearchResult.Item("colItemName", dgvSearchResult.CurrentRow.Index).Value.ToString.ToUpper & "' cannot be removed as it is used in some of the Invoices generated."
            If DB.GetRowCount("tblInvoice30", "ItemAutoID='" & ItemClicked & "' AND IsDeleted=0") > 0 Then
                Dim M As New MessageBox2(msg, lblTitle.Text, MessageBox2.MessageIcons.Error, False, 5, Nothing, False)
                M.ShowDialog()
                Exit Sub
            End If

            dr = DB.ExecuteQuery("SELECT ItemDAutoID FROM tblItemD WHERE IsDeleted=0 AND ItemMAutoID='" & ItemClicked & "'", True)
            For Each Row As DataRow In dr.Rows
                ' The loop builds a quoted, comma-separated list for the IN clauses; ids A and B
                ' give ",'A','B'", and the leading comma is then stripped to leave "'A','B'".
                ItemDAutoIDs = ItemDAutoIDs & ",'" & Row("ItemDAutoID").ToString & "'"
            Next
            If ItemDAutoIDs <> Nothing Then
                If ItemDAutoIDs.StartsWith(",") = True Then ItemDAutoIDs = ItemDAutoIDs.Remove(0, 1)
            End If
            If DB.GetRowCount("tblPurchaseD", "ItemDAutoID IN(" & ItemDAutoIDs & ") AND IsDeleted=0") > 0 Then
                Dim M As New MessageBox2(msg, lblTitle.Text, MessageBox2.MessageIcons.Error, False, 5, Nothing, False)
                M.ShowDialog()
                Exit Sub
            End If

            If DB.GetRowCount("tblStockTransactionD", "ItemDAutoID IN(" & ItemDAutoIDs & ") AND IsDeleted=0") > 0 Then
                Dim M As New MessageBox2(msg, lblTitle.Text, MessageBox2.MessageIcons.Error, False, 5, Nothing, False)
                M.ShowDialog()
                Exit Sub
            End If

            Dim M1 As MessageBox2 = New MessageBox2("Do you really want to remove Item " & vbCrLf & "'" & dgvSearchResult.Item("colItemName", dgvSearchResult.CurrentRow.Index).Value.ToString.ToUpper & "'?", "Remove", MessageBox2.MessageIcons.Question, False, 5, Nothing, False)
            M1.ShowDialog()

            If M1.GetResults = MyReturnType.Success Then
                ' The data object is scoped to this item before its master row is deleted and the
                ' table is updated.
                _ItemManagement.Query("ItemMAutoID='" & ItemClicked & "'")
                _ItemManagement.DeleteRow("tblItemM", ItemClicked)
                ' Detail rows are not deleted; they are flagged IsDeleted=1 directly in the
                ' database, outside the data object.
                Dim MySQL As String = "UPDATE tblItemD SET IsDeleted=1 WHERE ItemMAutoID='" & ItemClicked & "'"
                DB.Execute(MySQL, True)

                _ItemManagement.UpdateTable(Nothing)
                ' The search grid is refreshed and AddNew clears the editor, so nothing still
                ' points at the removed item.
                SetDataToGrid(Nothing, Nothing)
                AddNew(Nothing, Nothing)
                DisplayStatusMessage("Item '" & strItemName.ToString.ToUpper & "' removed", lblStatus, Color.Green, True)
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#Region "Remove Sub Item"
    ''' <summary>
    ''' Removes the selected detail row after an access-right check, after checking that no live
    ''' purchase line or invoice refers to it, and after the user confirms. The grid is rebuilt
    ''' afterwards.
    ''' </summary>
    Private Sub RemoveSubItem(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRemoveSubItem.Click
        Try
            lblStatus.Text = Nothing
            If dgvSubItemDetails.Rows.Count = 0 Then Exit Sub
            If CheckAccessRight(AppEnums.AccessRights.ITEM_MANAGEMENT_UPDATE, False, False) = False Then Exit Sub
            Dim ItemClicked As String = dgvSubItemDetails.Item("colItemDAutoID", dgvSubItemDetails.CurrentRow.Index).Value.ToString

            Dim msg As String = Nothing
            msg = dgvSubItemDetails.Item("colSubItem", dgvSubItemDetails.CurrentRow.Index).Value.ToString.ToUpper & " cannot be removed as it is used in some of the Invoices generated."

            If DB.GetRowCount("tblPurchaseD", "ItemDAutoID='" & ItemClicked & "' AND IsDeleted=0") > 0 Then
                Dim M As New MessageBox2(msg, lblTitle.Text, MessageBox2.MessageIcons.Error, False, 5, Nothing, False)
                M.ShowDialog()
                Exit Sub
            End If

            If DB.GetRowCount("tblInvoice30", "ItemDAutoID='" & ItemClicked & "' AND IsDeleted=0") > 0 Then
                Dim M As New MessageBox2(msg, lblTitle.Text, MessageBox2.MessageIcons.Error, False, 5, Nothing, False)
                M.ShowDialog()
                Exit Sub
            End If

            Dim M1 As MessageBox2 = New MessageBox2("Do you really want to remove Sub Item " & vbCrLf & " '" & dgvSubItemDetails.Item("colSubItem", dgvSubItemDetails.CurrentRow.Index).Value.ToString.ToUpper & "'?", "Remove Item", MessageBox2.MessageIcons.Question, False, 5, Nothing, False)
            M1.ShowDialog()
            If M1.GetResults = MyReturnType.Success Then
                _ItemManagement.DeleteRow("tblItemD", ItemClicked)
                ' The grid still holds the copy from the last BindSubItem, so the current row
                ' still shows the removed code here; BindSubItem runs only after the message is
                ' built.
                DisplayStatusMessage("Item Code '" & dgvSubItemDetails.Item("colItemCode", dgvSubItemDetails.CurrentRow.Index).Value & "' removed", lblStatus, Color.Green, True)
                BindSubItem()
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#End Region

#Region "Categories"

    ''' <summary>
    ''' Clicking the category label opens the category prompt; unless it was cancelled, the category
    ''' combo is refilled so new entries can be selected.
    ''' </summary>
    Private Sub AddItemCategory(ByVal sender As Object, ByVal e As EventArgs) Handles lblCategoryID.Click
        If CheckAccessRight(AppEnums.AccessRights.ITEM_MANAGEMENT_UPDATE, False, False) = False Then Exit Sub
        Dim P As New Prompt(2001, "Item Category")
        P.ShowDialog()
        Dim PP As Prompt.MyResults = P.GetResults
        If PP.ReturnType = MyReturnType.Cancel Then Exit Sub
        Prompts.PopulateCombo(cmbItemCategory, 2001, Nothing, False, False)
    End Sub
#End Region

End Class
