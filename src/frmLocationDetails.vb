' Windows form for listing, adding, editing and removing location records. On load it caches the
' category prompts, fills the grid and resets the inputs to a blank new record. Double-clicking a
' row, or pressing Enter on the grid, loads that record into the inputs. Saving writes the inputs
' back into the shared _Location object and then resets again. _Location is the single record
' being edited, and the chosen category's ID travels in lblLocationCategory.Tag between picking,
' loading and saving.
Imports LiveLineD20
Imports LiveLineD20.DLLObjects

Public Class frmLocationDetails
    ''' <summary>
    ''' Record bound to the inputs: AddNew replaces it with one built from an empty ID, while
    ''' editing and removing replace it with one loaded by the grid row's ID.
    ''' </summary>
    Private _Location As Location
    ''' <summary>
    ''' Category prompts (PromptTag name, PromptValue ID) cached once at load; used both to turn a
    ''' saved category ID back into its name and as the picker's list.
    ''' </summary>
    Private dtLocationCategory As New DataTable
    ''' <summary>
    ''' Shared buffer for SQL text, overwritten by each query-building method.
    ''' </summary>
    Private _MySQL As String = Nothing

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        'apply control skin to all the controls

        ApplySkin()
    End Sub

    ''' <summary>
    ''' Sizes the panels to the screen and lays out two aligned rows: grid column captions, then
    ''' input controls.
    ''' </summary>
    Private Sub ApplySkin()
        Dim iTop, iCntrTop As Integer
        Dim iLeft As Point
        Dim iCntrHeightMultiplier As Double

        Skin.SkinForm(Me)
        Skin.SkinTitle(Me.lblTitle)
        Skin.SkinLogo(Me.picLogo)
        Skin.SkinPanel(Me.pnlMain)

        Skin.SkinGrid(dgvSearchResult)

        Skin.SkinCellHeader(Me.lbldgvLocationTitleCaption)
        Skin.SkinCellHeader(Me.lbldgvLocationCategoryCaption)
        Skin.SkinCellHeader(Me.lblLocationType)
        Skin.SkinCellHeader(Me.lblDescription)

        Me.txtSearchCategory.BackColor = Skin.MySkin.TextNarrationColor

        Me.pnlMain.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        Me.pnlMain.Left = 25
        Me.pnlInput.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        Me.pnlInput.Left = 25

        ' Despite its name this holds a width, the panel width minus 10, used for the grid width
        ' and for the per-percent unit.
        iTop = Me.pnlMain.Width - 10

        ' One percent of the usable width, e.g. a 1330 px working area gives panel 1280, iTop
        ' 1270, multiplier 12.7; the caption shares 20+20+24+36 add up to 100.
        iCntrHeightMultiplier = iTop / 100
        iCntrTop = 5

        ' Grid starts just below the caption row, since the captions stand in for its column
        ' headers.
        iLeft = New Point(5, 5 + Me.lbldgvLocationTitleCaption.Height)


        iCntrTop = 5
        DefaultModule.TotalWidth = 0
        ' Each call returns the position for the next control, so the captions are laid out left
        ' to right in this order; TotalWidth is reset just before the sequence.
        iCntrTop = DefaultModule.SetCaptionPosition(Me.lbldgvLocationTitleCaption, iCntrHeightMultiplier, 20, iCntrTop, "colLocationTitle", Me.dgvSearchResult)
        iCntrTop = DefaultModule.SetCaptionPosition(Me.lblLocationType, iCntrHeightMultiplier, 20, iCntrTop, "colLocationType", Me.dgvSearchResult)
        iCntrTop = DefaultModule.SetCaptionPosition(Me.lbldgvLocationCategoryCaption, iCntrHeightMultiplier, 24, iCntrTop, "colLocationCategory", Me.dgvSearchResult)
        iCntrTop = DefaultModule.SetCaptionPosition(Me.lblDescription, iCntrHeightMultiplier, 36, iCntrTop, "colDescription", Me.dgvSearchResult)

        Me.dgvSearchResult.Width = iTop
        ' Grid fills the panel height left under the captions.
        Me.dgvSearchResult.Height = Me.pnlMain.Height - (Me.lbldgvLocationTitleCaption.Height + 5)
        Me.dgvSearchResult.Location = iLeft

        '------------------------------------------------
        iCntrTop = 5

        ' Input row restarts at 5; its shares 20, 20, 5+19, 33+3 match the caption columns 20, 20,
        ' 24, 36, so each input sits under its column.
        iCntrTop = DefaultModule.SetControlPosition(Me.txtLocationTitle, iCntrHeightMultiplier, 20, iCntrTop)
        iCntrTop = DefaultModule.SetControlPosition(Me.txtLocationType, iCntrHeightMultiplier, 20, iCntrTop)
        iCntrTop = DefaultModule.SetControlPosition(Me.txtSearchCategory, iCntrHeightMultiplier, 5, iCntrTop)
        iCntrTop = DefaultModule.SetControlPosition(Me.lblLocationCategory, iCntrHeightMultiplier, 19, iCntrTop)
        iCntrTop = DefaultModule.SetControlPosition(Me.txtDescription, iCntrHeightMultiplier, 33, iCntrTop)
        iCntrTop = DefaultModule.SetControlPosition(Me.cmdSaveLocation, iCntrHeightMultiplier, 3, iCntrTop)

    End Sub

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "Manage Locations [" & CurrentUser.UserTitle & " : " & MyLocation.LocationTitle & "]"
            ' Categories are cached before the grid is filled, because loading a row for editing
            ' looks up its category name in this table.
            LoadLocationCategory()
            AddNew()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Form-level keyboard shortcuts routed to the same handlers the buttons and grid events use.
    ''' </summary>
    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    '--Esc / Close
                    Me.Close()
                Case Keys.S And e.Modifiers = Keys.Control
                    '-- Ctrl + Save
                    UpdateData(Nothing, Nothing)
                Case Keys.N And e.Modifiers = Keys.Control
                    '-- Ctrl + New
                    AddNew()
                Case Keys.F And e.Modifiers = Keys.Control
                    '-- Ctrl + Find
                    BindDataToGrid()
                ' Enter loads the current row when the grid has focus, resolves the category when
                ' the search box has focus, and otherwise moves to the next control like Tab.
                Case Keys.Enter
                    If dgvSearchResult.Focused = True Then
                        Call SetDataToControls(Nothing, Nothing)
                        Exit Sub
                    ElseIf txtSearchCategory.Focused = True Then
                        Call ShowLocationCategory(Nothing, Nothing)
                        Exit Sub
                    End If
                    SendKeys.Send("{TAB}")
                Case Keys.F2
                    '-- Focus Search Category
                    txtSearchCategory.Focus()

                ' Up and Down, like F4, send focus to the grid from any control.
                Case Keys.F4, Keys.Up, Keys.Down
                    '-- Focus Grid
                    dgvSearchResult.Focus()

                Case Keys.F5
                    '-- Focus Search Title
                    txtLocationTitle.Focus()

                Case Keys.F6
                    Call ShowLocationCategory(Nothing, Nothing)

            End Select
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub LoadLocationCategory()
        Try
            ' Only non-deleted prompts of this separator group are cached; the result replaces the
            ' empty table created with the field.
            _MySQL = "SELECT PromptTag,PromptValue" & _
                    " FROM ST_Prompts" & _
                    " WHERE PromptSeparator=" & 2040 & _
                    " AND IsDeleted=0 "
            dtLocationCategory = DLLObjects.DB.ExecuteQuery(_MySQL, True)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the grid, re-selects the row whose title is still in the box (e.g. just after a
    ''' save), then clears the inputs for a new record.
    ''' </summary>
    Private Sub AddNew()
        Dim oRow As DataGridViewRow
        Try

            Call BindDataToGrid()

            ' VB treats Nothing as an empty string here, so a blank title skips the row search.
            If txtLocationTitle.Text.Trim.ToString <> Nothing Then
                For Each oRow In dgvSearchResult.Rows
                    If oRow.Cells("colLocationTitle").Value.ToString = txtLocationTitle.Text.Trim.ToString Then
                        dgvSearchResult.CurrentCell = oRow.Cells("colLocationTitle")
                        dgvSearchResult.CurrentRow.Selected = True
                        Exit For
                    End If
                Next
            End If

            txtLocationTitle.Text = Nothing
            txtLocationType.Text = Nothing
            txtDescription.Text = Nothing

            lblLocationCategory.Text = "Select Category [F6]"
            ' Clearing the Tag means no category is chosen; saving does not check for one.
            lblLocationCategory.Tag = Nothing

            lblStatus.Text = Nothing
            ' An empty ID marks the object as a new record for the next save.
            _Location = New Location("")

            txtLocationTitle.Focus()

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order (access right, title present, title unique, type present), and the first
    ''' failure stops the save with a message in lblStatus.
    ''' </summary>
    Private Sub UpdateData(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveLocation.Click
        Try
            lblStatus.Text = Nothing

            If CheckAccessRight(AppEnums.AccessRights.LOCATION_DETAILS_UPDATE, False, False) = False Then
                Exit Sub
            End If

            If ValidateTextInput(Me.txtLocationTitle, "Please Enter Title.", lblStatus) = False Then Exit Sub

            ' Passes the current record's ID together with the trimmed title; a True result counts
            ' as a duplicate title.
            If DB.CheckUnique("tblLocation", "LocationAutoID", _Location.LocationAutoID, _
                            "LocationTitle", txtLocationTitle.Text.Trim) = True Then
                DisplayStatusMessage("'" & txtLocationTitle.Text & "' Already Exists.", lblStatus, Color.Red, True)
                txtLocationTitle.Focus()
                Exit Sub
            End If

            If ValidateTextInput(Me.txtLocationType, "Kindly Enter Location Type", lblStatus) = False Then Exit Sub

            ' Any failure here is rethrown, so AddNew is skipped and the inputs stay filled for
            ' correction.
            Call SetDataToObject()
            ' AddNew runs while the saved title is still in the box, so the refreshed grid
            ' highlights the saved row before the inputs are cleared.
            Call AddNew()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the trimmed inputs and the category Tag onto _Location and asks it to persist itself;
    ''' errors go to the caller.
    ''' </summary>
    Private Sub SetDataToObject()
        Try
            _Location.LocationTitle = txtLocationTitle.Text.Trim.ToString
            _Location.LocationType = txtLocationType.Text.Trim.ToString
            _Location.LocationCategoryID = lblLocationCategory.Tag
            _Location.Description = txtDescription.Text.Trim.ToString
            _Location.Update()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub BindDataToGrid()
        Try
            lblStatus.Text = Nothing
            ' Uses stored query 69 and swaps its placeholder for the category separator, so the
            ' grid can show category names.
            _MySQL = DLLObjects.LoadQuery.GetQuery(69)
            _MySQL = _MySQL.Replace("varLocationCategorySeparator", CStr(PromptSeparator.LOCATION_CATEGORY))
            dgvSearchResult.DataSource = DB.ExecuteQuery(_MySQL, True)

            ' Caption doubles as a row counter, e.g. "Title [12]".
            lbldgvLocationTitleCaption.Text = "Title [" & dgvSearchResult.RowCount.ToString() & "]"
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the current grid row into the inputs for editing.
    ''' </summary>
    Private Sub SetDataToControls(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSearchResult.DoubleClick
        Dim MyID As String
        Try
            If dgvSearchResult.RowCount = 0 Then Exit Sub
            lblStatus.Text = Nothing

            MyID = dgvSearchResult("colLocationAutoID", dgvSearchResult.CurrentRow.Index).Value
            ' Rows flagged system-defined are ignored without a message, so they cannot be edited
            ' here; quotes in the ID are doubled for the SQL text.
            If DB.GetRowCount("tblLocation", "LocationAutoID= '" & Replace(MyID, "'", "''") & "' AND IsSystemDefined=1") > 0 Then Exit Sub

            _Location = New Location(MyID)
            txtLocationTitle.Text = _Location.LocationTitle
            txtLocationType.Text = _Location.LocationType
            lblLocationCategory.Tag = _Location.LocationCategoryID
            ' The ID is put into the filter unquoted; if no cached prompt matches, indexing (0)
            ' raises and the handler shows the error, leaving the earlier fields filled.
            lblLocationCategory.Text = dtLocationCategory.Select("PromptValue=" & lblLocationCategory.Tag & "")(0).Item("PromptTag").ToString()
            txtDescription.Text = _Location.Description

            txtLocationTitle.Focus()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected location after checking rights, whether it is in use, and user
    ''' confirmation.
    ''' </summary>
    Private Sub RemoveLocation(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmRemoveLocation.Click
        Dim MyID, MyTitle As String
        Dim IsUsed As Boolean
        Dim frmMB2, MB2 As MessageBox2
        Try
            lblStatus.Text = Nothing

            If dgvSearchResult.RowCount = 0 Then Exit Sub

            If CheckAccessRight(AppEnums.AccessRights.LOCATION_DETAILS_UPDATE, False, False) = False Then
                Exit Sub
            End If

            MyID = dgvSearchResult("colLocationAutoID", dgvSearchResult.CurrentRow.Index).Value
            MyTitle = dgvSearchResult("colLocationTitle", dgvSearchResult.CurrentRow.Index).Value

            IsUsed = False
            ' A location counts as in use if it is system-defined or is named by a non-deleted
            ' purchase (as store) or stock transaction (as source or destination).
            If DB.GetRowCount("tblLocation", "LocationAutoID= '" & Replace(MyID, "'", "''") & "' AND IsSystemDefined=1") > 0 Then IsUsed = True
            If DB.GetRowCount("tblPurchaseM", "StoreAutoID= '" & Replace(MyID, "'", "''") & "' AND IsDeleted=0") > 0 Then IsUsed = True

            If DB.GetRowCount("tblStockTransactionM", "SourceAutoID='" & Replace(MyID, "'", "''") & "' AND IsDeleted=0") > 0 Then
                IsUsed = True
            End If
            If DB.GetRowCount("tblStockTransactionM", "DestinationAutoID='" & Replace(MyID, "'", "''") & "' AND IsDeleted=0") > 0 Then
                IsUsed = True
            End If

            ' In-use locations are refused with an info box, and no confirmation is asked.
            If IsUsed = True Then
                frmMB2 = New MessageBox2("You can not Remove Location " & MyTitle, _
                                            "Location Details", LiveLineD20.MessageBox2.MessageIcons.Info)
                frmMB2.ShowDialog()
                Exit Sub
            End If

            MB2 = New MessageBox2("Do you really want to remove Location " & ControlChars.NewLine & _
                                    "'" & MyTitle.ToString.ToUpper & "'?", "Location Details", _
                                       LiveLineD20.MessageBox2.MessageIcons.YesNo)
            MB2.ShowDialog()
            If MB2.GetResults = DLLObjects.MyReturnType.Positive Then
                ' The record is loaded first and then deleted by the same ID; afterwards AddNew
                ' refreshes the grid and starts a blank record.
                _Location = New Location(MyID)
                _Location.Delete(MyID)
                DisplayStatusMessage("'" & MyTitle.ToString.ToUpper & "' Removed Successfully.", lblStatus, Color.Green, True)
                AddNew()
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the category from the search text, falling back to a picker.
    ''' </summary>
    Private Sub ShowLocationCategory(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLocationCategory.Click
        Dim drLocationCategory() As DataRow
        Dim rReturnValue As ShowChoice.MyResults
        Dim frmLocationCategory As ShowChoice
        Try
            lblStatus.Text = Nothing

            ' LIKE with no added wildcards needs an exact name unless the user types * or %; e.g.
            ' "Ware*" matching one tag picks it directly.
            drLocationCategory = dtLocationCategory.Select("PromptTag LIKE '" + Replace(txtSearchCategory.Text.Trim, "'", "''") + "' ")
            If drLocationCategory.Length = 1 Then
                lblLocationCategory.Tag = drLocationCategory(0)("PromptValue").ToString()
                lblLocationCategory.Text = drLocationCategory(0)("PromptTag").ToString()
                txtDescription.Focus()
            Else
                ' With zero or several matches, the picker lists every cached category, not just
                ' the matches.
                frmLocationCategory = New ShowChoice("Select Category", ShowChoice.FORM_MODE.Ok, dtLocationCategory, "PromptValue", "PromptTag")
                frmLocationCategory.ShowDialog()
                rReturnValue = frmLocationCategory.GetResults
                If rReturnValue.ReturnType = DLLObjects.MyReturnType.Positive Then
                    lblLocationCategory.Text = rReturnValue.ReturnTitle
                    lblLocationCategory.Tag = rReturnValue.ReturnValue
                    txtDescription.Focus()
                Else
                    ' On cancel the category is left as it was and focus returns to the search
                    ' box.
                    txtSearchCategory.Focus()
                End If
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub


#Region "Skin Operations"

    ''' <summary>
    ''' Focus colouring covers only these three boxes; txtSearchCategory keeps the narration
    ''' background set in ApplySkin.
    ''' </summary>
    Private Sub LostFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLocationTitle.LostFocus, txtLocationType.LostFocus, txtDescription.LostFocus
        Skin.SetHoverColor(sender, Skin20.FocusType.LostFocus)
    End Sub

    Private Sub GotFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLocationTitle.GotFocus, txtLocationType.GotFocus, txtDescription.GotFocus
        Skin.SetHoverColor(sender, Skin20.FocusType.GotFocus)
    End Sub

#End Region

    Private Sub CloseFormEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Drops the edited record when the form closes.
            _Location = Nothing
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' lblExit acts as the form's close button.
    ''' </summary>
    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub

End Class
