' Manages the item form's lookup lists, its item search grid and the actions started from that
' grid. Most list handlers follow one pattern: check the access right, open a prompt or form, and
' reload the matching combo unless the user cancelled. SetDataToGrid fills dgvSearchResult from
' stored query 174, and both location assignment and sorting work on that grid, so they depend on
' a prior search. Price edits on dgvSubItemDetails go through the shared _ItemManagement object,
' which is cleared when the form closes. Most handlers catch every exception and pass Err to
' ShowError instead of rethrowing.
Imports System.ComponentModel

Partial Public Class ItemManagement
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Methods"

    ''' <summary>
    ''' The prompt and the combo refill use the same list number, 2005, so an entry added in the
    ''' prompt shows up in cmbSubItem. A Cancel result leaves the combo as it was.
    ''' </summary>
    Private Sub AddSubItem(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblcolSubItem.Click
        Try
            'Access Rights
            If Not CheckAccessRight(AccessRights.ITEM_MANAGEMENT_UPDATE) Then Exit Sub

            'Popup for Adding
            Dim objPrompt As New LiveLineD20.Prompt(2005, "Sub Item")
            objPrompt.ShowDialog()

            'User result
            If objPrompt.GetResults.ReturnType = LiveLineD20.DLLObjects.MyReturnType.Cancel Then Exit Sub

            'Update Combo content
            LiveLineD20.DLLObjects.Prompts.PopulateCombo(Me.cmbSubItem, 2005)

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as AddSubItem, using list 2033 for both the prompt and cmbItemSubGroup.
    ''' </summary>
    Private Sub AddItemSubGroup()
        Try
            'Access Rights
            If Not CheckAccessRight(AccessRights.ITEM_MANAGEMENT_UPDATE) Then Exit Sub

            'Popup for Adding
            Dim objPrompt As New LiveLineD20.Prompt(2033, "Item Sub Group")
            objPrompt.ShowDialog()

            'User result
            If objPrompt.GetResults.ReturnType = LiveLineD20.DLLObjects.MyReturnType.Cancel Then Exit Sub

            'Update Combo content
            LiveLineD20.DLLObjects.Prompts.PopulateCombo(Me.cmbItemSubGroup, 2033)

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for both price list labels. The dialog result is not checked, so the buffer is always
    ''' reloaded. LoadPriceLists must run before PopulateContains, or the combo is filled from stale
    ''' price lists.
    ''' </summary>
    Private Sub AddPriceList(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblcolPriceListTitle.Click, lblPriceList.Click
        Try
            'Access Rights
            If Not CheckAccessRight(AccessRights.MANAGE_PRICE_LIST, False, False) Then Exit Sub

            'Callup Form
            Dim objFrmPriceList As New ManagePriceList
            objFrmPriceList.ShowDialog()

            'Reload Buffers
            objBuffer.LoadPriceLists()

            'Combo
            objBuffer.PopulateContains(Me.cmbPriceListTitle, objBuffer.GetPriceLists, "PriceListTitle", "PriceListTitleID")

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern with list 2021, refilling cmbCounter.
    ''' </summary>
    Private Sub AddPreparationCounters()
        Try
            'Access Rights
            If Not CheckAccessRight(AccessRights.ITEM_MANAGEMENT_UPDATE) Then Exit Sub

            'Popup for Adding
            Dim objPrompt As New LiveLineD20.Prompt(2021, "Preparation Counters")
            objPrompt.ShowDialog()

            'User result
            If objPrompt.GetResults.ReturnType = LiveLineD20.DLLObjects.MyReturnType.Cancel Then Exit Sub

            'Update Combo content
            LiveLineD20.DLLObjects.Prompts.PopulateCombo(Me.cmbCounter, 2021)

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub SetDataToGrid(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSearch.Click
        Try
            ' Query 174 holds two placeholders, varSearch and varCondition, and both are replaced
            ' before the query runs. Apostrophes in the search text are doubled, so "Joe's" is
            ' inserted as "Joe''s". In DORDERO mode varCondition becomes a filter on ItemTypeID 0,
            ' 1 and 2; in any other mode it is removed.
            lblStatus.Text = Nothing

            'Get Query
            _MySQL = LiveLineD20.DLLObjects.LoadQuery.GetQuery(174)

            'Search
            _MySQL = _MySQL.Replace("varSearch", txtSearch.Text.Trim.Replace("'", "''"))

            'ADD ITEM ONLY IF CONDITION
            If _POSMode = AppEnums.ITEMPOSMODE.DORDERO Then _MySQL = _MySQL.Replace("varCondition", " AND ItemTypeID IN(" & 0 & "," & 2 & "," & 1 & ")") Else _MySQL = _MySQL.Replace("varCondition", "")

            'Load DataTable and Set
            Dim DT As DataTable = LiveLineD20.DLLObjects.DB.ExecuteQuery(_MySQL)

            ' With no rows, focus goes back to the search box so the user can retype. Otherwise it
            ' moves to the grid.
            If DT.Rows.Count = 0 Then
                Me.txtSearch.Focus()
            Else
                Me.dgvSearchResult.Focus()
            End If
            Me.dgvSearchResult.DataSource = DT

            Me.lblResultCount.Text = Me.dgvSearchResult.RowCount.ToString

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

#Region "Table Operations"

    Private Sub ContaintClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSearchResult.CellDoubleClick
        Try
            lblStatus.Text = Nothing

            ' Only columns 2 and 3 do anything. Any other column falls through the Select and does
            ' nothing.
            If Me.dgvSearchResult.RowCount = 0 Then Exit Sub
            ' These are column positions in dgvSearchResult (2 = colItemName, 3 = colLocation).
            ' Moving a column in the designer changes which action a double-click runs.
            Select Case e.ColumnIndex
                Case 2 'EDIT ITEM
                    SetDataToControls()
                Case 3 'LOCATIONS

                    ' The ID and name come from CurrentRow, not from e.RowIndex.
                    Dim ItemAutoID As String = Me.dgvSearchResult.Item("colItemAutoID", Me.dgvSearchResult.CurrentRow.Index).Value.ToString
                    Dim ItemName As String = Me.dgvSearchResult.Item("colItemName", Me.dgvSearchResult.CurrentRow.Index).Value.ToString

                    ' In VB, comparing a String to Nothing also matches the empty string, so a
                    ' blank ID exits here too. The method also stops when _dtLocations has no rows
                    ' to choose from.
                    If ItemAutoID = Nothing Or _dtLocations.Rows.Count = 0 Then Exit Sub

                    Dim objPrompt As New LiveLineD20.ShowChoice("Locations", LiveLineD20.ShowChoice.FORM_MODE.SINGLE, _dtLocations, "LocationAutoID", "LocationTitle", True, True, Nothing, False, Nothing, Nothing)
                    objPrompt.ShowDialog()
                    If objPrompt.GetResults.ReturnType = LiveLineD20.DLLObjects.MyReturnType.Cancel Then Exit Sub

                    ' Both the chosen location ID and the item ID have their apostrophes doubled
                    ' before the UPDATE on tblItemM runs.
                    Dim MySQL As String = "UPDATE tblItemM SET LocationAutoID='" & Replace(objPrompt.GetResults.ReturnValue, "'", "''") & "' WHERE ItemMAutoID='" & Replace(ItemAutoID, "'", "''") & "'"
                    LiveLineD20.DLLObjects.DB.Execute(MySQL, True)

                    ' SetDataToGrid clears lblStatus, so the success message has to be shown after
                    ' the reload, or it would be wiped out.
                    SetDataToGrid(Nothing, Nothing)
                    LiveLineD20.LiveLine20Functions.DisplayStatusMessage("Location Assign Successfully to the Item '" & ItemName.ToString & "'", Me.lblStatus, Color.Green, True)

                    ' Reloading rebinds the grid and loses the selection, so the row is found
                    ' again by item name. If two items share a name, the first one is selected.
                    For Each rowItem As DataGridViewRow In Me.dgvSearchResult.Rows
                        If rowItem.Cells("colItemName").Value = ItemName Then
                            Me.dgvSearchResult.CurrentCell = Me.dgvSearchResult.Item("colItemName", rowItem.Index)
                            Me.dgvSearchResult.CurrentRow.Selected = True
                            Exit For
                        End If
                    Next

            End Select
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub ExploreReports(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExploreReport.Click
        Try
            lblStatus.Text = Nothing

            ' Offers the buffered price lists. Only a Datarow result goes on to the export; any
            ' other result does nothing.
            Dim objPrompt As New LiveLineD20.ShowChoice("Select Price List", LiveLineD20.ShowChoice.FORM_MODE.NORMAL, objBuffer.GetPriceLists, "PriceListTitleID", "PriceListTitle", False, True, Nothing, False, Nothing, Nothing)
            objPrompt.ShowDialog()

            If objPrompt.GetResults.ReturnType = LiveLineD20.DLLObjects.MyReturnType.Datarow Then

                ' ReturnValue holds the chosen PriceListTitleID, taken from the column given to
                ' ShowChoice.
                Dim PriceListTitleID As Integer = CInt(objPrompt.GetResults.ReturnValue)
                Dim dtReport As DataTable = GetMenuCard(PriceListTitleID)

                ' When the price list has no rows, the message box is shown and nothing is
                ' exported.
                If dtReport.Rows.Count = 0 Then
                    LiveLineD20.LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                    Dim objMB As New LiveLineD20.MessageBox2 _
                    ("No results were found for specified criteria." & vbNewLine & vbNewLine & "Revise dates or other filters applicable and try again.", _
                    "No results were found", _
                    LiveLineD20.MessageBox2.MessageIcons.Info, False, 5, Nothing, False)
                    objMB.ShowDialog()
                    Exit Sub
                End If

                ' The file name and heading come from the chosen list's title. A title of "Retail"
                ' gives the file name "Items with Retail.CSV".
                LiveLineD20.DLLObjects.DB.ExportCSV(dtReport, "Items with " & objPrompt.GetResults.ReturnTitle & ".CSV", "Items with " & objPrompt.GetResults.ReturnTitle & vbNewLine, "", True, True, True)

            End If
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try

    End Sub

    ''' <summary>
    ''' Fills varPriceListTitleID in query 99 with the integer ID. If the query fails, the error is
    ''' shown and the empty DataTable made at the start is returned. Callers therefore get zero rows
    ''' rather than Nothing, and ExploreReports handles that as "no results".
    ''' </summary>
    Private Function GetMenuCard(ByVal PriceListTitleID As Integer) As DataTable
        Dim DT As New DataTable
        Try
            Dim MySQL As String = LiveLineD20.DLLObjects.LoadQuery.GetQuery(99)

            MySQL = MySQL.Replace("varPriceListTitleID", PriceListTitleID)
            DT = LiveLineD20.DLLObjects.DB.ExecuteQuery(MySQL)

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
        Return DT
    End Function

    Private Sub Sorting(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSearchType.Click, lblSearchTitle.Click
        Try
            lblStatus.Text = Nothing

            ' The clicked label's Tag selects the column to sort by. The direction is always
            ' ascending, so clicking again does not reverse the order.
            Me.dgvSearchResult.Sort(Me.dgvSearchResult.Columns(CType(sender, Label).Tag), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub ChangeItemPrice(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles dgvSubItemDetails.CellDoubleClick
        Try
            If Me.dgvSubItemDetails.Rows.Count = 0 Then Exit Sub

            'Access Rights
            If Not CheckAccessRight(AccessRights.ITEM_MANAGEMENT_UPDATE, False, False) Then Exit Sub

            ' Both values are read from the current row before the column is checked. Val reads
            ' only a leading number, so "12.50" gives 12.5 and text that is not a number gives 0.
            Dim ItemDAutoID As String = Me.dgvSubItemDetails.Item("colItemDAutoID", Me.dgvSubItemDetails.CurrentRow.Index).Value.ToString
            Dim SubItemPrice As Double = Val(Me.dgvSubItemDetails.Item("colAmount", Me.dgvSubItemDetails.CurrentRow.Index).Value.ToString)

            Select Case e.ColumnIndex
                ' Column 3 (colAmount) is matched by position, so reordering dgvSubItemDetails
                ' columns changes which cell opens the price prompt.
                Case 3
                    Dim ItemRow As DataRow = _ItemManagement.GetRow("tblItemM", _ItemManagement.KeyValue)
                    ' Stops when the parent item row loaded in _ItemManagement has no name. A
                    ' Nothing or empty name both match here.
                    If ItemRow("ItemName").ToString = Nothing Then Exit Sub

                    Dim objPrompt As New LiveLineD20.NumericInputBox("Item Price", SubItemPrice, Nothing)
                    objPrompt.ShowDialog()

                    If objPrompt.GetResults.ReturnType = LiveLineD20.DLLObjects.MyReturnType.Value Then

                        Dim ItemDRow As DataRow = _ItemManagement.GetRow("tblItemD", ItemDAutoID)
                        If ItemDRow Is Nothing Then Exit Sub

                        ' The new amount is written to the tblItemD row and the table is updated.
                        ' The grid cell is then set directly, so the new price shows without
                        ' running the search again.
                        ItemDRow("Amount") = objPrompt.GetResults.ReturnValue
                        _ItemManagement.UpdateRow("tblItemD", ItemDRow, False)
                        _ItemManagement.UpdateTable("tblItemD")

                        dgvSubItemDetails.CurrentRow.Cells("colAmount").Value = objPrompt.GetResults.ReturnValue
                    End If
            End Select

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub AssignImage(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAssignImage.Click
        Try
            ' Needs a searched item. The ID and name of the selected row are passed to the
            ' AssignImage form.
            If dgvSearchResult.RowCount = 0 Then Exit Sub

            'Access Rights
            If Not CheckAccessRight(AccessRights.ITEM_MANAGEMENT_UPDATE, False, False) Then Exit Sub

            Dim CurrentItemAutoID As String = dgvSearchResult.Item("colItemAutoID", dgvSearchResult.CurrentRow.Index).Value.ToString
            Dim CurrentItemDName As String = dgvSearchResult.Item("colItemName", dgvSearchResult.CurrentRow.Index).Value.ToString


            Dim objFrmAssignPic As New AssignImage(CurrentItemAutoID, CurrentItemDName)
            objFrmAssignPic.ShowDialog()

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

#End Region

#End Region

#Region "Events"


    Private Sub CloseFormEvent(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Drops the form's reference to the shared item data once the window has closed.
            _ItemManagement = Nothing

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub MergeItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMergeItems.Click
        Try
            ' Hands all merge work to ItemMerge. Only exceptions are handled here.
            ItemMerge()
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExit.Click
        ' Close raises FormClosed, which runs CloseFormEvent and clears _ItemManagement.
        Me.Close()
    End Sub

#End Region

End Class
