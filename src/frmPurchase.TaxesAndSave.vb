' Handles the detail and save side of the purchase form: the item and unit-of-measure pickers, the
' purchase-level tax dialog, the detail grid, the running net total, and writing the purchase with
' its supplier voucher. Detail lines live in the tblPurchaseD view of _Purchase. SetDataToGrid
' copies them into dtPurchaseDetails, whose columns CreateVirtualTable must add first.
' CalculateTotalNetAmount sums the line net amounts, _ApplicableTaxAmount and the header amounts
' into lblShowTotalNetAmount. UpdateData and SetDataToObject read that label back with Val, so the
' total must be recalculated before it is saved. UpdateData checks rights, audit date, supplier
' and sign before SetDataToObject writes the header, vouchers and item defaults.
#Region "Imports"
Imports LiveLineD20
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions
Imports System.Windows.Forms.ToolTip
#End Region
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

#Region "Events"

    ''' <summary>
    ''' Opens item management, using as reference the first non-deleted tblItemD row of the selected
    ''' item, or Nothing when no item is selected. Afterwards it reloads the items and rebuilds
    ''' _PurchaseItemsDataTable, keeping only inventory, service, consumable and expense items
    ''' ordered by FullItemName.
    ''' </summary>
    Private Sub ShowMoreItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMoreItems.Click
        Dim _TitleName As String = Nothing
        Try
            If lblItemName.Tag = Nothing Then
            Else
                Dim dr As DataRow
                dr = GetItemRow(lblItemName.Tag)
                ' Single quotes in the ID are doubled so that a quote cannot end the SQL literal
                ' early.
                Dim _Sql As String = "SELECT ItemDAutoID FROM tblItemD WHERE ItemMAutoID='" & dr("ItemMAutoID").ToString().Replace("'", "''") & "'" & " AND IsDeleted=0"
                Dim dt As DataTable = DB.ExecuteQuery(_Sql, True)
                ' Takes the first row only; if the item has no non-deleted detail row, Rows(0)
                ' throws, the catch reports it and the dialog is not shown.
                _TitleName = dt.Rows(0)("ItemDAutoID").ToString
            End If
            Dim _ItemManagement As New ItemManagement(AppEnums.ITEMPOSMODE.DORDERO_INVENTORY)
            _ItemManagement.SetReferenceItemAutoID = _TitleName
            _ItemManagement.ShowDialog()
            ' The reload happens after the dialog closes, so items added or changed there appear
            ' in the picker.
            ShowWait(objWaiting, True, "Please Wait ...")
            LoadItems()
            _PurchaseItemsDataTable = DB.FilterDataTable(dtItems, "ItemTypeID IN(" & AppEnums.ITEM_TYPE.INVENTORY_ITEM & "," & AppEnums.ITEM_TYPE.SERVICE_ITEM & "," & AppEnums.ITEM_TYPE.CONSUMABLE_ITEM & "," & AppEnums.ITEM_TYPE.EXPENSE_ITEM & ") ", "FullItemName")
            ShowWait(objWaiting, False, "Please Wait ...")
        Catch ex As Exception
            ' Hides the wait indicator here too, so it does not stay on screen after a failure.
            ShowWait(objWaiting, False, "Please Wait ...")
            ShowError(Err)
        End Try
    End Sub

    'Show Item Unit
    Private Sub ShowItemUnit(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblItemUnit.Click, lblApplicableUOMID.Click
        ' Serves both unit labels; the sender tells which label is edited, and the choice goes
        ' into that label's Tag and Text.
        Try
            Dim dt As DataTable
            Dim Choice As ShowChoice
            Dim lblName As Label = CType(sender, Label)
            ' The applicable UOM stays fixed when no item is selected, or when the item and
            ' sub-item already appear in saved non-deleted tblPurchaseD rows in the database or in
            ' this purchase's in-memory lines.
            If lblName.Name = "lblApplicableUOMID" Then
                If lblItemName.Tag = Nothing Then
                    Exit Sub
                Else
                    Dim dr As DataRow
                    dr = GetItemRow(lblItemName.Tag)
                    Dim Where As String = "IsDeleted=0 AND ItemMAutoID='" & dr("ItemMAutoID").ToString().Replace("'", "''") & "' AND SubItemID=" & dr("SubItemID") & ""
                    If DB.GetRowCount("tblPurchaseD", Where) > 0 Then Exit Sub
                    If _Purchase.BindView("tblPurchaseD", "ItemName", 0, "ItemMAutoID='" & dr("ItemMAutoID").ToString().Replace("'", "''") & "' AND SubItemID=" & dr("SubItemID") & "").ToTable.Rows.Count > 0 Then Exit Sub
                End If
            End If
            dt = DB.LoadDataTable("SELECT * FROM ST_UOM WHERE IsDeleted=0")
            Choice = New ShowChoice("Select UOM", ShowChoice.FORM_MODE.SELECT, dt, "UOMID", "UOMTitle", True, True, Nothing, False, Nothing, Nothing)
            Choice.ShowDialog()
            ' If the picker returns Nothing, the label keeps its earlier UOM.
            If Choice.GetResults.ReturnValue <> Nothing Then
                lblName.Tag = Choice.GetResults.ReturnValue
                lblName.Text = Choice.GetResults.ReturnTitle
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    'Add Applicable Taxes
    Private Sub AddApplicableTaxes(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVATAmount.Click, lblServiceTaxAmount.Click
        Try
            ' Challan references never carry purchase-level taxes.
            If lblReferenceType.Tag = AppEnums.REFERENCE_TYPE.CHALLAN Then Exit Sub
            ' The dialog only opens when every line has zero VAT and zero service tax, so line
            ' taxes and purchase taxes are not combined. With no lines, each SUM is DBNull,
            ' ToString gives an empty string and Val gives 0, so the dialog still opens.
            If Val(_Purchase.BindView("tblPurchaseD", "ItemName", 0).ToTable.Compute("SUM(VATAmount)", "").ToString()) = 0 And Val(_Purchase.BindView("tblPurchaseD", "ItemName", 0).ToTable.Compute("SUM(ServiceTaxAmount)", "").ToString()) = 0 Then
                Dim objTax As New frmTax
                ' The dialog starts from the taxes already on this purchase.
                objTax.SetPurchaseDetails = _Purchase.BindView("tblPurchaseT", "TaxID", 0).ToTable
                objTax.ShowDialog()
                Dim dtTaxD As DataTable = objTax.GetTaxDetails
                ' Taxes removed in the dialog leave the purchase too.
                For Each drOld As DataRow In _Purchase.BindView("tblPurchaseT", "TaxID", 0).ToTable.Rows
                    If dtTaxD.Select("PurchaseTAutoID='" & drOld("PurchaseTAutoID").ToString & "'").Length = 0 Then _Purchase.DeleteRow("tblPurchaseT", drOld("PurchaseTAutoID"))
                Next
                ' Each returned tax is written into the tblPurchaseT row that FindRow gives for
                ' its PurchaseTAutoID and is linked to the current purchase key; Val turns blank
                ' IDs and amounts into 0.
                For Each dr As DataRow In dtTaxD.Rows
                    Dim drTaxD As DataRow = _Purchase.FindRow("tblPurchaseT", "PurchaseTAutoID" & "='" & dr("PurchaseTAutoID").ToString() & "'", True)
                    drTaxD("PurchaseMAutoID") = _Purchase.KeyValue
                    drTaxD("TaxID") = Val(dr("TaxID").ToString())
                    drTaxD("TaxGroupID") = Val(dr("TaxGroupID").ToString())
                    drTaxD("TaxAmount") = Val(dr("TaxAmount").ToString())
                    _Purchase.UpdateRow("tblPurchaseT", drTaxD, False)
                Next
                ' Labels and _ApplicableTaxAmount follow the taxes the dialog returns; a group with
                ' no tax, or no taxes at all, shows 0.00.
                lblVATAmount.Text = Format(Val(dtTaxD.Compute("SUM(TaxAmount)", "TaxGroupID" & "=" & AppEnums.TAX_GROUP.VAT & "").ToString), "0.00")
                lblServiceTaxAmount.Text = Format(Val(dtTaxD.Compute("SUM(TaxAmount)", "TaxGroupID" & "=" & AppEnums.TAX_GROUP.ST & "").ToString), "0.00")
                ' Sums every returned group, not only VAT and ST. For example, VAT 10 and ST 5
                ' show 10.00 and 5.00, and _ApplicableTaxAmount becomes 15; a tax in any other
                ' group adds to the total without showing in either label.
                _ApplicableTaxAmount = Val(dtTaxD.Compute("SUM(TaxAmount)", "").ToString)
                ' The total is recomputed so the new taxes reach lblShowTotalNetAmount.
                CalculateTotalNetAmount()
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Functions & Subs"

    'Create Virtual Table
    Private Sub CreateVirtualTable()
        ' Columns added by name only default to String type. The names must match the ones
        ' SetDataToGrid fills. A second call would add duplicate names and throw, and the catch
        ' would report it.
        Try
            dtPurchaseDetails.Columns.Add("PurchaseDAutoID")
            dtPurchaseDetails.Columns.Add("PurchaseMAutoID")
            dtPurchaseDetails.Columns.Add("ItemMAutoID")
            dtPurchaseDetails.Columns.Add("ItemDAutoID")
            dtPurchaseDetails.Columns.Add("SubItemID")
            dtPurchaseDetails.Columns.Add("SerialNumber")
            dtPurchaseDetails.Columns.Add("ItemName")
            dtPurchaseDetails.Columns.Add("PurchaseQuantity")
            dtPurchaseDetails.Columns.Add("ApplicableQuantity")
            dtPurchaseDetails.Columns.Add("PurchasePrice")
            dtPurchaseDetails.Columns.Add("VATAmount")
            dtPurchaseDetails.Columns.Add("ServiceTaxAmount")
            dtPurchaseDetails.Columns.Add("ServiceChargeAmount")
            dtPurchaseDetails.Columns.Add("DiscountAmount")
            dtPurchaseDetails.Columns.Add("NetAmount")
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    'Set Data To Grid
    Private Sub SetDataToGrid()
        Try
            ' Clears and refills the table from the lines in SerialNumber order, so the grid
            ' always mirrors _Purchase rather than holding its own edits.
            dtPurchaseDetails.Rows.Clear()
            For Each dr As DataRow In _Purchase.BindView("tblPurchaseD", "SerialNumber", 0).ToTable.Rows
                Dim drPurchaseD As DataRow = dtPurchaseDetails.NewRow
                With drPurchaseD
                    .Item("PurchaseDAutoID") = dr("PurchaseDAutoID")
                    .Item("PurchaseMAutoID") = dr("PurchaseMAutoID")
                    .Item("ItemMAutoID") = dr("ItemMAutoID")
                    .Item("ItemDAutoID") = dr("ItemDAutoID")
                    .Item("SubItemID") = dr("SubItemID")
                    .Item("SerialNumber") = dr("SerialNumber")
                    .Item("ItemName") = dr("ItemName")
                    .Item("PurchaseQuantity") = dr("PurchaseQuantity")
                    .Item("ApplicableQuantity") = dr("ApplicableQuantity")
                    .Item("PurchasePrice") = dr("PurchasePrice")
                    .Item("VATAmount") = dr("VATAmount")
                    .Item("ServiceTaxAmount") = dr("ServiceTaxAmount")
                    .Item("ServiceChargeAmount") = dr("ServiceChargeAmount")
                    .Item("DiscountAmount") = dr("DiscountAmount")
                    .Item("NetAmount") = dr("NetAmount")
                End With
                dtPurchaseDetails.Rows.Add(drPurchaseD)
            Next
            dgvPurchaseDetails.DataSource = dtPurchaseDetails
            ' Reselects the first grid row whose item name equals the selected item's label text,
            ' which keeps the edited line in view.
            If lblItemName.Tag <> Nothing Then
                For Each Row As DataGridViewRow In dgvPurchaseDetails.Rows
                    If Row.Cells("colItemName").Value.ToString() = lblItemName.Text Then
                        dgvPurchaseDetails.CurrentCell = Row.Cells("colItemName")
                        dgvPurchaseDetails.CurrentRow.Selected = True
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    'Clear PurchaseD Controls
    Private Sub ClearPurchaseDControls()
        Try
            ' The grid is rebuilt before the count label is set, so the count reflects the current
            ' lines; three lines give "Item Name [ 3 Item(s) ]".
            SetDataToGrid()
            lblStatus.Text = Nothing
            lbldgvItemName.Text = "Item Name" & " [ " & dgvPurchaseDetails.RowCount & " " & "Item(s)" & " ]"
            txtSearchItem.Text = Nothing
            lblItemName.Text = "Select Item Name [F7]"
            lblItemName.Tag = Nothing
            lblItemUnit.Text = "UOM"
            ' The unit labels reset to Tag -1, while the item label resets to Nothing, which is
            ' what ShowItemUnit and SetDataToGrid test.
            lblItemUnit.Tag = -1
            lblApplicableUOMID.Text = "App. UOM"
            lblApplicableUOMID.Tag = -1
            lblLastUnitPrice.Text = "0.00"
            lblClosingBalance.Text = "0.00"
            lblApplicableUnitPrice.Text = "0.00"
            txtPurchaseQuantity.Text = Nothing
            txtApplicableQuantity.Text = Nothing
            txtPurchasePrice.Text = Nothing
            txtVAT.Text = Nothing
            txtServiceTaxAmount.Text = Nothing
            txtServiceChargeAmount.Text = Nothing
            txtDiscountAmount.Text = Nothing
            ' Clearing _PurchaseDAutoID leaves no line marked as being edited.
            _PurchaseDAutoID = Nothing
            txtSearchItem.Focus()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    'Calculate Total Net Amount
    Private Sub CalculateTotalNetAmount()
        ' Worked example: line net amounts 100 and 50, taxes 15, service charge 10 (enabled),
        ' adjustment 2, shipping 5 and discount 7 give 150 + 15 + 10 + 2 + 5 - 7 = 175.
        Dim dt As DataTable
        Dim TotalNetAmount As Double
        Try
            dt = _Purchase.BindView("tblPurchaseD", "ItemName", 0).ToTable
            TotalNetAmount = 0.0
            ' With no lines the sum is DBNull, and Val turns it into 0. The taxes of frmTax come on top.
            TotalNetAmount += Val(dt.Compute("SUM(NetAmount)", "").ToString()) + _ApplicableTaxAmount
            ' When the service charge box is disabled, its text is left out of the total.
            If txtServiceCharge.Enabled = True Then
                TotalNetAmount += Val(txtServiceCharge.Text.Trim.ToString()) + Val(txtAdjustmentAmount.Text.ToString()) + Val(txtShippingAmount.Text.ToString()) - Val(txtTotalDiscountAmount.Text.ToString())
            Else
                TotalNetAmount += Val(txtAdjustmentAmount.Text.ToString()) + Val(txtShippingAmount.Text.ToString()) - Val(txtTotalDiscountAmount.Text.ToString())
            End If
            lblShowTotalNetAmount.Text = FormatText(TotalNetAmount, FormatType.MONETARY_VALUE_6, 2)
            lblShowTotalNetAmount.Text = TotalNetAmount.ToString()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    'Lost Focus For Net Amount
    Private Sub LostFocusForNetAmount(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServiceCharge.LostFocus, txtTotalDiscountAmount.LostFocus, txtAdjustmentAmount.LostFocus, txtShippingAmount.LostFocus
        ' Recalculates on leaving any header amount box, so the shown total follows each edit
        ' before it is saved.
        Skin.SetHoverColor(sender, Skin20.FocusType.LOST_FOCUS)
        CalculateTotalNetAmount()
    End Sub

    'Update Data
    Private Sub UpdateData(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUpdate.Click
        Try
            'Confirm User to Update Purchase
            If CheckAccessRight(AppEnums.AccessRights.PURCHASE_DETAILS_UPDATE, False, False) = False Then Exit Sub
            'lastauditdate
            _StoredProcedureClass.LoadLastTransactionDates()
            ' A purchase dated before the last audit date is not saved, and no message is shown.
            If LastAuditDate.Date > _MyPurchaseDate.Date Then Exit Sub
            ' Without a supplier the save stops after the search opens; choosing a supplier only
            ' clears the status, so Update must be clicked again.
            If lblSuppierName.Tag = Nothing Then
                DisplayStatusMessage("Select the Supplier Name", lblStatus, Color.Red, True)
                ShowSearchSuppierName(Nothing, Nothing)
                If ((lblSuppierName.Tag <> Nothing)) Then lblStatus.Text = Nothing
                Exit Sub
            ElseIf (Val(lblShowTotalNetAmount.Text) < 0) Then
                Exit Sub
            Else
                ShowWait(objWaiting, True, "Please Wait ...")
                SetDataToObject()
                ShowWait(objWaiting, False, "Please Wait ...")
                txtSearchSupplier.Focus()
                DisplayStatusMessage("Updated Successfully", lblStatus, Color.Green, True)
            End If
        Catch ex As Exception
            ShowWait(objWaiting, False, "Please Wait ...")
            ShowError(Err)
        End Try
    End Sub

    'Set Data To Object
    Private Sub SetDataToObject()
        Dim dr As DataRow
        Dim blnIsExist As Boolean
        Dim oAccountsD As AccountsD
        Dim oAccountsLib As AccountsLib
        Dim VoucherAutoID As Integer
        Try
            ' A PurchaseNumber of 0 marks a new purchase. It gets MAX+1 over non-deleted
            ' purchases, so a highest number of 41 gives 42 and an empty table gives 1 through
            ' ISNULL. An existing purchase keeps its number and sets blnIsExist.
            dr = _Purchase.GetRow("tblPurchaseM", _Purchase.KeyValue)
            blnIsExist = False
            If Val(dr("PurchaseNumber").ToString()) = 0 Then
                _PurchaseNumber = DB.LoadDataTable("SELECT ISNULL(MAX(PurchaseNumber),0)+1 AS PurchaseNumber FROM tblPurchaseM WHERE IsDeleted=0").Rows(0).Item("PurchaseNumber")
            Else
                _PurchaseNumber = Val(dr("PurchaseNumber").ToString())
                blnIsExist = True
            End If
            ' Recalculated before the header row reads lblShowTotalNetAmount.
            CalculateTotalNetAmount()
            With dr
                .Item("PurchaseNumber") = _PurchaseNumber
                ' The date part comes from _MyPurchaseDate and the time from the current clock.
                .Item("PurchaseDate") = Format(_MyPurchaseDate, "dd MMM yyyy") & Format(Date.Now, " HH:mm")
                .Item("ReferenceTypeID") = lblReferenceType.Tag
                .Item("ReferenceNumber") = txtReferenceNumber.Text.Trim().ToString()
                .Item("ReferenceDate") = lblReferenceDate.Text
                .Item("SupplierAutoID") = lblSuppierName.Tag
                .Item("StoreAutoID") = MyLocation.LocationAutoID
                .Item("DueDays") = Val(txtDueDays.Text.ToString())
                .Item("VATAmount") = Val(lblVATAmount.Text.ToString())
                .Item("ServiceTaxAmount") = Val(lblServiceTaxAmount.Text.ToString())
                .Item("ServiceChargeAmount") = Math.Round(Val(txtServiceCharge.Text.Trim().ToString()), 2)
                .Item("ShippingAmount") = Math.Round(Val(txtShippingAmount.Text.Trim().ToString()), 2)
                .Item("DiscountAmount") = Math.Round(Val(txtTotalDiscountAmount.Text.Trim().ToString()), 2)
                .Item("Adjustment") = Math.Round(Val(txtAdjustmentAmount.Text.ToString()), 2)
                .Item("ApplicableTaxes") = _ApplicableTaxAmount
                .Item("TotalNetAmount") = Val(lblShowTotalNetAmount.Text.ToString())
                .Item("CompanyID") = CurrentUser.OrganizationID
                .Item("LocationID") = CurrentUser.LocationID
                .Item("UserAutoID") = CurrentUser.UserInfoAutoID
            End With
            ' The header row goes back into _Purchase before UpdateTable is called with Nothing.
            _Purchase.UpdateRow("tblPurchaseM", dr, False)
            _Purchase.UpdateTable(Nothing)
            ' Supplier vouchers are skipped for challan references.
            If lblReferenceType.Tag <> AppEnums.REFERENCE_TYPE.CHALLAN Then
                oAccountsLib = New AccountsLib(lblSuppierName.Tag, GetYearID(_MyPurchaseDate))
                oAccountsD = oAccountsLib.GetVoucherDetails(Nothing)
                ' If the supplier's voucher details point at this purchase, the old AUTO_CREDIT
                ' voucher is deleted and a new one is added with the current total.
                If oAccountsD.ControlReferenceID = _Purchase.KeyValue Then
                    oAccountsLib.Delete(AccountsLib.VoucherType.AUTO_CREDIT)
                    oAccountsLib.AddVoucher(lblSuppierName.Tag, AccountsLib.VoucherType.AUTO_CREDIT, _MyPurchaseDate, Val(lblShowTotalNetAmount.Text.ToString()), "Purchase Voucher", Nothing, AccountsLib.VoucherTag.DEBIT, AccountsLib.PayMode.CASH_IN_HAND, True, _Purchase.KeyValue)
                Else
                    ' An existing purchase whose total differs from _PreviousNetAmount gets an
                    ' OPENING_BALANCE adjustment voucher for the old amount, then an AUTO_CREDIT
                    ' voucher for the new total linked to it. An unchanged total adds no voucher.
                    If blnIsExist = True Then
                        If Val(lblShowTotalNetAmount.Text.ToString()) <> _PreviousNetAmount Then
                            VoucherAutoID = oAccountsLib.AddVoucher(lblSuppierName.Tag, AccountsLib.VoucherType.OPENING_BALANCE, _MyPurchaseDate, _PreviousNetAmount, "Purchase Voucher", Nothing, AccountsLib.VoucherTag.DEBIT, AccountsLib.PayMode.ADJUSTMENT, True, Nothing)
                            oAccountsLib.AddVoucher(lblSuppierName.Tag, AccountsLib.VoucherType.AUTO_CREDIT, _MyPurchaseDate, Val(lblShowTotalNetAmount.Text.ToString()), "Purchase Voucher", VoucherAutoID, AccountsLib.VoucherTag.DEBIT, AccountsLib.PayMode.CASH_IN_HAND, True, _Purchase.KeyValue)
                        End If
                    Else
                        ' A new purchase adds one AUTO_CREDIT voucher for the total.
                        oAccountsLib.AddVoucher(lblSuppierName.Tag, AccountsLib.VoucherType.AUTO_CREDIT, _MyPurchaseDate, Val(lblShowTotalNetAmount.Text.ToString()), "Purchase Voucher", Nothing, AccountsLib.VoucherTag.DEBIT, AccountsLib.PayMode.CASH_IN_HAND, True, _Purchase.KeyValue)
                    End If
                End If
            End If
            ' The loop reuses dr for each line. It stores the line's applicable UOM and unit price
            ' on the matching tblItemD row, with Val turning blanks into 0. It then refreshes the
            ' closing balance at this location, passing Date.MinValue.
            For Each dr In _Purchase.BindView("tblPurchaseD", "ItemName", 0).ToTable.Rows
                DB.Execute("UPDATE tblItemD SET ApplicableUOMID=" & Val(dr("ApplicableUOMID").ToString()) & _
                           ",ApplicablePurchaseUnitPrice=" & Val(dr("ApplicableUnitPrice").ToString()) & _
                           " WHERE ItemMAutoID='" & dr("ItemMAutoID").ToString().Replace("'", "''") & "' AND SubItemID=" & dr("SubItemID") & "", True)
                _StoredProcedureClass.UpdateClosingBalance(MyLocation, dr("ItemMAutoID").ToString, dr("SubItemID"), Date.MinValue)
            Next
            ' The title shows the number, which is newly assigned for a new purchase.
            lblTitle.Text = "Purchase : " & _PurchaseNumber & " [" & Format(_MyPurchaseDate, "dd MMM yyyy") & "]"
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

End Class
