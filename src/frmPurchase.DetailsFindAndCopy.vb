' Handlers on the purchase form that add or overwrite detail lines, load a saved purchase into the
' controls by number, and copy the current purchase's lines into a new purchase. SaveDetails
' validates the detail controls, blocks amounts already entered at header level, and checks stock
' audit dates and challan quantities. It then writes the _Purchase detail row and refreshes the
' header totals. SetDataToControls is the shared loader: GotoLastPurchase and FindPurchase call
' it, and it falls back to AddNewPurchase when nothing matches. It also sets lblReferenceType.Tag
' and dtChallanItems, which SaveDetails and CopyDetails read later.
Imports System.Data.SqlClient
Imports LiveLineD20
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

#Region "Purchase Details"
    ''' <summary>
    ''' Saves one detail line from the entry controls. It exits early on the first failed check, and
    ''' the user must click again after correcting the input. The three text boxes are rounded and
    ''' written back first, so every later check and amount uses the rounded values: quantities to 3
    ''' places and price to 2.
    ''' </summary>
    Private Sub SaveDetails(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveDetails.Click
        Try
            txtPurchaseQuantity.Text = Math.Round(Val(txtPurchaseQuantity.Text), 3)
            txtApplicableQuantity.Text = Math.Round(Val(txtApplicableQuantity.Text), 3)
            txtPurchasePrice.Text = Math.Round(Val(txtPurchasePrice.Text.ToString), 2)

            ' With no item picked, the search dialog opens. The save still stops even if an item
            ' is chosen there, and the red status is only cleared in that case.
            If lblItemName.Tag = Nothing Then
                LiveLine20Functions.DisplayStatusMessage("Select the Item Name", lblStatus, Color.Red, True)
                ShowSearchItemName(Nothing, Nothing)
                If lblItemName.Tag <> Nothing Then
                    lblStatus.Text = Nothing
                End If
                Exit Sub
            End If
            ' A Tag of -1 marks a unit that has not been chosen. The applicable unit below follows
            ' the same rule and flow.
            If lblItemUnit.Tag = -1 Then
                LiveLineD20.LiveLine20Functions.DisplayStatusMessage("Select the Item Unit", lblStatus, Color.Red, True)
                ShowItemUnit(lblItemUnit, Nothing)
                If lblItemUnit.Tag <> -1 Then
                    lblStatus.Text = Nothing
                End If
                Exit Sub
            End If
            If lblApplicableUOMID.Tag = -1 Then
                LiveLineD20.LiveLine20Functions.DisplayStatusMessage("Select the Applicable Item Unit", lblStatus, Color.Red, True)
                ShowItemUnit(lblApplicableUOMID, Nothing)
                If lblApplicableUOMID.Tag <> -1 Then
                    lblStatus.Text = Nothing
                End If
                Exit Sub
            End If
            If ValidateText(txtPurchaseQuantity, "Please Enter Purchase Quantity") = False Then Exit Sub
            ' Applicable quantity is only required while its box is enabled. SetDataToControls
            ' disables it for INVOICE references.
            If txtApplicableQuantity.Enabled = True Then
                If ValidateText(txtApplicableQuantity, "Please Enter Applicable Quantity") = False Then Exit Sub
            End If

            ' Challan lines carry no price. For other references only a negative price is
            ' rejected, so a zero price passes.
            If lblReferenceType.Tag <> AppEnums.REFERENCE_TYPE.CHALLAN Then
                If Val(txtPurchasePrice.Text.Trim.ToString) < 0 Then
                    LiveLineD20.LiveLine20Functions.DisplayStatusMessage("Please Enter Purchase Price", lblStatus, Color.Red, True)
                    Exit Sub
                End If
            End If

            ' Line-level VAT or service tax is refused once the header tax rows in tblPurchaseT
            ' already sum above zero. This keeps tax from being entered in both places.
            If Val(txtVAT.Text.Trim.ToString) > 0 Or Val(txtServiceTaxAmount.Text.ToString) > 0 Then
                If _Purchase.BindView("tblPurchaseT", "TaxID").ToTable.Rows.Count > 0 Then
                    If _Purchase.BindView("tblPurchaseT", "TaxID").ToTable.Compute("SUM(TaxAmount)", "") > 0 Then
                        LiveLineD20.LiveLine20Functions.DisplayStatusMessage("Tax Amount Already Present", lblStatus, Color.Red, True)
                        txtVAT.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' A line service charge is refused while the header service charge box holds a
            ' positive value. The discount check below applies the same rule to discounts.
            If Val(txtServiceChargeAmount.Text.Trim.ToString) > 0 Then
                If Val(txtServiceCharge.Text.Trim.ToString) > 0 Then
                    LiveLineD20.LiveLine20Functions.DisplayStatusMessage("Service Charge Already Present", lblStatus, Color.Red, True)
                    txtServiceChargeAmount.Focus()
                    Exit Sub
                End If
            End If
            If Val(txtDiscountAmount.Text.Trim.ToString) > 0 Then
                If Val(txtTotalDiscountAmount.Text.Trim.ToString) > 0 Then
                    LiveLineD20.LiveLine20Functions.DisplayStatusMessage("Discount Amount Already Present", lblStatus, Color.Red, True)
                    txtDiscountAmount.Focus()
                    Exit Sub
                End If
            End If
            Dim drItemMaster As DataRow = GetItemRow(CType(lblItemName.Tag, String))

            ' For INVOICE references the quantity cannot exceed what the matching challan row
            ' holds. For example, a challan quantity of 10 rejects an entry of 12. An item with no
            ' challan row is not checked.
            If lblReferenceType.Tag = AppEnums.REFERENCE_TYPE.INVOICE Then
                Dim drSelectItems() As DataRow
                drSelectItems = dtChallanItems.Select("ItemMAutoID='" & drItemMaster.Item("ItemMAutoID") & "' AND SubItemID=" & drItemMaster.Item("SubItemID") & "")
                If drSelectItems.Length > 0 Then
                    If drSelectItems(0).Item("ItemsQuantity") < Val(txtPurchaseQuantity.Text) Then
                        DisplayStatusMessage("" & txtPurchaseQuantity.Text.Trim & " Quantity not Available", lblStatus, Color.Red, True)
                        txtPurchaseQuantity.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Reads the item's last audit date at the current location. If there is no stock row,
            ' MyFirstDate is used instead. The reader is closed before any other DB call.
            Dim MyDrStockLevel As SqlDataReader
            MyDrStockLevel = DB.LoadDataReader("SELECT LastAuditDate FROM tblStockLevel WHERE ItemMAutoID='" & drItemMaster.Item("ItemMAutoID") & "' AND SubItemID=" & drItemMaster.Item("SubItemID") _
                                               & " AND DepartmentAutoID='" & MyLocation.LocationAutoID & "' AND IsDeleted=0 AND IsAvailable=1")
            Dim dtLastAuditDate As Date
            dtLastAuditDate = MyFirstDate
            If MyDrStockLevel.Read Then
                dtLastAuditDate = CType(MyDrStockLevel("LastAuditDate"), Date)
            End If
            MyDrStockLevel.Close()
            ' A line is not saved when stock was audited on or after the purchase date. The exit
            ' shows no status message.
            If dtLastAuditDate.Date >= _MyPurchaseDate.Date Then
                Exit Sub
            End If

            Dim drPurchaseD As DataRow
            ' In overwrite mode the target row is found by _PurchaseDAutoID when one is set,
            ' otherwise by item and sub-item. Outside overwrite mode the row comes from GetRow
            ' keyed by _PurchaseDAutoID.
            If bOverWriteItem = True Then
                If _PurchaseDAutoID <> Nothing Then
                    drPurchaseD = _Purchase.FindRow("tblPurchaseD", "PurchaseDAutoID='" & _PurchaseDAutoID & "'", True)
                Else
                    drPurchaseD = _Purchase.FindRow("tblPurchaseD", "ItemMAutoID='" & drItemMaster.Item("ItemMAutoID") & "' AND SubItemID=" & drItemMaster.Item("SubItemID") & "", True)
                End If
            Else
                drPurchaseD = _Purchase.GetRow("tblPurchaseD", _PurchaseDAutoID)
            End If

            With drPurchaseD
                .Item("PurchaseMAutoID") = _Purchase.KeyValue
                .Item("ItemMAutoID") = drItemMaster.Item("ItemMAutoID").ToString
                .Item("SubItemID") = drItemMaster.Item("SubItemID")
                .Item("ItemName") = drItemMaster.Item("FullItemName").ToString
                .Item("ItemCategoryID") = Val(drItemMaster.Item("ItemCategoryID").ToString)
                .Item("ItemGroupID") = Val(drItemMaster.Item("ItemGroupID").ToString)
                .Item("ItemSubGroupID") = Val(drItemMaster.Item("ItemSubGroupID").ToString)
                .Item("PurchaseItemUnitID") = lblItemUnit.Tag
                .Item("ApplicableUOMID") = lblApplicableUOMID.Tag

                .Item("PurchaseQuantity") = Val(txtPurchaseQuantity.Text.ToString)
                .Item("ApplicableQuantity") = Val(txtApplicableQuantity.Text.ToString)
                If lblReferenceType.Tag <> AppEnums.REFERENCE_TYPE.CHALLAN Then
                    ' Applicable unit price spreads the line amount over the applicable quantity.
                    ' For example, price 50 × 2 purchase units / 24 applicable units = 4.1666,
                    ' which rounds to 4.17.
                    .Item("ApplicableUnitPrice") = Math.Round((Val(txtPurchasePrice.Text.ToString) * Val(txtPurchaseQuantity.Text.ToString)) / Val(txtApplicableQuantity.Text.ToString), 2)
                    .Item("PurchasePrice") = Val(txtPurchasePrice.Text.ToString)
                    .Item("PurchaseAmount") = Math.Round(Val(txtPurchaseQuantity.Text.ToString) * Val(txtPurchasePrice.Text.ToString), 2)
                Else
                    .Item("PurchasePrice") = 0
                    .Item("ApplicableUnitPrice") = 0
                    .Item("PurchaseAmount") = 0
                End If
                .Item("VATAmount") = Math.Round(Val(txtVAT.Text.ToString), 2)
                .Item("ServiceTaxAmount") = Math.Round(Val(txtServiceTaxAmount.Text.ToString), 2)
                .Item("ServiceChargeAmount") = Math.Round(Val(txtServiceChargeAmount.Text.ToString), 2)
                .Item("DiscountAmount") = Math.Round(Val(txtDiscountAmount.Text.ToString), 2)
                ' Net is amount plus VAT, service tax and service charge, minus discount. For
                ' example, 100 + 5 + 2 + 3 − 10 = 100.
                .Item("NetAmount") = Val(.Item("PurchaseAmount").ToString) + Val(.Item("VATAmount").ToString) + Val(.Item("ServiceTaxAmount").ToString) + Val(.Item("ServiceChargeAmount").ToString) - Val(.Item("DiscountAmount").ToString)
            End With

            _Purchase.UpdateRow("tblPurchaseD", drPurchaseD)

            ' Recomputes header fields from all detail rows, not just the one saved. When lines
            ' carry a service charge, discount, VAT or service tax, the matching header control is
            ' disabled and shows the sum. Otherwise it is re-enabled for header-level entry.
            ' Challan purchases skip this step.
            Dim dtTRD As DataTable = _Purchase.BindView("tblPurchaseD", "ItemName").ToTable
            If lblReferenceType.Tag <> AppEnums.REFERENCE_TYPE.CHALLAN Then
                If Val(dtTRD.Compute("SUM(ServiceChargeAmount)", "").ToString) > 0 Then
                    txtServiceCharge.Enabled = False
                    txtServiceCharge.Text = dtTRD.Compute("SUM(ServiceChargeAmount)", "")
                Else
                    txtServiceCharge.Enabled = True
                End If
                If Val(dtTRD.Compute("SUM(DiscountAmount)", "").ToString) > 0 Then
                    txtTotalDiscountAmount.Enabled = False
                    txtTotalDiscountAmount.Text = dtTRD.Compute("SUM(DiscountAmount)", "")
                Else
                    txtTotalDiscountAmount.Enabled = True
                End If
                If Val(dtTRD.Compute("SUM(VATAmount)", "").ToString) > 0 Then
                    lblVATAmount.Enabled = False
                    lblVATAmount.Text = dtTRD.Compute("SUM(VATAmount)", "")
                Else
                    lblVATAmount.Enabled = True
                End If
                If Val(dtTRD.Compute("SUM(ServiceTaxAmount)", "").ToString) > 0 Then
                    lblServiceTaxAmount.Enabled = False
                    lblServiceTaxAmount.Text = dtTRD.Compute("SUM(ServiceTaxAmount)", "")
                Else
                    lblServiceTaxAmount.Enabled = True
                End If
            End If
            ' Totals are recalculated before the entry controls are cleared for the next line.
            CalculateTotalNetAmount()

            ClearPurchaseDControls()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False and shows the message when the text evaluates to zero under Val. This covers
    ''' empty, non-numeric and "0" input. Val("12abc") gives 12 and passes, and negative values also
    ''' pass.
    ''' </summary>
    Private Function ValidateText(ByVal MyTextBox As TextBox, ByVal Message As String) As Boolean
        If Val(MyTextBox.Text.Trim) = 0 Then
            lblStatus.Text = Message
            MyTextBox.Focus()
            Return False
        End If
        Return True
    End Function

#End Region

#Region "Find Pur Details"
    ''' <summary>
    ''' Loads the highest purchase number of the current store. If the store has none, MAX returns
    ''' NULL and _PurchaseNumber keeps its previous value before SetDataToControls is called.
    ''' </summary>
    Private Sub GotoLastPurchase(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGoLast.Click
        Try

            Dim strSql As String

            strSql = "SELECT MAX(PurchaseNumber) AS PurchaseNumber" _
                & " FROM tblPurchaseM" _
                & " WHERE IsDeleted=0 AND StoreAutoID='" & MyLocation.LocationAutoID & "'"
            Dim MyDr As SqlDataReader

            MyDr = DB.LoadDataReader(strSql)

            If MyDr.Read Then
                If IsDBNull(MyDr("PurchaseNumber")) = False Then
                    _PurchaseNumber = Val(MyDr("PurchaseNumber").ToString)
                End If
            End If
            MyDr.Close()

            SetDataToControls(_PurchaseNumber)
            txtSearch.BackColor = Skin.NarrationColor
            txtSearch.Text = Nothing
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Queries _Purchase by number, then looks for the header row restricted to the current store.
    ''' When found, the header fields fill the controls. When not found, a new blank purchase is
    ''' started and the search box turns red.
    ''' </summary>
    Private Sub SetDataToControls(ByVal PurchaseNumber As Integer)
        Try
            lblStatus.Text = Nothing
            _Purchase.Query("PurchaseNumber=" & PurchaseNumber & "")
            Dim drPurchaseM As DataRow
            drPurchaseM = _Purchase.FindRow("tblPurchaseM", "PurchaseNumber=" & PurchaseNumber & " AND StoreAutoID='" & MyLocation.LocationAutoID & "' ")
            If drPurchaseM Is Nothing = False Then
                ClearPurchaseDControls()
                _PurchaseNumber = Val(drPurchaseM("PurchaseNumber").ToString)

                ' Formatting and re-parsing drops the time part. SaveDetails compares this date
                ' against the stock audit date.
                _MyPurchaseDate = CType(Format(drPurchaseM("PurchaseDate"), "dd MMM yyyy"), Date)
                lblTitle.Text = "Purchase : " & PurchaseNumber & " [" & Format(drPurchaseM("PurchaseDate"), "dd MMM yyyy") & "]"
                lblSuppierName.Text = objBuffer.GetSuppliers.Select("ContactManagerAutoID='" & drPurchaseM("SupplierAutoID").ToString & "'")(0).Item("ContactTitle").ToString
                lblSuppierName.Tag = drPurchaseM("SupplierAutoID").ToString
                ' The reference type Tag set here drives the CHALLAN/INVOICE branches in
                ' SaveDetails and CopyDetails.
                lblReferenceType.Tag = drPurchaseM("ReferenceTypeID")
                lblReferenceType.Text = dtReferenceType.Select("ReferenceTypeID=" & lblReferenceType.Tag & "")(0).Item("ReferenceType").ToString
                txtReferenceNumber.Text = drPurchaseM("ReferenceNumber").ToString
                lblReferenceDate.Text = Format(Convert.ToDateTime(drPurchaseM("ReferenceDate")), "dd MMM yyyy")
                txtDueDays.Text = Val(drPurchaseM("DueDays").ToString)
                lblVATAmount.Text = Format(Val(drPurchaseM("VATAmount").ToString), "0.00")
                lblServiceTaxAmount.Text = Format(Val(drPurchaseM("ServiceTaxAmount").ToString), "0.00")
                _ApplicableTaxAmount = Val(drPurchaseM("ApplicableTaxes").ToString)
                txtServiceCharge.Text = Val(drPurchaseM("ServiceChargeAmount").ToString)
                txtTotalDiscountAmount.Text = Val(drPurchaseM("DiscountAmount").ToString)
                txtShippingAmount.Text = Val(drPurchaseM("ShippingAmount").ToString)
                txtAdjustmentAmount.Text = Val(drPurchaseM("Adjustment").ToString)
                lblShowTotalNetAmount.Text = Format(Val(drPurchaseM("TotalNetAmount").ToString), "0.00")
                ' Keeps the loaded total, formatted to two decimals, alongside the displayed
                ' value.
                _PreviousNetAmount = Format(Val(drPurchaseM("TotalNetAmount").ToString), "0.00")
                txtSearchSupplier.Text = Nothing
                txtSearchSupplier.Focus()
                ' The header service charge is locked whenever the loaded lines already carry
                ' service charges. This matches the rule SaveDetails applies after each save.
                If Val(_Purchase.BindView("tblPurchaseD").ToTable.Compute("SUM(ServiceChargeAmount)", "").ToString) > 0 Then
                    txtServiceCharge.Enabled = False
                Else
                    txtServiceCharge.Enabled = True
                End If
                ' Invoices load their challan items for the quantity check in SaveDetails.
                ' Applicable quantity is locked for them, which also exempts it from validation
                ' there.
                If lblReferenceType.Tag = AppEnums.REFERENCE_TYPE.INVOICE Then
                    LoadChallanItems()
                    txtApplicableQuantity.Enabled = False
                Else
                    txtApplicableQuantity.Enabled = True
                End If
                SetControlsEnability(lblReferenceType.Tag)
                lbldgvItemName.Text = "Item Name [ " & dgvPurchaseDetails.RowCount & " Item(s) ]"
                txtSearch.BackColor = MyGreen
            Else
                AddNewPurchase(Nothing, Nothing)
                txtSearch.BackColor = MyRed
                txtSearch.Focus()
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Copies the current purchase's detail lines into a new purchase, provided the user has the
    ''' copy access right. Supplier and reference type are saved before AddNewPurchase and restored
    ''' afterwards, so the new purchase keeps them.
    ''' </summary>
    Private Sub CopyDetails(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCopy.Click
        Try
            If ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.PURCHASE_DETAILS_COPY, False, False) = False Then
                Exit Sub
            End If
            Dim drTr As DataRow
            ' Lines are taken as a separate table before AddNewPurchase, so they remain available
            ' to the loop after the form resets.
            Dim dtPurchaseD As DataTable = _Purchase.BindView("tblPurchaseD", "ItemName").ToTable
            Dim _supp As String = lblSuppierName.Tag
            Dim _suppName As String = lblSuppierName.Text
            Dim _ReferenceType As String = lblReferenceType.Tag
            Dim _ReferenceTypeName As String = lblReferenceType.Text

            AddNewPurchase(Nothing, Nothing)
            For Each drPurchaseD As DataRow In dtPurchaseD.Rows
                ' Each copied line gets its row from GetRow with _PurchaseDAutoID and the new
                ' purchase's key value.
                drTr = _Purchase.GetRow("tblPurchaseD", _PurchaseDAutoID)
                With drTr
                    .Item("PurchaseMAutoID") = _Purchase.KeyValue
                    .Item("ItemDAutoID") = drPurchaseD("ItemDAutoID").ToString
                    .Item("ItemMAutoID") = drPurchaseD("ItemMAutoID").ToString
                    .Item("SubItemID") = Val(drPurchaseD("SubItemID").ToString)
                    .Item("ItemName") = drPurchaseD("ItemName").ToString
                    .Item("ItemCategoryID") = Val(drPurchaseD("ItemCategoryID").ToString)
                    .Item("ItemGroupID") = Val(drPurchaseD("ItemGroupID").ToString)
                    .Item("ItemSubGroupID") = Val(drPurchaseD("ItemSubGroupID").ToString)
                    .Item("PurchaseItemUnitID") = Val(drPurchaseD("PurchaseItemUnitID").ToString)
                    .Item("PurchasePrice") = Val(drPurchaseD("PurchasePrice").ToString)
                    .Item("PurchaseQuantity") = Val(drPurchaseD("PurchaseQuantity").ToString)
                    .Item("ApplicableQuantity") = Val(drPurchaseD("ApplicableQuantity").ToString)
                    .Item("ApplicableUOMID") = Val(drPurchaseD("ApplicableUOMID").ToString)
                    .Item("ApplicableUnitPrice") = Val(drPurchaseD("ApplicableUnitPrice").ToString)
                    ' Amount is recomputed as quantity × price without rounding, unlike
                    ' SaveDetails. For example, 3 × 1.333 gives 3.999 here. Net follows the same
                    ' formula as in SaveDetails.
                    .Item("PurchaseAmount") = Val(drPurchaseD("PurchaseQuantity").ToString) * Val(drPurchaseD("PurchasePrice").ToString)
                    .Item("VATAmount") = Val(drPurchaseD("VATAmount").ToString)
                    .Item("ServiceTaxAmount") = Val(drPurchaseD("ServiceTaxAmount").ToString)
                    .Item("ServiceChargeAmount") = Val(drPurchaseD("ServiceChargeAmount").ToString)
                    .Item("DiscountAmount") = Val(drPurchaseD("DiscountAmount").ToString)
                    .Item("NetAmount") = Val(.Item("PurchaseAmount").ToString) + Val(.Item("VATAmount").ToString) + Val(.Item("ServiceTaxAmount").ToString) + Val(.Item("ServiceChargeAmount").ToString) - Val(.Item("DiscountAmount").ToString)
                End With
                _Purchase.UpdateRow("tblPurchaseD", drTr)
            Next
            SetDataToGrid()
            CalculateTotalNetAmount()
            lbldgvItemName.Text = "Item Name [ " & dgvPurchaseDetails.RowCount & " Item(s) ]"
            lblSuppierName.Text = _suppName
            lblSuppierName.Tag = _supp
            lblReferenceType.Tag = _ReferenceType
            lblReferenceType.Text = _ReferenceTypeName

            ' Control states and challan items are refreshed for the restored reference type, in
            ' the same way SetDataToControls does for a loaded purchase.
            SetControlsEnability(lblReferenceType.Tag)
            If lblReferenceType.Tag = AppEnums.REFERENCE_TYPE.INVOICE Then
                LoadChallanItems()
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region
End Class
#Region "Find Purchase PageUp/PageDown"
Partial Public Class frmPurchase
    ''' <summary>
    ''' Does nothing when the search box is empty. Otherwise the text goes through Val, so "12abc"
    ''' searches for purchase 12 and non-numeric text searches for 0.
    ''' </summary>
    Private Sub FindPurchase(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFind.Click
        If txtSearch.Text.ToString = Nothing Then
            Exit Sub
        End If
        SetDataToControls(Val(txtSearch.Text.ToString))
    End Sub

End Class
#End Region
