' Drives an item maintenance form. On load it fills the lookup combos and registers the item
' master and detail tables with a shared MyTables30 instance. It then loads the default unit of
' measure and fills the search grid. Finally it either selects the item whose detail ID was handed
' in through SetReferenceItemAutoID or starts a blank item. Clickable labels and keyboard
' shortcuts call the same handlers, and each of FormLoad, KeyOperations, AddNew and UpdateData
' reports exceptions through LiveLine20Functions.ShowError instead of letting them escape.
Imports LiveLineD20

Partial Public Class ItemManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled with the non-deleted rows of tblLocation at the very end of FormLoad, so it stays an
    ''' empty table if any earlier load step throws.
    ''' </summary>
    Private _dtLocations As DataTable = New DataTable
    ''' <summary>
    ''' Unit of measure ID, starting at 1.
    ''' </summary>
    Private _UOMID As Integer = 1
    ''' <summary>
    ''' Write-only so a caller can hand in a detail ID before the form is shown; it must be set
    ''' before Load fires, because FormLoad is the only place here that reads it.
    ''' </summary>
    Public WriteOnly Property SetReferenceItemAutoID() As String
        Set(ByVal value As String)
            _ReferenceItemDAutoID = value
        End Set
    End Property

    ''' <summary>
    ''' POSMode is kept for the rest of the form, and skinning runs after InitializeComponent
    ''' because it needs the designer-created panels, grids and labels to exist.
    ''' </summary>
    Public Sub New(ByVal POSMode As AppEnums.ITEMPOSMODE)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _POSMode = POSMode
        ApplySkin()
    End Sub

    Private Sub ApplySkin()
        DLLObjects.Skin.SkinForm(Me)
        DLLObjects.Skin.SkinLogo(picLogo)
        DLLObjects.Skin.SkinPanel(pnlRight, Nothing)
        DLLObjects.Skin.SkinPanel(pnlLeft, Nothing)
        DLLObjects.Skin.SkinPanel(pnlItemDetails, Nothing)
        DLLObjects.Skin.SkinPanel(pnlSubItemDetails, Nothing)
        DLLObjects.Skin.SkinTitle(lblTitle, Nothing)
        DLLObjects.Skin.SkinGrid(dgvSearchResult, Nothing)
        DLLObjects.Skin.SkinGrid(dgvSubItemDetails, Nothing)
        DLLObjects.Skin.SkinCellHeader(lblSearchTitle, Nothing)
        DLLObjects.Skin.SkinCellHeader(lblSearchType, Nothing)
        DLLObjects.Skin.SkinCellHeader(lblcolSubItem, Nothing)
        DLLObjects.Skin.SkinCellHeader(lblcolAmount, Nothing)
        DLLObjects.Skin.SkinCellHeader(lblcolPriceListTitle, Nothing)
        DLLObjects.Skin.SkinCellHeader(lblcolItemCode, Nothing)
    End Sub

    ''' <summary>
    ''' The order matters: combos get their sources first, and _ItemManagement must be built before
    ''' AddNew runs, because AddNew queries through it.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try

            'Contains
            PopulateContains()

            'Define Tables
            _ItemManagement = New MyTables30(DLLObjects.DB.SqlConnection)
            ' Registers tblItemM as the main table, then tblItemD, whose argument list names
            ' ItemMAutoID, the master key.
            _ItemManagement.AddTable(MyTables30.TableType.Main, "tblItemM", "ItemMAutoID", "ItemMAutoID", "ItemMAutoID", True)
            _ItemManagement.AddTable(MyTables30.TableType.None, "tblItemD", "ItemDAutoID", "ItemMAutoID", "ItemDAutoID", True)

            'Default UOM
            LoadDefaultUOM()

            'Data To Grid
            SetDataToGrid(Nothing, Nothing)

            ' Comparing a String with Nothing in VB treats Nothing as an empty string, so an empty
            ' reference ID also takes the new-item branch.
            If _ReferenceItemDAutoID <> Nothing Then
                Dim oItem20 As Items20 = New Items20(10, 10, False)
                Dim oItemDetails As ItemD = oItem20.GetItemDetails(_ReferenceItemDAutoID)
                Dim blnFound As Boolean = False
                If Not oItemDetails Is Nothing Then
                    For Each drv As DataGridViewRow In dgvSearchResult.Rows
                        ' Matches the grid row by item name rather than by ID, and the loop stops
                        ' at the first equal name, so only one row gets selected.
                        If drv.Cells("colItemName").Value = oItemDetails.ItemName Then
                            dgvSearchResult.CurrentCell = dgvSearchResult.Item("colItemName", drv.Index)
                            dgvSearchResult.CurrentRow.Selected = True
                            blnFound = True
                            Exit For
                        End If
                    Next
                End If
                ' The matched row is loaded only if one was found; otherwise the form opens on a
                ' blank new item.
                If blnFound Then
                    SetDataToControls()
                Else
                    AddNew(Nothing, Nothing)
                End If
            Else
                AddNew(Nothing, Nothing)
            End If
            _dtLocations = DLLObjects.DB.LoadDataTable("SELECT * FROM tblLocation WHERE IsDeleted=0")
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub KeyOperations(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            Dim blnControl As Boolean = e.Control
            Dim blnShift As Boolean = e.Shift
            Dim blnControlShift As Boolean = False
            If blnControl And blnShift Then blnControlShift = True

            Select Case e.KeyCode
                Case Keys.Escape : Me.Close()

                Case Keys.F12 And blnControlShift
                    ' Without a loaded item there is no key to log against, so the shortcut does
                    ' nothing.
                    If _ItemManagement.KeyValue Is Nothing Then Return
                    Dim strDescription As String = _ItemManagement.GetRow("tblItemM", _ItemManagement.KeyValue)("ItemName").ToString
                    Dim frmAccessLog As AccessLog = New AccessLog(_ItemManagement.KeyValue, Me.Text, strDescription)
                    frmAccessLog.ShowDialog()

                Case Keys.N And e.Modifiers = Keys.Control : AddNew(Nothing, Nothing)
                Case Keys.S And e.Modifiers = Keys.Control : UpdateData(Nothing, Nothing)
                Case Keys.F And e.Modifiers = Keys.Control : SetDataToGrid(Nothing, Nothing)
                Case Keys.R And e.Modifiers = Keys.Control : ExploreReports(Nothing, Nothing)

                ' Enter acts on whichever input has focus, such as saving a sub-item amount or
                ' running a search, and otherwise moves focus on like Tab.
                Case Keys.Return
                    If txtAmount.Focused Then
                        UpdateSubItemData(Nothing, Nothing)
                    ElseIf txtSearch.Focused Then
                        SetDataToGrid(Nothing, Nothing)
                    ElseIf dgvSubItemDetails.Focused Then
                        SetSubItemDataToControls(Nothing, Nothing)
                    ElseIf dgvSearchResult.Focused Then
                        SetDataToControls()
                    Else : SendKeys.Send("{TAB}")
                    End If
                Case Keys.F3 : txtSearch.Focus()
                Case Keys.F4 : dgvSearchResult.Focus()
                Case Keys.F6 : MergeItems(Nothing, Nothing)

                Case Keys.F7 : AddPreparationCounters()

                Case Keys.F8 : AddItemCategory(Nothing, Nothing)

                Case Keys.F10 : AddItemSubGroup()
                Case Keys.F11 : AddSubItem(Nothing, Nothing)
                Case Keys.F12 : AddPriceList(Nothing, Nothing)

                Case Keys.F2 : txtItemName.Focus()


                ' Arrow keys are left to a focused combo or the sub-item grid for their own
                ' navigation; from anywhere else they send focus to the search result grid.
                Case Keys.Up, Keys.Down
                    If cmbItemType.Focused Then Exit Sub
                    If cmbItemCategory.Focused Then Exit Sub
                    If cmbItemGroupID.Focused Then Exit Sub
                    If cmbItemSubGroup.Focused Then Exit Sub
                    If cmbInvoiceGroup.Focused Then Exit Sub
                    If cmbCounter.Focused Then Exit Sub
                    If cmbSubItem.Focused Then Exit Sub
                    If cmbPriceListTitle.Focused Then Exit Sub
                    If dgvSubItemDetails.Focused Then Exit Sub
                    dgvSearchResult.Focus()
            End Select
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Most combos are filled from prompt lists, while price lists and invoice groups come from
    ''' objBuffer with a display column and a value column.
    ''' </summary>
    Private Sub PopulateContains()
        DLLObjects.Prompts.PopulateCombo(cmbItemSubGroup, PromptSeparator.ITEM_CLUB_GROUP, Nothing, False, False)
        DLLObjects.Prompts.PopulateCombo(cmbCounter, PromptSeparator.COUNTER_ID, Nothing, False, False)
        DLLObjects.Prompts.PopulateCombo(cmbItemGroupID, PromptSeparator.ITEM_GROUP, Nothing, False, False)
        DLLObjects.Prompts.PopulateCombo(cmbItemCategory, PromptSeparator.ITEM_CATEGORY, Nothing, False, False)
        DLLObjects.Prompts.PopulateCombo(cmbSubItem, 2005L, Nothing, False, False)

        DLLObjects.Prompts.PopulateCombo(cmbItemType, PromptSeparator.ITEM_TYPE, Nothing, False, False)

        ' PriceListTitle is shown and PriceListTitleID is the value, and in the next line
        ' InvoiceGroupTitle and InvoiceGroupID play the same roles.
        objBuffer.PopulateContains(cmbPriceListTitle, objBuffer.GetPriceLists, "PriceListTitle", "PriceListTitleID")
        objBuffer.PopulateContains(cmbInvoiceGroup, objBuffer.GetInvoiceGroups, "InvoiceGroupTitle", "InvoiceGroupID")
    End Sub

    ''' <summary>
    ''' Starts a blank item: the table set is queried and a row is fetched with no key, the inputs
    ''' are cleared, and the sub-item list is rebound.
    ''' </summary>
    Private Sub AddNew(ByVal sender As Object, ByVal e As EventArgs) Handles lblAddNew.Click
        Try
            _ItemManagement.Query(Nothing)
            _ItemManagement.GetRow("tblItemM", Nothing)
            lblStatus.Text = Nothing

            txtItemCode.Text = Nothing
            txtItemName.Text = Nothing
            chkDiscountApplicable.Checked = False
            chkIsDead.Checked = False
            chkAllowPriceEditing.Checked = False
            txtAmount.Text = Nothing
            txtFlavorTitles.Text = Nothing
            txtSearch.Text = Nothing

            ' Cleared along with the inputs so no detail ID from the previously shown item
            ' remains.
            _ItemDAutoID = Nothing

            BindSubItem()
            txtItemName.Focus()
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Saving only proceeds past three gates in order: the update access right, a non-empty item
    ''' name, and a name not already used by another item.
    ''' </summary>
    Private Sub UpdateData(ByVal sender As Object, ByVal e As EventArgs) Handles lblUpdate.Click
        Try
            'Access Right Check
            If (CheckAccessRight(AppEnums.AccessRights.ITEM_MANAGEMENT_UPDATE, False, False) = False) Then Exit Sub
            If LiveLine20Functions.ValidateTextInput(txtItemName, "Enter Item Name.", lblStatus, LiveLine20Functions.InputType.Text) = False Then Exit Sub
            ' A True result means the name is taken, and apostrophes are swapped for ´ before the
            ' check, so typing Joe's Tea checks for Joe´s Tea; the current key is passed along
            ' with the name.
            If DLLObjects.DB.CheckUnique("tblItemM", "ItemMAutoID", _ItemManagement.KeyValue, "ItemName", txtItemName.Text.Trim.Replace("'", "´"), Nothing) Then
                LiveLine20Functions.DisplayStatusMessage("Item Name '" + txtItemName.Text.Trim + "' Already Exist.", lblStatus, Drawing.Color.Red, True)
                txtItemName.Focus()
                txtItemName.SelectAll()

                Exit Sub
            End If
            ' After saving, the grid is refilled so the saved item can be found again by its
            ' trimmed name and reselected.
            SetDataToObject()
            SetDataToGrid(Nothing, Nothing)
            Dim drv As DataGridViewRow
            For Each drv In dgvSearchResult.Rows
                If drv.Cells("colItemName").Value = txtItemName.Text.Trim Then
                    dgvSearchResult.CurrentCell = dgvSearchResult.Item("colItemName", drv.Index)
                    dgvSearchResult.CurrentRow.Selected = True
                    Exit For
                End If
            Next
            ' Re-queries the table set on the current key so it reflects the item just saved.
            _ItemManagement.Query("ItemMAutoID='" & _ItemManagement.KeyValue & "'")
            LiveLine20Functions.DisplayStatusMessage("Item '" & txtItemName.Text.Trim.ToUpper & "' Updated Successfully.", lblStatus, Drawing.Color.Green, True)

        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

End Class
