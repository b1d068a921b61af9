' Backs the purchase form's line grid and reference-type choice. Double-clicking a grid line
' copies it into the entry fields, and the Remove menu deletes it and recomputes totals. Picking a
' reference type enables or disables the price and charge inputs. For an invoice it also builds
' dtChallanItems, the items whose challan quantities exceed the quantities already invoiced.
' Leaving the applicable-quantity box can refill price and taxes from the item's row, which
' GetItemRow finds through the ItemAutoID kept in lblItemName.Tag.
Imports System.Data.SqlClient
Imports LiveLineD20
Imports LiveLineD20.DLLObjects

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Initialization"

#End Region

#Region "Event Handling"

    Private Sub SetItemPurchaseDetailsFromTable(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPurchaseDetails.DoubleClick
        Try

            ' An empty grid has no CurrentRow, so the handler stops here before reading a key from
            ' it.
            If dgvPurchaseDetails.RowCount = 0 Then Return
            _PurchaseDAutoID = dgvPurchaseDetails.Item("colPurchaseDAutoID", dgvPurchaseDetails.CurrentRow.Index).Value.ToString
            ' The current grid row's PurchaseDAutoID, matched as a string, finds the underlying
            ' tblPurchaseD row in _Purchase; the fields below are filled from that row, not from
            ' the grid cells.
            Dim PRow As DataRow = _Purchase.FindRow("tblPurchaseD", "PurchaseDAutoID='" & _PurchaseDAutoID & "'", False)
            Dim Reader As SqlDataReader
            With PRow

                ' The line's item is found again in the item table by ItemMAutoID plus SubItemID.
                ' If there is no match the handler returns and leaves the entry fields as they
                ' were.
                Dim ItemData As DataRow() = _PurchaseItemsDataTable.Select("ItemMAutoID='" & PRow("ItemMAutoID") & "' AND SubItemID=" & PRow("SubItemID") & "")
                If ItemData.Length <= 0 Then Return

                lblItemName.Text = .Item("ItemName").ToString
                ' The Tag keeps ItemAutoID, which LostFocusForTextBox later passes to GetItemRow
                ' to get the item's Amount and tax percentages.
                lblItemName.Tag = ItemData(0)("ItemAutoID").ToString
                ' The item's stock and last purchase are shown first, so the line's own unit and
                ' price below are what stays in the fields.
                SetLastPurchaseItemInformation()

                ' Each unit label keeps the unit ID in its Tag and shows the UOMTitle read from
                ' ST_UOM. If no undeleted unit matches, the Tag is still set but the label keeps
                ' its previous text.
                lblItemUnit.Tag = .Item("PurchaseItemUnitID")
                Reader = DB.LoadDataReader("SELECT UOMTitle FROM ST_UOM WHERE UOMID=" & lblItemUnit.Tag & " AND IsDeleted=0")
                If Reader.Read Then lblItemUnit.Text = Reader.Item("UOMTitle").ToString
                Reader.Close()

                lblApplicableUOMID.Tag = .Item("ApplicableUOMID")

                Reader = DB.LoadDataReader("SELECT UOMTitle FROM ST_UOM WHERE UOMID=" & lblApplicableUOMID.Tag & " AND IsDeleted=0")
                If Reader.Read Then lblApplicableUOMID.Text = Reader.Item("UOMTitle").ToString
                Reader.Close()

                ' Val makes non-numeric text 0, so "12.5" shows as 12.50 and an empty value shows
                ' as 0.00.
                lblApplicableUnitPrice.Text = Format(Val(.Item("ApplicableUnitPrice").ToString), "0.00")
                txtPurchaseQuantity.Text = .Item("PurchaseQuantity")
                txtApplicableQuantity.Text = .Item("ApplicableQuantity")

                txtPurchasePrice.Text = .Item("PurchasePrice")
                txtVAT.Text = .Item("VATAmount")
                txtServiceTaxAmount.Text = .Item("ServiceTaxAmount")
                txtServiceChargeAmount.Text = .Item("ServiceChargeAmount")
                txtDiscountAmount.Text = .Item("DiscountAmount")

                ' Clearing the search box and focusing it leaves the form ready for the next item
                ' search while the copied line stays in the fields.
                txtSearchItem.Text = Nothing

                txtSearchItem.Focus()

            End With

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub cmsRemove_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsRemove.Opening
        ' The Remove entry is hidden on an empty grid, so it cannot act without a current row.
        If dgvPurchaseDetails.RowCount = 0 Then
            tsRemove.Visible = False
        Else
            tsRemove.Visible = True
        End If
    End Sub

    Private Sub RemovePurchaseDetails(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsRemove.Click
        Try
            If dgvPurchaseDetails.RowCount = 0 Then Return
            Dim ConfirmBox As New MessageBox2("Do You Really Want to Remove " & vbCrLf & " '" & dgvPurchaseDetails.Item("colItemName", dgvPurchaseDetails.CurrentRow.Index).Value & "'?", "Remove", MessageBox2.MessageIcons.Question, True, 5, Nothing, False)
            ConfirmBox.ShowDialog()
            ' The line is removed only when the dialog returns OK. Any other result leaves the
            ' grid and totals untouched.
            If ConfirmBox.GetResults = MyReturnType.OK Then
                ' The row is deleted by its PurchaseDAutoID. The entry fields are then cleared and
                ' the net total recalculated, so the totals no longer include the removed line.
                _Purchase.DeleteRow("tblPurchaseD", dgvPurchaseDetails.Item("colPurchaseDAutoID", dgvPurchaseDetails.CurrentRow.Index).Value.ToString)
                ClearPurchaseDControls()
                CalculateTotalNetAmount()
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub ShowBarcodePrinting(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBarcode.Click
        ' Without the PRINT_BARCODE right the barcode dialog is not opened.
        If Not CheckAccessRight(AppEnums.AccessRights.PRINT_BARCODE, False, False) Then Return
        Dim FR As New frmBarcodePrinting
        FR.ShowDialog()
    End Sub

    Private Sub SelectReferenceType(ByVal sender As Object, ByVal e As EventArgs) Handles lblReferenceType.Click
        Try
            Dim SC As New ShowChoice("Reference Type", ShowChoice.FORM_MODE.EDIT, dtReferenceType, "ReferenceTypeID", "ReferenceType", False, True, Nothing, False, Nothing, Nothing)
            SC.ShowDialog()
            ' A Nothing return value means no choice was made, and the current reference type
            ' stays.
            If SC.GetResults.ReturnValue = Nothing Then Return
            lblReferenceType.Text = SC.GetResults.ReturnTitle
            lblReferenceType.Tag = SC.GetResults.ReturnValue
            txtReferenceNumber.Focus()

            ' For an invoice the items still open on challans are loaded and applicable quantity
            ' is locked. For any other type it is editable again.
            If lblReferenceType.Tag = AppEnums.REFERENCE_TYPE.INVOICE Then
                LoadChallanItems()
                txtApplicableQuantity.Enabled = False
            Else
                txtApplicableQuantity.Enabled = True
            End If

            SetControlsEnability(lblReferenceType.Tag)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Methods and Functions"

    Private Sub SetControlsEnability(ByVal ReferenceTypeID As AppEnums.REFERENCE_TYPE)
        Dim Status As Boolean = True
        ' Status is False only for CHALLAN. The price, tax, charge, discount, shipping and
        ' adjustment inputs and their grid header labels are disabled for that type and enabled
        ' for every other type.
        If ReferenceTypeID = AppEnums.REFERENCE_TYPE.CHALLAN Then Status = False
        Try
            lbldgvUnitPrice.Enabled = Status
            lbldgvTaxAmount.Enabled = Status
            lbldgvServiceTaxAmount.Enabled = Status
            lbldgvServiceChargeAmount.Enabled = Status
            lbldgvDiscount.Enabled = Status
            lbldgvNetAmount.Enabled = Status

            txtPurchasePrice.Enabled = Status
            txtVAT.Enabled = Status
            txtServiceTaxAmount.Enabled = Status
            txtServiceChargeAmount.Enabled = Status
            txtDiscountAmount.Enabled = Status
            txtServiceCharge.Enabled = Status
            txtTotalDiscountAmount.Enabled = Status
            txtShippingAmount.Enabled = Status
            txtAdjustmentAmount.Enabled = Status
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub LoadChallanItems()
        Try
            Dim ChallanLastDate As Date = MyFirstDate
            Dim InvoiceLastDate As Date = MyFirstDate
            Dim Reader As SqlDataReader

            ' The two reads cross over. ChallanLastDate receives the supplier's latest
            ' invoice-type purchase date and InvoiceLastDate the latest challan-type date. Each
            ' keeps MyFirstDate when MAX returns NULL because the supplier has no such purchase.
            Reader = DB.LoadDataReader("SELECT MAX(PurchaseDate) AS PurchaseDate FROM tblPurchaseM " & _
                           "WHERE SupplierAutoID='" & Replace(CStr(lblSuppierName.Tag), "'", "''") & "' AND IsDeleted=0 " & _
                           "AND ReferenceTypeID=" & AppEnums.REFERENCE_TYPE.INVOICE & "")
            If Reader.Read Then
                If Not IsDBNull(Reader.Item("PurchaseDate")) Then
                    ChallanLastDate = Reader.Item("PurchaseDate")
                End If
            End If
            Reader.Close()
            Reader = DB.LoadDataReader("SELECT MAX(PurchaseDate) AS PurchaseDate FROM tblPurchaseM " & _
                           "WHERE SupplierAutoID='" & Replace(CStr(lblSuppierName.Tag), "'", "''") & "' AND IsDeleted=0 " & _
                           "AND ReferenceTypeID=" & AppEnums.REFERENCE_TYPE.CHALLAN & "")
            If Reader.Read Then
                If Not IsDBNull(Reader.Item("PurchaseDate")) Then
                    InvoiceLastDate = Reader.Item("PurchaseDate")
                End If
            End If
            Reader.Close()

            Dim InvoiceDetailsDataTable As DataTable, ChallanDetailsDataTable As DataTable
            ' Query 111 is a template whose placeholders are filled by text replacement. The
            ' supplier ID has its single quotes doubled, and the date is sent as the day plus
            ' 23:59.
            _MySql = LoadQuery.GetQuery(111)
            _MySql = _MySql.Replace("varSupplierAutoID", Replace(CStr(lblSuppierName.Tag), "'", "''"))
            _MySql = _MySql.Replace("varReferenceTypeID", AppEnums.REFERENCE_TYPE.CHALLAN)
            ' Challan-type detail lines are loaded with the latest challan date as the cutoff, and
            ' invoice-type lines below with the latest invoice date.
            _MySql = _MySql.Replace("varPurchaseDate", Format(InvoiceLastDate, "dd MMM yyyy") & " 23:59")
            ChallanDetailsDataTable = DB.ExecuteQuery(_MySql, True)

            _MySql = LoadQuery.GetQuery(111)
            _MySql = _MySql.Replace("varSupplierAutoID", Replace(CStr(lblSuppierName.Tag), "'", "''"))
            _MySql = _MySql.Replace("varReferenceTypeID", AppEnums.REFERENCE_TYPE.INVOICE)
            _MySql = _MySql.Replace("varPurchaseDate", Format(ChallanLastDate, "dd MMM yyyy") & " 23:59")
            InvoiceDetailsDataTable = DB.ExecuteQuery(_MySql, True)

            ' Each challan line loses the quantity of every invoice line for the same ItemMAutoID
            ' and SubItemID. For example, a challan of 10 with invoices of 4 and 3 leaves 3.
            For Each CRow As DataRow In ChallanDetailsDataTable.Rows
                Dim IDRows As DataRow() = InvoiceDetailsDataTable.Select("ItemMAutoID='" & CRow.Item("ItemMAutoID").ToString & "' AND SubItemID=" & CRow.Item("SubItemID") & "")
                Dim IDRow As DataRow
                For r As Integer = 0 To IDRows.Length - 1
                    IDRow = IDRows(r)
                    CRow.Item("PurchaseQuantity") = CRow.Item("PurchaseQuantity") - IDRow.Item("PurchaseQuantity")
                Next
            Next
            ' Clone copies only the item table's columns, so dtChallanItems starts empty with the
            ' same schema.
            dtChallanItems = _PurchaseItemsDataTable.Clone

            ' Only lines with a remainder above zero are kept. A fully invoiced line at 0, or an
            ' over-invoiced one below 0, brings no item rows.
            For Each IDRow As DataRow In ChallanDetailsDataTable.Select("PurchaseQuantity>0")
                Dim dRows As DataRow() = _PurchaseItemsDataTable.Select("ItemMAutoID='" & IDRow.Item("ItemMAutoID").ToString & "' AND SubItemID=" & IDRow.Item("SubItemID") & "")
                Dim dRow As DataRow
                For r As Integer = 0 To dRows.Length - 1
                    dRow = dRows(r)
                    dtChallanItems.ImportRow(dRow)
                Next
            Next
            ' ItemsQuantity is added after the import and set from the first matching challan
            ' line's remaining quantity. Rows without a match leave it empty.
            dtChallanItems.Columns.Add("ItemsQuantity")
            For Each dRow As DataRow In dtChallanItems.Rows
                Dim IDRows As DataRow() = ChallanDetailsDataTable.Select("ItemMAutoID='" & dRow.Item("ItemMAutoID").ToString & "' AND SubItemID=" & dRow.Item("SubItemID") & "")
                If IDRows.Length > 0 Then dRow.Item("ItemsQuantity") = IDRows(0).Item("PurchaseQuantity")
            Next
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SortByItemName(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbldgvItemName.Click
        Try
            ' ToTable copies the rows in sorted order into a new table, and that table replaces
            ' dtPurchaseDetails. Later code sees this new table rather than the one bound before
            ' the click.
            dtPurchaseDetails.DefaultView.Sort = "ItemName"
            dtPurchaseDetails = dtPurchaseDetails.DefaultView.ToTable
            dgvPurchaseDetails.DataSource = dtPurchaseDetails
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub LostFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                                                                        txtReferenceNumber.LostFocus, _
                                                                                         txtDueDays.LostFocus, _
                                                                                         txtVAT.LostFocus, _
                                                                                         txtServiceTaxAmount.LostFocus, _
                                                                                         txtServiceChargeAmount.LostFocus, _
                                                                                         txtDiscountAmount.LostFocus, _
                                                                                         txtApplicableQuantity.LostFocus, _
                                                                                         txtPurchasePrice.LostFocus
        Skin.SetHoverColor(sender, Skin20.FocusType.LostFocus)
        ' The refill runs only when the box losing focus is txtApplicableQuantity and Setting1 is
        ' on. Every listed box still gets its lost-focus colour first.
        If sender.Equals(Me.txtApplicableQuantity) And _Enivornment.Setting1 Then
            ' A zero or non-numeric quantity returns early, keeping the price and tax fields
            ' already entered.
            If Val(Me.txtApplicableQuantity.Text) = 0 Then Return
            Dim Row As DataRow = GetItemRow(lblItemName.Tag)
            Me.txtPurchasePrice.Text = Row.Item("Amount")
            ' The total is quantity times the item's Amount, and each tax is that total times its
            ' percentage over 100. For example, 4 at 25 makes 100, and a VATPercentage of 15 makes
            ' VAT 15.
            Dim Total As Double = Val(Me.txtApplicableQuantity.Text) * Row.Item("Amount")
            Me.txtVAT.Text = Total * Row.Item("VATPercentage") / 100
            Me.txtServiceTaxAmount.Text = Total * Row.Item("ServiceTaxPrecentage") / 100
            Me.txtServiceChargeAmount.Text = Total * Row.Item("ServiceChargesPercentage") / 100
        End If
    End Sub

    Private Sub GotFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                                                                        txtReferenceNumber.GotFocus, _
                                                                                        txtShippingAmount.GotFocus, _
                                                                                        txtTotalDiscountAmount.GotFocus, _
                                                                                        txtAdjustmentAmount.GotFocus, _
                                                                                        txtServiceCharge.GotFocus, _
                                                                                         txtDueDays.GotFocus, _
                                                                                         txtVAT.GotFocus, _
                                                                                         txtServiceTaxAmount.GotFocus, _
                                                                                         txtServiceChargeAmount.GotFocus, _
                                                                                         txtDiscountAmount.GotFocus, _
                                                                                         txtApplicableQuantity.GotFocus, _
                                                                                         txtPurchasePrice.GotFocus, _
                                                                                         txtPurchaseQuantity.GotFocus
        Skin.SetHoverColor(sender, Skin20.FocusType.GotFocus)
    End Sub

    Private Sub AutoSTN(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSTN.Click
        Try
            ' Nothing opens while _PurchaseNumber is 0, or when LastAuditDate falls after today's
            ' date.
            If _PurchaseNumber = 0 Then Return
            If LastAuditDate.Date > _MyTodaysDate.Date Then Return
            ' The dialog receives the purchase key, the purchase date and the current location's
            ' ID.
            Dim MyObject As New frmAutoSTN(_Purchase.KeyValue, _MyPurchaseDate, MyLocation.LocationAutoID)
            MyObject.ShowDialog()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub CloseFormEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub

#End Region

End Class
