' Windows form for building a recipe item's bill of materials and setting its in-house food cost,
' sale price, margin and shelf life. The user picks a recipe item by search or F7, which loads its
' ingredient lines and saved costing through BindIngredientGrid; then picks an ingredient with F6,
' whose last purchase unit and price are pre-filled, enters a quantity and saves with
' UpdateIngredientData or Ctrl+D. Selection state lives in control tags: lblSearchItem.Tag and
' lblIngredients.Tag hold ItemAutoID values from the _Items and _Ingredients tables built at load,
' and lblUnit.Tag holds a UOMID. Ingredient lines store their line total in UnitPrice, which
' BindIngredientGrid sums into the BOM cost that the costing fields are compared against. Costing
' is saved separately through UpdateInhouseCostData or Ctrl+S, and the two reports are exported as
' CSV files.
Imports LiveLineD20
Imports System.Data.SqlClient

Public Class frmIngredient


#Region "Global Variables"

    ''' <summary>
    ''' Ingredient line being edited, deleted or used for rebinding; replaced by a fresh
    ''' IngredientSetup on each save, double-click or removal.
    ''' </summary>
    Private _IngredientSetup As IngredientSetup
    ''' <summary>
    ''' Created with the form and released when it closes; nothing else in this form reads it.
    ''' </summary>
    Private _Item20 As New Items20(10, 10, False)
    ''' <summary>
    ''' Report helper supplying the last purchase price lookup and both CSV report tables.
    ''' </summary>
    Private _Reports As New MyReports
    ''' <summary>
    ''' Non-deleted units of measure, used to find the default UOMID and to turn a stored UOMID back
    ''' into its title.
    ''' </summary>
    Private _UOM As DataTable
    ''' <summary>
    ''' Last margin percentage computed by CalculateMargin.
    ''' </summary>
    Private _Margin As Double = 0
    ''' <summary>
    ''' Fallback unit for ingredient lines saved without a unit picked; starts at 1 and FormLoad
    ''' replaces it with the unit flagged as default.
    ''' </summary>
    Private _UOMID As Integer = 1
    ''' <summary>
    ''' Scratch text for the two queries BindIngredientGrid builds.
    ''' </summary>
    Private _MySQL As String = Nothing
    ''' <summary>
    ''' Recipe items that can receive ingredients; filled in FormLoad.
    ''' </summary>
    Private _Items As New DataTable
    ''' <summary>
    ''' Items usable as ingredients; filled in FormLoad.
    ''' </summary>
    Private _Ingredients As New DataTable
    ''' <summary>
    ''' Date read once at load and reused as the as-of date for every last purchase price lookup
    ''' while the form stays open.
    ''' </summary>
    Private MyTodaysDate As Date
#End Region

#Region "Load Events"

    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        InitializeComponent()
        ' Skinning runs after InitializeComponent because the controls it styles must exist first.
        ApplySkin()
    End Sub

    ''' <summary>
    ''' Apply Formatting
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ApplySkin()
        DLLObjects.Skin.SkinForm(Me)

        DLLObjects.Skin.SkinLogo(picLogo)

        DLLObjects.Skin.SkinPanel(pnlRight)
        DLLObjects.Skin.SkinPanel(pnlLeft)
        DLLObjects.Skin.SkinPanel(pnlTop)

        DLLObjects.Skin.SkinTitle(lblTitle)

        DLLObjects.Skin.SkinGrid(dgvIngredients)

        DLLObjects.Skin.SkinCellHeader(lblUnitCaption)
        DLLObjects.Skin.SkinCellHeader(lblPriceCaption)
        DLLObjects.Skin.SkinCellHeader(lblIngredientQuantityCation)
        DLLObjects.Skin.SkinCellHeader(lblIngredientCaption)

        txtSearchIngredients.BackColor = DLLObjects.Skin.MySkin.TextNarrationColor
        txtSearch.BackColor = DLLObjects.Skin.MySkin.TextNarrationColor
    End Sub

    ''' <summary>
    ''' Form Load Events
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "Ingredients And Costings [" & CurrentUser.UserTitle & " : " & MyLocation.LocationTitle & "]"
            MyTodaysDate = DB.GetDateTime()
            _UOM = DB.LoadDataTable("SELECT * FROM ST_UOM WHERE IsDeleted=0")
            ' If no unit is flagged IsDefault, indexing the empty result throws, the Catch reports
            ' it, and the two item lists below are never filtered.
            _UOMID = _UOM.Select("IsDefault=1")(0)("UOMID").ToString
            ' Recipe candidates: every type except Inventory, NonInventory and Service, sorted by
            ' FullItemName.
            _Items = DB.FilterDataTable(dtItems, "ItemTypeID NOT IN(" & AppEnums.MyItemType.Inventory & "," & AppEnums.MyItemType.NonInventory & "," & AppEnums.MyItemType.Service & ")", "FullItemName")
            ' Ingredient candidates: NonInventory, Inventory and Assembly; Assembly is the only
            ' type in both lists, so an assembly can both have ingredients and be one.
            _Ingredients = DB.FilterDataTable(dtItems, "ItemTypeID IN(" & AppEnums.MyItemType.NonInventory & "," & AppEnums.MyItemType.Inventory & "," & AppEnums.MyItemType.Assembly & ")", "FullItemName")
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Key Operations"

    ''' <summary>
    ''' Key Operations
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()
                ' When Control is held the comparison is True, and And with it leaves Keys.S, so
                ' this case matches Ctrl+S; without Control it yields zero and matches no real
                ' key. Ctrl+D below works the same way.
                Case Keys.S And (e.Modifiers = Keys.Control)
                    UpdateInhouseCostData(Nothing, Nothing)
                Case Keys.D And (e.Modifiers = Keys.Control)
                    UpdateIngredientData(Nothing, Nothing)
                ' Enter acts on whichever box has focus; the food-cost branch repeats the
                ' recalculation done when that box loses focus.
                Case Keys.Enter
                    If txtFoodCost.Focused Then
                        _Margin = CalculateMargin(Val(txtFoodCost.Text), Val(lblSaleValue.Text))
                        lblMarginValue.Text = _Margin & "%"
                        ' Cost difference is BOM cost minus entered food cost, e.g. 125.46 minus
                        ' 120 gives 5.46.
                        lblCostDifference.Text = (Val(lblBomCost.Text.ToString) - Val(txtFoodCost.Text.Trim()))
                        txtShelfLife.Focus()
                    ElseIf txtIngredientQuantity.Focused Then
                        UpdateIngredientData(Nothing, Nothing)
                    ElseIf txtSearchIngredients.Focused Then
                        SelectIngredient(Nothing, Nothing)
                    ElseIf txtSearch.Focused Then
                        SearchAllItems(Nothing, Nothing)
                    Else
                        ' Anywhere else, Enter moves on to the next control like Tab.
                        SendKeys.Send("{TAB}")
                    End If
                Case Keys.F2
                    ' F2 goes to the item search until an item is chosen, then to the ingredient
                    ' search.
                    If lblSearchItem.Tag Is Nothing Then
                        txtSearch.Focus()
                    Else
                        txtSearchIngredients.Focus()
                    End If
                Case Keys.F4
                    txtFoodCost.Focus()
                Case Keys.F6
                    SelectIngredient(Nothing, Nothing)
                Case Keys.F7
                    SearchAllItems(Nothing, Nothing)
                Case Keys.Delete
                    ' Delete removes a line only while the grid has focus, so the key still edits
                    ' text in the text boxes.
                    If dgvIngredients.Focused Then RemoveIngredient(Nothing, Nothing)
            End Select
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Update Ingredients Data"

    ''' <summary>
    ''' Update Ingredient Data and return to DB
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateIngredientData(ByVal sender As Object, ByVal e As EventArgs) Handles lblUpdateIngredient.Click
        Try
            lblStatus.Text = Nothing
            ' Access is checked first; nothing is validated or saved without the setup update
            ' right.
            If Not CheckAccessRight(AppEnums.AccessRights.INGREDIENT_SETUP_UPDATE, False, False) Then Exit Sub

            ' The recipe item and the ingredient must both be chosen; each failure focuses the
            ' matching search box.
            If lblSearchItem.Tag Is Nothing Then
                DisplayStatusMessage("Please Select Item.", lblStatus, Color.Red, True)
                txtSearch.Focus()
                Exit Sub
            End If

            If lblIngredients.Tag Is Nothing Then
                DisplayStatusMessage("Please Select Ingredient.", lblStatus, Color.Red, True)
                txtSearchIngredients.Focus()
                Exit Sub
            End If

            If Not ValidateTextInput(txtIngredientQuantity, "Please Enter Ingredient Quantity", lblStatus, LiveLine20Functions.InputType.Text) Then Exit Sub
            ' Refreshes the line total as quantity times per-unit price, e.g. 2.5 times 40 gives
            ' 100; a zero or non-numeric quantity leaves the shown total as it was.
            If Val(txtIngredientQuantity.Text.Trim.ToString) > 0 Then lblPrice.Text = Val(txtIngredientQuantity.Text.Trim) * Val(lblOriginalPrice.Text.ToString)

            Dim IngredientSetupAutoID As String = Nothing
            ' Both tags hold ItemAutoID values; these lookups turn them into the ItemMAutoID and
            ' SubItemID pairs the setup record stores.
            Dim RowsItems() As DataRow = _Items.Select("ItemAutoID='" & lblSearchItem.Tag & "'")
            Dim RowsIngredients() As DataRow = _Ingredients.Select("ItemAutoID='" & lblIngredients.Tag & "'")

            ' If the grid already has a line for this ingredient, matched on reference ItemMAutoID
            ' and SubItemID, its ID is reused so the save overwrites that line instead of adding a
            ' second one; with no match the ID stays Nothing.
            For Each MyRow As DataGridViewRow In dgvIngredients.Rows
                If RowsIngredients(0)("ItemMAutoID") = MyRow.Cells("colReferenceItemMAutoID").Value And RowsIngredients(0)("SubItemID") = MyRow.Cells("colReferenceSubItemID").Value Then
                    IngredientSetupAutoID = MyRow.Cells("colIngredientSetupAutoID").Value.ToString
                    Exit For
                End If
            Next

            _IngredientSetup = New IngredientSetup(IngredientSetupAutoID)
            _IngredientSetup.ItemMAutoID = RowsItems(0)("ItemMAutoID")
            _IngredientSetup.SubItemID = RowsItems(0)("SubItemID")
            _IngredientSetup.ReferenceItemMAutoID = RowsIngredients(0)("ItemMAutoID")
            _IngredientSetup.ReferenceSubItemID = RowsIngredients(0)("SubItemID")
            _IngredientSetup.IngredientQuantity = Val(txtIngredientQuantity.Text)
            ' With no unit chosen, the default unit found at load is used.
            If lblUnit.Tag Is Nothing Then
                _IngredientSetup.UOMID = _UOMID
            Else
                _IngredientSetup.UOMID = lblUnit.Tag
            End If
            ' UnitPrice receives the line total from lblPrice, not the per-unit price, which is
            ' why BindIngredientGrid can simply sum it.
            _IngredientSetup.UnitPrice = Val(lblPrice.Text)
            _IngredientSetup.AuthenticationSignature = CurrentUser.LoginInfo.AuthenticationSignature
            _IngredientSetup.Update(Nothing)

            'Update Recipe Sub Item Applicable UOMID
            DB.ExecuteQuery("UPDATE tblItemD SET ApplicableUOMID='" & _IngredientSetup.UOMID & "' WHERE IsDeleted=0 AND ItemMAutoID='" & _IngredientSetup.ItemMAutoID & "' AND SubItemID=" & _IngredientSetup.SubItemID & "", True)

            ' The grid and BOM cost are reloaded before the entry controls are cleared for the
            ' next ingredient.
            BindIngredientGrid(_IngredientSetup.ItemMAutoID, _IngredientSetup.SubItemID)
            DisplayStatusMessage("Ingredient '" & lblIngredients.Text & "' Updated Sucessfully", lblStatus, Color.Green, True)
            ClearControls()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Update My Cost"

    ''' <summary>
    ''' Set InHouse Food Cost
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateInhouseCostData(ByVal sender As Object, ByVal e As EventArgs) Handles lblUpdateCost.Click
        Dim FoodCost As Double = 0
        Try
            lblStatus.Text = Nothing
            ' Guarded by the costing right, which is separate from the ingredient setup right.
            If Not CheckAccessRight(AppEnums.AccessRights.INGREDIENT_COSTING_UPDATE, False, False) Then Exit Sub
            If lblSearchItem.Tag Is Nothing Then
                DisplayStatusMessage("Please Select Item.", lblStatus, Color.Red, True)
                dgvIngredients.Focus()
                Exit Sub
            End If

            ' BOM cost as shown by the last grid bind.
            Dim Cost As Double = Val(lblBomCost.Text)
            ' A zero or negative entry falls back to the BOM cost, so saving with the food cost at
            ' zero stores the summed ingredient cost.
            If Val(txtFoodCost.Text).ToString = 0 Or Val(txtFoodCost.Text).ToString < 0 Then
                FoodCost = Cost
            Else
                FoodCost = Val(txtFoodCost.Text)
            End If

            ' A zero cost shows "-" instead of a margin; Val("-") then writes 0 as the margin in
            ' the query below.
            If FoodCost = 0 Then
                lblMarginValue.Text = "-"
            Else
                _Margin = CalculateMargin(FoodCost, Val(lblSaleValue.Text))
                lblMarginValue.Text = _Margin.ToString & "%"
            End If
            Dim RowsItem As DataRow = GetItemRow(lblSearchItem.Tag)
            ' Numbers are formatted with InvariantCulture so the SQL always uses a dot as decimal
            ' separator; Margin is read back from the label, where Val("40%") gives 40. IsFavorite
            ' is written as the text True or False, and IsDeleted is reset to 0 on the row.
            Dim Query As String = "UPDATE [tblItemD] SET FoodCost=" & FoodCost.ToString(Globalization.CultureInfo.InvariantCulture) & ",IsFavorite='" & chkFavorite.Checked & "',ShelfLife=" & Val(txtShelfLife.Text.Trim()).ToString(Globalization.CultureInfo.InvariantCulture) & ", Margin=" & Val(lblMarginValue.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ",Amount=" & Val(lblSaleValue.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ",IsDeleted=0  WHERE ItemMAutoID = '" & RowsItem!ItemMAutoID & "' AND SubItemID=" & RowsItem!SubItemID & ""
            DB.Execute(Query, True)
            ' The box then shows the cost actually saved, e.g. the BOM cost when it was left at
            ' zero.
            txtFoodCost.Text = FoodCost
            DisplayStatusMessage("Inhouse Cost for " & lblSearchItem.Text & " Updated Sucessfully.", lblStatus, Color.Green, True)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Clear Controls"

    ''' <summary>
    ''' Clear Ingredient Entry Controls
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearControls()
        ' Resets only the ingredient entry area; the chosen recipe item, grid and costing fields
        ' stay. Tags go back to Nothing so the save checks see no unit or ingredient chosen.
        lblUnit.Text = "..."
        lblUnit.Tag = Nothing

        lblIngredients.Tag = Nothing
        lblIngredients.Text = "Select Ingredient [F6]"
        txtSearchIngredients.Text = Nothing
        lblPrice.Text = "0.0"
        lblOriginalPrice.Text = "0.0"
        txtIngredientQuantity.Text = Nothing
        txtSearchIngredients.Focus()
    End Sub

#End Region

#Region "Set Data To Controls"

    ''' <summary>
    ''' Set Data To Controls
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDataToControls(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvIngredients.DoubleClick
        Try
            lblStatus.Text = Nothing
            If dgvIngredients.Rows.Count = 0 Then Exit Sub

            ' The line is reloaded from the ID stored in the current row rather than read from the
            ' grid cells.
            _IngredientSetup = New IngredientSetup(dgvIngredients("colIngredientSetupAutoID", dgvIngredients.CurrentRow.Index).Value.ToString)
            ' The ingredient is found by its ItemMAutoID and SubItemID pair to recover the
            ' ItemAutoID that the tag convention uses.
            Dim RowIngredient As DataRow = _Ingredients.Select("ItemMAutoID='" & _IngredientSetup.ReferenceItemMAutoID & "' AND SubItemID=" & _IngredientSetup.ReferenceSubItemID & "")(0)
            lblIngredients.Text = RowIngredient("FullItemName").ToString
            lblIngredients.Tag = RowIngredient("ItemAutoID")
            txtIngredientQuantity.Text = _IngredientSetup.IngredientQuantity
            ' The unit title comes from the units table loaded at form start.
            lblUnit.Text = _UOM.Select("UOMID='" & _IngredientSetup.UOMID & "'")(0)("UOMTitle").ToString
            lblUnit.Tag = _IngredientSetup.UOMID
            ' lblPrice shows the stored line total; the per-unit price is that total over the quantity.
            lblPrice.Text = _IngredientSetup.UnitPrice
            ' For example, a stored 100 for 2.5 units shows 40, so changing the quantity and
            ' leaving the box recomputes the total from 40.
            lblOriginalPrice.Text = _IngredientSetup.UnitPrice / _IngredientSetup.IngredientQuantity
            txtSearchIngredients.Focus()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Bind Ingredient Grid"

    ''' <summary>
    ''' Bind Ingredient Grid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindIngredientGrid(ByVal ItemMAutoID As String, ByVal SubItemID As Integer)
        Dim dt As New DataTable
        Try
            ' In VB string comparison an empty ID also equals Nothing, so nothing is loaded for it
            ' either.
            If ItemMAutoID = Nothing Then Exit Sub
            lblStatus.Text = Nothing
            ' The placeholders in the query text are replaced textually with the item's IDs.
            _MySQL = LoadQuery.GetQuery(23)
            _MySQL = _MySQL.Replace("varItemMAutoID", ItemMAutoID)
            _MySQL = _MySQL.Replace("varSubItemID", SubItemID)
            dt = DB.ExecuteQuery(_MySQL, True)
            dgvIngredients.DataSource = dt
            If dt.Rows.Count > 0 Then
                ' BOM cost is the sum of the line totals in UnitPrice rounded to two places, e.g.
                ' 100 plus 25.456 gives 125.46.
                lblBomCost.Text = Math.Round(Val(dt.Compute("SUM(UnitPrice)", "").ToString.ToString()), 2)
            Else
                lblBomCost.Text = 0.0
            End If

            lblStatus.Text = Nothing
            ' A second query supplies the item's saved costing values; only its first row is read.
            _MySQL = LoadQuery.GetQuery(100)
            _MySQL = _MySQL.Replace("varItemMAutoID", ItemMAutoID)
            _MySQL = _MySQL.Replace("varSubItemID", SubItemID)
            Dim MyReader As SqlDataReader
            MyReader = DB.LoadDataReader(_MySQL)
            If MyReader.Read Then
                lblMarginValue.Text = Val(MyReader("Margin").ToString) & "%"
                txtFoodCost.Text = Val(MyReader("FoodCost").ToString)
                lblSaleValue.Text = Val(MyReader("Amount").ToString)
                txtShelfLife.Text = Val(MyReader("ShelfLife").ToString)
                ' A null favorite leaves the check box as it was.
                If Not IsDBNull(MyReader("IsFavorite")) Then
                    chkFavorite.Checked = MyReader("IsFavorite")
                End If
                ' The difference is computed only after both the BOM cost and the food cost are
                ' set.
                lblCostDifference.Text = (Val(lblBomCost.Text.ToString) - Val(txtFoodCost.Text.Trim()))
            End If
            MyReader.Close()
            ' Shows the number of ingredient lines bound.
            lblIngredientFound.Text = dgvIngredients.RowCount
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Remove Ingredient"

    ''' <summary>
    ''' Remove Selected Ingredient
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemoveIngredient(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsRemove.Click
        Try
            lblStatus.Text = Nothing
            If dgvIngredients.Rows.Count = 0 Then Exit Sub
            ' The ID and name are read before the dialog, from the row current at that moment.
            Dim IngredientSetupAutoID As String = dgvIngredients("colIngredientSetupAutoID", dgvIngredients.CurrentRow.Index).Value.ToString
            Dim Ingredient As String = dgvIngredients("colIngredient", dgvIngredients.CurrentRow.Index).Value.ToString
            Dim ObjMessageBox2 As New MessageBox2("Do You Really Want to Remove Ingredient " & vbCrLf & " '" & dgvIngredients("colIngredient", dgvIngredients.CurrentRow.Index).Value.ToString.ToUpper() & "'?", "Remove Ingredient", LiveLineD20.MessageBox2.MessageIcons.Question, True, 5, Nothing, False)
            ObjMessageBox2.ShowDialog()
            If ObjMessageBox2.GetResults = DLLObjects.MyReturnType.Yes Then
                ' The line is loaded before deleting so its recipe item's keys are known for
                ' rebinding the grid afterwards.
                _IngredientSetup = New IngredientSetup(IngredientSetupAutoID)
                _IngredientSetup.Delete(IngredientSetupAutoID)
                BindIngredientGrid(_IngredientSetup.ItemMAutoID, _IngredientSetup.SubItemID)
                DisplayStatusMessage("Ingredient '" & Ingredient.ToString.ToUpper & "' removed", lblStatus, Color.Green, True)
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Search Items"

    ''' <summary>
    ''' Calculate Margin 
    ''' </summary>
    ''' <param name="MyCost"></param>
    ''' <param name="SalePrice"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CalculateMargin(ByVal MyCost As Double, ByVal SalePrice As Double) As Double
        ' Margin on sale price, (sale minus cost) over sale times 100, rounded to a whole percent
        ' away from zero; e.g. cost 33 and sale 80 give 58.75, returned as 59.
        CalculateMargin = 0
        Try
            Dim MyProfit As Double = SalePrice - MyCost
            Dim PercentVal As Double = MyProfit / SalePrice

            CalculateMargin = PercentVal * 100
        Catch ex As Exception
            ShowError(Err)
        End Try
        ' Rounding sits after the Try, so an exception still returns the initial 0.
        Return Math.Round(CalculateMargin, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' Update Unit Price
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LostFocusMPriceTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIngredientQuantity.LostFocus
        DLLObjects.Skin.SetHoverColor(sender, Skin20.FocusType.Lost)
        ' Leaving the quantity box refreshes the line total, e.g. 2 times 15.5 gives 31.
        lblPrice.Text = Val(txtIngredientQuantity.Text.Trim) * Val(lblOriginalPrice.Text.ToString)
        ' Focus always moves on to the ingredient search afterwards.
        txtSearchIngredients.Focus()
    End Sub

    ''' <summary>
    ''' Search Items
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchAllItems(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSearchItem.Click
        Try
            ' Matches items whose ItemName contains the search text; single quotes are doubled as
            ' the filter syntax requires inside a literal.
            Dim RowsItems() As DataRow = _Items.Select("ItemName LIKE '%" & txtSearch.Text.Trim().Replace("'", "''") & "%'")
            ' A single match is selected directly and its grid loaded. Like the picker path below,
            ' it clears the entry controls, so no line of the previous item is saved to this one.
            If RowsItems.Length = 1 Then
                lblSearchItem.Tag = RowsItems(0)("ItemAutoID").ToString
                lblSearchItem.Text = RowsItems(0)("FullItemName").ToString
                txtSearchIngredients.Focus()
                ClearControls()
                BindIngredientGrid(RowsItems(0)("ItemMAutoID"), RowsItems(0)("SubItemID"))
            Else
                ' Zero or several matches open the picker with the typed text; an empty AutoID
                ' means nothing was picked.
                MyItemInfo = SetItemInfo(False, _Items, txtSearch.Text.Trim())
                If MyItemInfo.AutoID <> Nothing Then
                    lblSearchItem.Tag = MyItemInfo.AutoID
                    lblSearchItem.Text = MyItemInfo.Title
                    txtSearchIngredients.Focus()
                    ClearControls()
                    ' The picker returns only the ItemAutoID, so the row is looked up again for
                    ' its ItemMAutoID and SubItemID.
                    RowsItems = _Items.Select("ItemAutoID='" & lblSearchItem.Tag & "'")
                    BindIngredientGrid(RowsItems(0)("ItemMAutoID"), RowsItems(0)("SubItemID"))
                Else
                    txtSearch.Focus()
                End If
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Select And Search Ingredients"

    ''' <summary>
    ''' Select Ingredients
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SelectIngredient(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIngredients.Click
        Try
            lblStatus.Text = Nothing
            ' Same containment match as the item search, run against the ingredient list.
            Dim RowsItems() As DataRow = _Ingredients.Select("ItemName LIKE '%" & txtSearchIngredients.Text.Trim().Replace("'", "''") & "%'")
            If RowsItems.Length = 1 Then
                lblIngredients.Tag = RowsItems(0)("ItemAutoID").ToString
                lblIngredients.Text = RowsItems(0)("FullItemName").ToString
                txtIngredientQuantity.Focus()
            Else
                ' Zero or several matches open the picker; if nothing is picked, focus returns to
                ' the search box.
                MyItemInfo = SetItemInfo(False, _Ingredients, txtSearchIngredients.Text.Trim())
                If MyItemInfo.AutoID <> Nothing Then
                    lblIngredients.Tag = MyItemInfo.AutoID
                    lblIngredients.Text = MyItemInfo.Title
                Else
                    txtSearchIngredients.Focus()
                End If
            End If

            ' Runs whenever a tag is set, including one left from an earlier pick when this search
            ' chose nothing new.
            If lblIngredients.Tag IsNot Nothing Then
                Dim RowIngredient As DataRow = _Ingredients.Select("ItemAutoID='" & lblIngredients.Tag & "'")(0)
                MyItemApplicablePurchaseInformation = GetItemApplicablePurchaseInfo(RowIngredient("ItemMAutoID"), RowIngredient("SubItemID"))
                ' A value of -1 means no last purchase unit was found; the unit label then keeps
                ' its previous value.
                If MyItemApplicablePurchaseInformation.LastApplicableUOMID <> -1 Then
                    lblUnit.Text = MyItemApplicablePurchaseInformation.LastApplicableUOMTitle
                    lblUnit.Tag = MyItemApplicablePurchaseInformation.LastApplicableUOMID
                End If
                ' Last purchase price as of the load date; it fills lblOriginalPrice, the per-unit
                ' price that the quantity multiplies into the line total. With no row, the
                ' previous value stays.
                Dim dt As DataTable = _Reports.GetItemApplicablePrice(MyTodaysDate, AppEnums.PURCHASE_PRICE.LAST_PURCHASE_PRICE, RowIngredient("ItemMAutoID"), RowIngredient("SubItemID"))
                If dt.Rows.Count > 0 Then
                    lblOriginalPrice.Text = FormatText(dt.Rows(0)("ApplicableUnitPrice"), FormatType.Amount, 2)
                End If
                ' The quantity is cleared so each pick starts a fresh entry.
                txtIngredientQuantity.Text = Nothing
                txtIngredientQuantity.Focus()
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Ingredient Reports"

    ''' <summary>
    ''' Load Ingredients Costing Reports
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IngredientCostReports(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCostReports.Click
        Try
            lblStatus.Text = Nothing
            ' The costing report takes no arguments, so it does not depend on a chosen item.
            Dim dt As DataTable = _Reports.IngredientCostReport()
            If dt.Rows.Count = 0 Then
                ShowWait(objWaiting, False, "Please Wait ...")
                Dim ObjMessageBox2 As New MessageBox2("Nothing to Print", "Ingredient Cost Report", LiveLineD20.MessageBox2.MessageIcons.Error, True, 5, Nothing, False)
                ObjMessageBox2.ShowDialog()
            Else
                ' A non-empty table is exported to a CSV with a fixed file name and heading.
                DB.ExportCSV(dt, "Costing and Bill of Material Ingredients.CSV", "Costing and Bill of Material Ingredients" & vbCrLf, "", True, True, True)
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Fetch Detail Report For Ingredients
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IngredientDetailsReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIngredientDetails.Click
        Try
            lblStatus.Text = Nothing
            Dim Condition As String = Nothing
            Dim dt As DataTable
            Dim ReportTitle As String = "Ingredient Details"
            ' Needs a chosen recipe item; otherwise it returns without a message.
            If lblSearchItem.Tag Is Nothing Then Exit Sub
            Dim RowsItem As DataRow = GetItemRow(lblSearchItem.Tag)

            ReportTitle = "Ingredient Details [ " & lblSearchItem.Text & "]"
            ' The WHERE clause limits detail rows to ingredient lines of the chosen item's
            ' ItemMAutoID and SubItemID.
            Condition = "WHERE (tblIngredientSetup.ItemMAutoID = '" & RowsItem!ItemMAutoID & "' AND tblIngredientSetup.SubItemID=" & RowsItem!SubItemID & ") "

            dt = _Reports.IngredientDetail(Condition, lblSearchItem.Tag)
            If dt.Rows.Count = 0 Then
                ShowWait(objWaiting, False, "Please Wait ...")
                Dim ObjMessageBox2 As New MessageBox2("Nothing to Print", "Ingredient Details", LiveLineD20.MessageBox2.MessageIcons.Error, True, 5, Nothing, False)
                ObjMessageBox2.ShowDialog()
            Else
                ' The item's title goes into both the file name and the heading.
                DB.ExportCSV(dt, ReportTitle & ".CSV", ReportTitle & vbCrLf, "", True, True, True)
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Set Margins "

    ''' <summary>
    ''' Set Sale Price and Recalculate the Margin Percentage
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetMarginValue(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSaleValue.Click
        Try
            If lblSearchItem.Tag Is Nothing Then Exit Sub

            ' Prompts with the current sale price prefilled.
            Dim MyCostingForm As New NumericInputBox("Sale Price", lblSaleValue.Text, Nothing)
            MyCostingForm.ShowDialog()
            Dim MyResults As New NumericInputBox.MyResults
            MyResults = MyCostingForm.GetResults()
            If MyResults.ReturnType = DLLObjects.MyReturnType.Yes Then
                ' The sale price is rounded to a whole number away from zero, e.g. 99.5 becomes
                ' 100, and the margin is recomputed against the food cost box, not the BOM cost.
                lblSaleValue.Text = Math.Round(Val(MyResults.ReturnValue), MidpointRounding.AwayFromZero)
                _Margin = CalculateMargin(Val(txtFoodCost.Text), Val(lblSaleValue.Text))
                lblMarginValue.Text = _Margin.ToString & "%"
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Get Sale Price
    ''' </summary>
    ''' <param name="TotalCost"></param>
    ''' <param name="MarginPercentage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSalePrice(ByVal TotalCost As Double, ByVal MarginPercentage As Double) As Double
        GetSalePrice = 0
        ' Inverts CalculateMargin as cost over ((100 minus margin) over 100); e.g. cost 60 at 40%
        ' gives 60 over 0.6 = 100, then rounded to a whole number away from zero. Margins above
        ' 100 give a negative value and take the non-positive branch.
        Dim Margin As Double = Math.Round(TotalCost / ((100 - MarginPercentage) / 100), 2)
        If Margin <= 0 Then
            GetSalePrice = Margin = 0
        Else : GetSalePrice = Math.Round(Margin, MidpointRounding.AwayFromZero)
        End If
    End Function

    ''' <summary>
    ''' Set Margin Percentage and Reset the Sale Price
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSalePrice(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMarginValue.Click
        Try
            If lblSearchItem.Tag Is Nothing Then Exit Sub

            ' Prompts with the margin as a plain number, since Val drops the % sign.
            Dim MyCostingForm As New NumericInputBox("Sale Price", Val(lblMarginValue.Text), Nothing)
            MyCostingForm.ShowDialog()
            Dim MyResults As New NumericInputBox.MyResults
            MyResults = MyCostingForm.GetResults()
            If MyResults.ReturnType = DLLObjects.MyReturnType.Yes Then
                ' The label keeps a % suffix; Val reads the number back for the calculation below.
                lblMarginValue.Text = Val(MyResults.ReturnValue)
                lblMarginValue.Text = lblMarginValue.Text + "%"
                Dim MySalePrice As Double = GetSalePrice(Val(txtFoodCost.Text), Val(lblMarginValue.Text))
                ' A non-positive price is shown as 0.0.
                If MySalePrice <= 0 Then
                    lblSaleValue.Text = "0.0"
                Else : lblSaleValue.Text = MySalePrice
                End If
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region

#Region "Lost and Got Focus Events"

    ''' <summary>
    ''' Recalculate Margin When My Cost Loses Focus
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LostFocusForFoodCostTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFoodCost.LostFocus
        Try
            DLLObjects.Skin.SetHoverColor(sender, Skin20.FocusType.Lost)
            ' Same recalculation as pressing Enter in this box; focus then moves to the shelf life
            ' box.
            _Margin = CalculateMargin(Val(txtFoodCost.Text), Val(lblSaleValue.Text))
            lblMarginValue.Text = _Margin & "%"

            lblCostDifference.Text = (Val(lblBomCost.Text.ToString) - Val(txtFoodCost.Text.Trim()))
            txtShelfLife.Focus()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Lost Focus Event For TextBox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LostFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShelfLife.LostFocus
        DLLObjects.Skin.SetHoverColor(sender, Skin20.FocusType.Lost)
    End Sub

    ''' <summary>
    ''' Gained Focus Event for TextBox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GotFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFoodCost.GotFocus, txtIngredientQuantity.GotFocus, txtShelfLife.GotFocus
        ' One handler colors all three text boxes on focus; lost-focus coloring is split across
        ' the three LostFocus handlers.
        DLLObjects.Skin.SetHoverColor(sender, Skin20.FocusType.GetFocus)
    End Sub

#End Region

#Region "Close Events"

    ''' <summary>
    ''' Close Form Event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CloseFormEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The form's references are dropped when it closes.
            _IngredientSetup = Nothing
            _Item20 = Nothing
            _Reports = Nothing
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Exit The Form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExit.Click
        ' Closing this way also runs CloseFormEvent.
        Me.Close()
    End Sub
#End Region

End Class
