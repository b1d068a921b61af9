' Runs the purchase-entry form from the keyboard and from clickable labels. A form-level KeyDown
' dispatcher maps Escape, function keys, Enter and Ctrl shortcuts onto the same handlers the
' labels fire on click, passing Nothing for sender and event arguments. A chosen supplier's ID
' lives in lblSuppierName.Tag, and item search will not run until that tag and a reference type
' are set. Picking an item fills its unit, last price and closing balance from earlier purchases.
' When _Enivornment.Setting1 is on, it also fills the price and taxes from the item row. Most
' handlers catch exceptions and pass them to ShowError.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports LiveLineD20
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cases are tested top to bottom and the first match wins, so a Ctrl case listed earlier takes
    ''' a key before a plain case for the same key further down.
    ''' </summary>
    Private Sub KeyOperations(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            ' Each Ctrl case evaluates as (e.Modifiers = Keys.Control) And key. A True comparison
            ' becomes -1, whose bits keep the key code, while False gives 0. So with only Ctrl
            ' held, Ctrl+N yields Keys.N and matches. With no modifier or with Shift also held,
            ' the case value is 0 and a pressed N does not match.
            Select Case e.KeyCode

                '--//ESC BUTTON OPERATIONS STARTS

                Case Keys.Escape
                    Me.Close()
                    Exit Try

                    '--//ESC BUTTON OPERATIONS ENDS


                    '--//CTRL+ BUTTONS OPERATIONS STARTS

                Case e.Modifiers = Keys.Control And Keys.N
                    AddNewPurchase(Nothing, Nothing)
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.S
                    UpdateData(Nothing, Nothing)
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.P
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.T
                    ShowNoteTag(Nothing, Nothing)
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.R
                    ExploreReports(Nothing, Nothing)
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.F5
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.F7
                    ShowMoreItems(Nothing, Nothing)
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.I
                    SaveDetails(Nothing, Nothing)
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.End
                    GotoLastPurchase(Nothing, Nothing)
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.D
                    CopyDetails(Nothing, Nothing)
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.F
                    FindPurchase(Nothing, Nothing)
                    Exit Try


                Case e.Modifiers = Keys.Control And Keys.U
                    ' Ctrl+U and Ctrl+O both call ShowItemUnit and differ only in the label passed
                    ' as sender: lblItemUnit or lblApplicableUOMID.
                    ShowItemUnit(lblItemUnit, Nothing)
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.O
                    ShowItemUnit(lblApplicableUOMID, Nothing)
                    Exit Try

                Case e.Modifiers = Keys.Control And Keys.B
                    ShowBarcodePrinting(Nothing, Nothing)
                    Exit Try
                Case e.Modifiers = Keys.Control And Keys.K
                    AutoSTN(Nothing, Nothing)
                    Exit Try

                    '--// CTRL BUTTON OPERATIONS ENDS

                    '--// ENTER BUTTON OPERATIONS STARTS

                Case Keys.Enter

                    ' Enter acts on the focused box. The item search box opens item search, the
                    ' discount box saves the line, and the purchase search box finds a purchase.
                    ' Anywhere else it sends Tab, so Enter moves to the next control.
                    If txtSearchItem.Focused Then
                        ShowSearchItemName(Nothing, Nothing)
                        Exit Try
                    Else
                        If txtDiscountAmount.Focused Then
                            SaveDetails(Nothing, Nothing)
                            Exit Try
                        ElseIf txtSearch.Focused Then
                            FindPurchase(Nothing, Nothing)
                            Exit Try
                        Else
                            SendKeys.Send("{TAB}")
                        End If
                    End If

                ' Plain F5 reaches this case because the Ctrl+F5 case above evaluates to 0 without
                ' Ctrl. Ctrl+F5 is taken by that earlier case and never opens the supplier search;
                ' F7 and Ctrl+F7 split the same way.
                Case Keys.F5
                    ShowSearchSuppierName(Nothing, Nothing)
                    Exit Try

                Case Keys.F6
                    SelectReferenceType(Nothing, Nothing)
                    Exit Try

                Case Keys.F3
                    txtSearch.Focus()
                    Exit Try

                Case Keys.F8
                    AddApplicableTaxes(Nothing, Nothing)
                    Exit Try

                Case Keys.F2

                    ' The tag stays Nothing until a supplier is chosen, so F2 sends the user to
                    ' supplier entry first and to item entry afterwards.
                    If lblSuppierName.Tag = Nothing Then
                        txtSearchSupplier.Focus()
                    Else
                        txtSearchItem.Focus()
                    End If
                    Exit Try

                Case Keys.F7
                    ShowSearchItemName(Nothing, Nothing)
                    Exit Try

                ' Either the top-row 3 or the keypad 3 with Ctrl opens the purchase date picker;
                ' the 4 keys likewise open the reference date.
                Case e.Modifiers = Keys.Control And Keys.D3, e.Modifiers = Keys.Control And Keys.NumPad3
                    ModifyPurchaseDate(Nothing, Nothing)
                    Exit Try


                Case e.Modifiers = Keys.Control And Keys.D4, e.Modifiers = Keys.Control And Keys.NumPad4

                    SelectReferenceDate(Nothing, Nothing)
                    Exit Try

                Case Keys.Up, Keys.Down
                    dgvPurchaseDetails.Focus()
                    Exit Try

            End Select

        Catch ex As Exception
            ' Err is the Visual Basic error object, which here carries the details of the caught
            ' exception.
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the form for a new purchase. It first calls _Purchase with Nothing arguments, then
    ''' blanks the header fields, totals and line controls. Due days default to 30 and both dates to
    ''' _MyTodaysDate.
    ''' </summary>
    Private Sub AddNewPurchase(sender As Object, e As System.EventArgs) Handles lblAddNew.Click
        Try
            _Purchase.Query(Nothing)
            _Purchase.GetRow("tblPurchaseM", Nothing)

            txtSearchSupplier.Text = Nothing
            txtReferenceNumber.Text = Nothing
            txtDueDays.Text = 30
            txtServiceCharge.Text = Nothing
            txtShippingAmount.Text = Nothing
            txtTotalDiscountAmount.Text = Nothing
            txtAdjustmentAmount.Text = Nothing
            txtSearch.Text = Nothing
            txtSearch.BackColor = Skin.NarrationColor
            _PurchaseNumber = Nothing

            lblReferenceDate.Text = Format(_MyTodaysDate, "dd MMM yyyy")
            lblTitle.Text = "Purchase : New [" & Format(_MyTodaysDate, "dd MMM yyyy") & "]"

            ' The reference type caption comes from the dtReferenceType row with ID 0. If no such
            ' row exists, indexing (0) throws, ShowError runs, and the resets below are skipped.
            lblReferenceType.Text = dtReferenceType.Select("ReferenceTypeID=" & 0 & "")(0)("ReferenceType").ToString
            lblReferenceType.Tag = REFERENCE_TYPE.CHALLAN_INVOICE
            SetControlsEnability(lblReferenceType.Tag)


            lblSuppierName.Text = "Select Supplier Name [F5]"
            ' A Nothing tag means no supplier is chosen; both F2 and ShowSearchItemName test it.
            lblSuppierName.Tag = Nothing

            lblStatus.Text = Nothing
            lblShowTotalNetAmount.Text = "0.00"
            lblVATAmount.Text = "0.00"
            lblServiceTaxAmount.Text = "0.00"
            _ApplicableTaxAmount = 0
            ' The formatted string converts back to a Date, so _MyPurchaseDate holds today's date
            ' with no time part.
            _MyPurchaseDate = Format(_MyTodaysDate, "dd MMM yyyy")
            ClearPurchaseDControls()

            txtSearchSupplier.Focus()

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub


    ''' <summary>
    ''' On Enter, matches the typed text against supplier mobile numbers and names. Exactly one
    ''' match is taken directly; no match or several matches open the search dialog, seeded with the
    ''' same text.
    ''' </summary>
    Private Sub SearchSupplier(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSearchSupplier.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ' Single quotes are doubled for DataTable filter syntax. Blank text becomes LIKE
                ' '%%', which matches every supplier, so a list with one supplier is picked
                ' without the dialog. Unlike the dialog, this lookup does not filter on IsBlocked.
                Dim dr() As DataRow = objBuffer.GetSuppliers.Select("Mobile LIKE '%" & txtSearchSupplier.Text.Trim.ToString.Replace("'", "''") & "%' OR ContactTitle LIKE '%" & txtSearchSupplier.Text.Trim.ToString.Replace("'", "''") & "%'")

                If dr.Length = 1 Then
                    lblSuppierName.Tag = dr(0)("ContactManagerAutoID").ToString
                    lblSuppierName.Text = dr(0)("ContactTitle").ToString
                    txtSearchSupplier.Text = dr(0)("Mobile").ToString

                Else
                    ShowSearchSuppierName(Nothing, Nothing)
                End If
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the supplier picker over suppliers with IsBlocked=0 only, seeded with the typed text.
    ''' A choice fills the same tag, name and mobile fields as the single-match path in
    ''' SearchSupplier.
    ''' </summary>
    Private Sub ShowSearchSuppierName(sender As Object, e As System.EventArgs) Handles lblSuppierName.Click
        Try
            Dim dtSupplier As DataTable = DB.FilterDataTable(objBuffer.GetSuppliers, "IsBlocked=0", "")
            Dim InstanceShowSearch As New ShowSearch("Select Supplier", dtSupplier, "Mobile No.", "Name", "ContactManagerAutoID", "Mobile", "ContactTitle", True, txtSearchSupplier.Text.Trim)
            InstanceShowSearch.ShowDialog()

            With InstanceShowSearch.GetResults
                ' A Nothing ID means the dialog closed without a choice; Exit Try then also skips
                ' moving focus to the reference number.
                If .ReturnColumnID = Nothing Then
                    lblStatus.Text = Nothing
                    Exit Try
                Else
                    lblSuppierName.Tag = .ReturnColumnID
                    lblSuppierName.Text = .ReturnColumnValue2
                    txtSearchSupplier.Text = .ReturnColumnValue1
                    ' LoadChallanItems runs after each supplier choice in invoice mode, and item
                    ' search in that mode reads dtChallanItems.
                    If lblReferenceType.Tag = REFERENCE_TYPE.INVOICE Then
                        LoadChallanItems()
                    End If
                End If
            End With

            txtReferenceNumber.Focus()


        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub SelectReferenceDate(sender As Object, e As System.EventArgs) Handles lblReferenceDate.Click
        ModifyDate(lblReferenceDate)
        txtDueDays.Focus()
    End Sub


    ''' <summary>
    ''' Resolves the item to add and prepares its quantity, unit, price and taxes.
    ''' </summary>
    Private Sub ShowSearchItemName(ByVal sender As Object, ByVal e As EventArgs) Handles lblItemName.Click
        Try


            ' Without a supplier this opens the supplier dialog instead and always exits, so the
            ' user must start the item search again after choosing. The red message is cleared
            ' only if a supplier was actually picked.
            If lblSuppierName.Tag = Nothing Then
                DisplayStatusMessage("Select the Supplier Name", lblStatus, Color.Red, True)
                ShowSearchSuppierName(Nothing, Nothing)
                cmdSaveDetails.Focus()

                If lblSuppierName.Tag <> Nothing Then
                    lblStatus.Text = Nothing
                End If
                Exit Try
            End If

            If lblReferenceType.Tag.ToString = Nothing Then
                DisplayStatusMessage("Select Reference Type", lblStatus, Color.Red, True)
                SelectReferenceType(Nothing, Nothing)

                If lblReferenceType.Tag <> Nothing Then
                    lblStatus.Text = Nothing
                End If
                Exit Try
            End If

            Dim MyItemInfo As New MyItem
            ' Invoice mode searches dtChallanItems and other modes search _PurchaseItemsDataTable,
            ' both by name or code. One match is taken directly; otherwise SetItemInfo decides,
            ' receiving the typed text only outside invoice mode. If dtChallanItems is empty,
            ' MyItemInfo stays unset and no new item is picked.
            If lblReferenceType.Tag = REFERENCE_TYPE.INVOICE Then
                If dtChallanItems.Rows.Count > 0 Then

                    Dim ChallanItemsRows() As DataRow = dtChallanItems.Select("ItemName LIKE '%" & txtSearchItem.Text.Trim.ToString.Replace("'", "''") & "%' OR ItemCode LIKE '%" & txtSearchItem.Text.Trim.ToString.Replace("'", "''") & "%'")
                    If ChallanItemsRows.Length = 1 Then
                        MyItemInfo.AutoID = ChallanItemsRows(0)("ItemAutoID").ToString
                        MyItemInfo.Title = ChallanItemsRows(0)("FullItemName").ToString
                    Else

                        MyItemInfo = SetItemInfo(False, dtChallanItems, Nothing)
                    End If
                End If
            Else
                Dim ChallanItemsRows() As DataRow = _PurchaseItemsDataTable.Select("ItemName LIKE '%" & txtSearchItem.Text.Trim.ToString.Replace("'", "''") & "%' OR ItemCode LIKE '%" & txtSearchItem.Text.Trim.ToString.Replace("'", "''") & "%'")
                If ChallanItemsRows.Length = 1 Then
                    MyItemInfo.AutoID = ChallanItemsRows(0)("ItemAutoID").ToString
                    MyItemInfo.Title = ChallanItemsRows(0)("FullItemName").ToString
                Else

                    MyItemInfo = SetItemInfo(False, _PurchaseItemsDataTable, txtSearchItem.Text.Trim)
                End If
            End If
            If MyItemInfo.AutoID <> Nothing Then

                lblItemName.Tag = MyItemInfo.AutoID
                lblItemName.Text = MyItemInfo.Title

                SetLastPurchaseItemInformation()

                If lblReferenceType.Tag = REFERENCE_TYPE.INVOICE Then
                    ' The quantity is filled from the challan rows for this item. When several
                    ' rows match, the last row's quantity is the one left in the box.
                    Dim ItemQuantity() As DataRow = dtChallanItems.Select("ItemAutoID='" & lblItemName.Tag & "'")
                    For Each dr As DataRow In ItemQuantity
                        txtPurchaseQuantity.Text = Val(dr("ItemsQuantity").ToString)
                    Next
                End If

                txtPurchaseQuantity.Focus()
            End If

            ' The tag can still hold an earlier item when no new one was chosen, and the pricing
            ' below then runs for that earlier item.
            If lblItemName.Tag = Nothing Then
                Exit Try
            End If

            ' Here the item row's Amount replaces the last purchase price set by
            ' SetLastPurchaseItemInformation. Each tax is a percentage of quantity times Amount:
            ' applicable quantity 4 at Amount 25 gives 100, and a VAT percentage of 5 gives 5. The
            ' quantity is whatever txtApplicableQuantity already holds, which
            ' PurchaseQuantityLostFocus fills.
            If _Enivornment.Setting1 = True Then

                Dim MyItemRow As DataRow = GetItemRow(lblItemName.Tag)
                txtPurchasePrice.Text = MyItemRow("Amount")

                Dim ItemTotalAmount As Double = Val(txtApplicableQuantity.Text) * MyItemRow("Amount")

                txtVAT.Text = (ItemTotalAmount * MyItemRow("VATPercentage")) / 100
                txtServiceTaxAmount.Text = (ItemTotalAmount * MyItemRow("ServiceTaxPrecentage")) / 100
                txtServiceChargeAmount.Text = (ItemTotalAmount * MyItemRow("ServiceChargesPercentage")) / 100
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub LoadDefaultValues(ByVal ItemAutoID As String)
        Try

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Shows stock and purchase history for the item in lblItemName.Tag; ShowSearchItemName calls
    ''' it right after setting that tag.
    ''' </summary>
    Private Sub SetLastPurchaseItemInformation()
        Try
            Dim MyItemRow As DataRow = GetItemRow(lblItemName.Tag)
            ' Asks for the closing balance at the current location as of the day after
            ' _MyPurchaseDate. The result passes through Val and shows with two decimals, so a
            ' non-numeric result appears as 0.00.
            lblClosingBalance.Text = Format(Val(_StoredProcedureClass.GetClosingBalance(MyItemRow("ItemMAutoID"), MyItemRow("SubItemID"), MyLocation.LocationAutoID, _MyPurchaseDate.AddDays(1))), "0.00")
            MyLastItemPurchaseInfo = GetLastItemPurchaseInfo(MyItemRow("ItemMAutoID"), MyItemRow("SubItemID"))
            ' An ID of -1 means no earlier purchase of the item. Otherwise the last unit and its
            ' price are shown, and that price is preset as the purchase price. For -1 the
            ' applicable unit label is reset to -1 and "App. UOM".
            If MyLastItemPurchaseInfo.LastPurchasedItemUOMID <> -1 Then
                lblItemUnit.Text = MyLastItemPurchaseInfo.LastPurchasedItemUOMTitle
                lblItemUnit.Tag = MyLastItemPurchaseInfo.LastPurchasedItemUOMID
                lblLastUnitPrice.Text = Format(MyLastItemPurchaseInfo.LastPurchasedPrice, "0.00")
                txtPurchasePrice.Text = Format(MyLastItemPurchaseInfo.LastPurchasedPrice, "0.00")

            Else

                lblApplicableUOMID.Tag = -1
                lblApplicableUOMID.Text = "App. UOM"

            End If

            MyItemApplicablePurchaseInformation = GetItemApplicablePurchaseInfo(MyItemRow("ItemMAutoID"), MyItemRow("SubItemID"))
            ' When GetItemApplicablePurchaseInfo reports -1, this falls back to querying the
            ' latest non-deleted purchase line of the item and sub-item, ordered by highest
            ' SerialNumber. The item ID is quote-doubled and SubItemID is forced to an integer.
            If MyItemApplicablePurchaseInformation.LastApplicableUOMID <> -1 Then
                lblApplicableUOMID.Tag = MyItemApplicablePurchaseInformation.LastApplicableUOMID
                lblApplicableUOMID.Text = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
            Else
                Dim strSQL As String = "SELECT TOP 1 ApplicableUOMID,UOMTitle,ItemDAutoID FROM dbo.tblPurchaseD INNER JOIN ST_UOM 	ON  tblPurchaseD.PurchaseItemUnitID=ST_UOM.UOMID	AND ST_UOM.IsDeleted=0  AND tblPurchaseD.IsDeleted=0	INNER JOIN dbo.tblPurchaseM 	 ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID	AND tblPurchaseM.IsDeleted=0 WHERE tblPurchaseD.IsDeleted=0 AND tblPurchaseD.ItemMAutoID='" & MyItemRow("ItemMAutoID").ToString.Replace("'", "''") & "'  AND SubItemID=" & CInt(MyItemRow("SubItemID")) & " ORDER BY SerialNumber DESC"
                Dim LastPurchaseReader As SqlDataReader = DB.LoadDataReader(strSQL)

                ' A found row stores its unit ID and title in MyItemApplicablePurchaseInformation;
                ' no row resets the label to -1 and "App. UOM".
                If LastPurchaseReader.Read = True Then
                    MyItemApplicablePurchaseInformation.LastApplicableUOMID = LastPurchaseReader.Item("ApplicableUOMID")
                    MyItemApplicablePurchaseInformation.LastApplicableUOMTitle = LastPurchaseReader.Item("UOMTitle").ToString
                Else
                    lblApplicableUOMID.Tag = -1
                    lblApplicableUOMID.Text = "App. UOM"
                End If
                LastPurchaseReader.Close()
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub ShowNoteTag(ByVal sender As Object, ByVal e As EventArgs) Handles lblNoteTag.Click
        ' Opens the note box for the current _Purchase key under "Narration".
        ShowNoteBox(_Purchase.KeyValue, "Narration")
    End Sub

    Private Sub ModifyPurchaseDate(sender As Object, e As System.EventArgs) Handles lblTitle.Click
        Try
            Dim InstanceMyDate As New SelectMyDate(False)
            InstanceMyDate.MyDate = _MyPurchaseDate
            InstanceMyDate.ShowDialog()

            ' The dialog's date is written back after it closes, and the title is rebuilt with the
            ' purchase number. It shows "New" when _PurchaseNumber is Nothing, as it is after
            ' AddNewPurchase.
            _MyPurchaseDate = InstanceMyDate.MyDate

            If _PurchaseNumber <> Nothing Then
                lblTitle.Text = "Purchase : " & _PurchaseNumber & " [" & InstanceMyDate.MyDateString & "]"
            Else
                lblTitle.Text = "Purchase : New" & " [" & InstanceMyDate.MyDateString & "]"
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub


    ''' <summary>
    ''' Leaving the quantity box restores its colour and copies the number into the applicable
    ''' quantity. Val reads leading digits, so "12 kg" gives 12 and blank gives 0.
    ''' </summary>
    Private Sub PurchaseQuantityLostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPurchaseQuantity.LostFocus
        Skin.SetHoverColor(sender, Skin20.FocusType.LostFocus)
        txtApplicableQuantity.Text = Val(txtPurchaseQuantity.Text.Trim)
    End Sub


    Private Sub ExploreReports(ByVal sender As Object, ByVal e As EventArgs) Handles lblExportToExcel.Click
        ' Returns silently when the user lacks the purchase details report right; otherwise opens
        ' the report window modally.
        If CheckAccessRight(AccessRights.PURCHASE_DETAILS_REPORTS, False, False) = False Then Exit Sub

        Dim InstancePurchaseReport As New frmPurchaseReport
        InstancePurchaseReport.ShowDialog()
    End Sub

End Class
