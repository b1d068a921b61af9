' Maintains units of measure: existing records are listed in a grid, one record at a time is
' edited in a row of input controls, and changes are saved or removed through a UOM object. On
' load the fixed list of unit types is built in memory, then AddNew refreshes the grid and resets
' the inputs for a new record. Double-click or Enter on the grid loads the current row into objUOM
' and the controls. UpdateData validates, rejects duplicate titles, copies the controls into
' objUOM via SetDataToObject and calls AddNew to reload. objUOM is shared state: its UOMID is
' excluded from the duplicate check and its title decides which grid row is reselected after a
' reload.
Imports System.Data.SqlClient
Public Class frmUOM

#Region " Object Declaration "

    ''' <summary>
    ''' Record being edited; replaced by New UOM(-1) in AddNew and by the loaded record in
    ''' SetDataToControls and RemoveUOM.
    ''' </summary>
    Private objUOM As UOM
    ''' <summary>
    ''' Scratch holder for query text; each method assigns it before use, so nothing carries over
    ''' between calls.
    ''' </summary>
    Private _MySQL As String = Nothing
    ''' <summary>
    ''' One-column list of unit types, filled once by LoadUOMType and used both for the search
    ''' filter and as the choice dialog source.
    ''' </summary>
    Private dtUOMType As New DataTable

#End Region

#Region " Form Specific "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        ApplySkin()
    End Sub
    Private Sub ApplySkin()
        LiveLineD20.DLLObjects.Skin.SkinForm(Me)
        LiveLineD20.DLLObjects.Skin.SkinLogo(Me.picLogo)
        LiveLineD20.DLLObjects.Skin.SkinTitle(Me.lblTitle)
        LiveLineD20.DLLObjects.Skin.SkinPanel(Me.pnlMain)
        LiveLineD20.DLLObjects.Skin.SkinGrid(Me.dgvSearchResult)
        LiveLineD20.DLLObjects.Skin.SkinCellHeader(Me.lbldgvTitle)
        LiveLineD20.DLLObjects.Skin.SkinCellHeader(Me.lbldgvType)
        LiveLineD20.DLLObjects.Skin.SkinCellHeader(Me.lbldgvParentTitle)
        LiveLineD20.DLLObjects.Skin.SkinCellHeader(Me.lbldgvConversionRatio)
        LiveLineD20.DLLObjects.Skin.SkinCellHeader(Me.lbldgvIsDefault)
        LiveLineD20.DLLObjects.Skin.SkinCellHeader(Me.lbldgvIsAvailable)
        Me.txtSearch.BackColor = LiveLineD20.DLLObjects.Skin.NarrationColor

        Me.pnlMain.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        Me.pnlMain.Left = 25

        Me.pnlInput.Width = Screen.PrimaryScreen.WorkingArea.Width - 50
        Me.pnlInput.Left = 25

        ' Widths are shares of 1% of the grid width, e.g. a 1330 px working area gives pnlMain
        ' 1280, grid 1270 and a unit of 12.7, so the 16-share title column is about 203 px; each
        ' call returns the next left edge.
        Dim intGridWidth As Integer = Me.pnlMain.Width - 10
        Dim dblGridUnitWidth As Double = intGridWidth / 100
        Dim intLeft As Integer = 5
        Dim ptTopLeft As New Point(5, 5 + Me.lbldgvTitle.Height)
        Dim intTop As Integer = 5

        TotalWidth = 0

        ' Caption shares 16+24+20+14+14+12 add up to 100, so the headers span the whole grid.
        intLeft = SetCaptionPosition(Me.lbldgvTitle, dblGridUnitWidth, 16, intLeft, "colUOMTitle", dgvSearchResult)
        intLeft = SetCaptionPosition(Me.lbldgvType, dblGridUnitWidth, 24, intLeft, "colUOMType", dgvSearchResult)
        intLeft = SetCaptionPosition(Me.lbldgvParentTitle, dblGridUnitWidth, 20, intLeft, "colUOMParentTitle", dgvSearchResult)
        intLeft = SetCaptionPosition(Me.lbldgvConversionRatio, dblGridUnitWidth, 14, intLeft, "colConversionRatio", dgvSearchResult)
        intLeft = SetCaptionPosition(Me.lbldgvIsAvailable, dblGridUnitWidth, 14, intLeft, "colAvailable", dgvSearchResult)
        intLeft = SetCaptionPosition(Me.lbldgvIsDefault, dblGridUnitWidth, 12, intLeft, "colDefault", dgvSearchResult)

        Me.dgvSearchResult.Width = intGridWidth
        Me.dgvSearchResult.Height = Me.pnlMain.Height - (Me.lbldgvTitle.Height + 5)
        Me.dgvSearchResult.Location = ptTopLeft

        ' The input row starts again at the left edge; txtSearch plus lblUOMType (5+19) line up
        ' under the 24-share type caption, and chkIsAvailable plus cmdSave (23+3) cover the
        ' Available and Default captions (14+12).
        intTop = 5
        intLeft = 5

        intLeft = SetControlPosition(Me.txtTitle, dblGridUnitWidth, 16, intLeft)
        intLeft = SetControlPosition(Me.txtSearch, dblGridUnitWidth, 5, intLeft)
        intLeft = SetControlPosition(Me.lblUOMType, dblGridUnitWidth, 19, intLeft)
        intLeft = SetControlPosition(Me.txtParentTitle, dblGridUnitWidth, 20, intLeft)
        intLeft = SetControlPosition(Me.txtConversionRatio, dblGridUnitWidth, 14, intLeft)
        intLeft = SetControlPosition(Me.chkIsAvailable, dblGridUnitWidth, 23, intLeft)
        intLeft = SetControlPosition(Me.cmdSave, dblGridUnitWidth, 3, intLeft)
    End Sub
    ''' <summary>
    ''' Builds the type list first, then AddNew loads the grid and prepares an empty record.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadUOMType()
            AddNew()
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Enter acts by focus: in the search box it picks a type, in the grid it loads the current
    ''' row, elsewhere it moves on like Tab.
    ''' </summary>
    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try

            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()
                Case Keys.Enter
                    If Me.txtSearch.Focused = True Then
                        SelectUOMType(Nothing, Nothing)
                    ElseIf Me.dgvSearchResult.Focused = True Then
                        SetDataToControls(Nothing, Nothing)
                    Else : SendKeys.Send("{TAB}")
                    End If
                Case Keys.F2
                    Me.txtSearch.Focus()
                Case Keys.F6
                    SelectUOMType(Nothing, Nothing)
                Case (e.Modifiers = Keys.Control And Keys.S)
                    UpdateData(Nothing, Nothing)
                Case (e.Modifiers = Keys.Control And Keys.N)
                    AddNew()
                ' Arrow keys and F4 send focus to the grid so rows can be browsed from any input.
                Case Keys.F4, Keys.Up, Keys.Down
                    Me.dgvSearchResult.Focus()
            End Select

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

#End Region

#Region " Form Specific Functions "

    ''' <summary>
    ''' The six type strings are both the display text and the value stored on the record. FormLoad
    ''' is the only caller, so the column is added once; adding a column of the same name again
    ''' would throw.
    ''' </summary>
    Private Sub LoadUOMType()
        Try
            Me.dtUOMType.Columns.Add("UOMType")
            Dim dr As DataRow
            dr = Me.dtUOMType.NewRow
            dr("UOMType") = "Weight / Mass" : Me.dtUOMType.Rows.Add(dr)
            dr = Me.dtUOMType.NewRow
            dr("UOMType") = "Length / Distance" : Me.dtUOMType.Rows.Add(dr)
            dr = Me.dtUOMType.NewRow
            dr("UOMType") = "Area" : Me.dtUOMType.Rows.Add(dr)
            dr = Me.dtUOMType.NewRow
            dr("UOMType") = "Volume / Capacity" : Me.dtUOMType.Rows.Add(dr)
            dr = Me.dtUOMType.NewRow
            dr("UOMType") = "Temperature" : Me.dtUOMType.Rows.Add(dr)
            dr = Me.dtUOMType.NewRow
            dr("UOMType") = "Time" : Me.dtUOMType.Rows.Add(dr)
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

#End Region

#Region " Data "

    ''' <summary>
    ''' Reloads every UOM from a stored query, fills the Yes/No display columns, then reselects the
    ''' row of the record last held in objUOM.
    ''' </summary>
    Private Sub BindDataToGrid()
        Try
            Me._MySQL = LiveLineD20.DLLObjects.LoadQuery.GetQuery(180)
            Me.dgvSearchResult.DataSource = LiveLineD20.DLLObjects.DB.ExecuteQuery(Me._MySQL, True)
            Dim rowHead As DataGridViewRow
            ' The raw flag columns colIsDefault and colIsAvailable become the text shown in
            ' colDefault and colAvailable.
            For Each rowHead In Me.dgvSearchResult.Rows
                If rowHead.Cells("colIsDefault").Value = True Then
                    rowHead.Cells("colDefault").Value = "Yes"
                Else : rowHead.Cells("colDefault").Value = "No"
                End If
                If rowHead.Cells("colIsAvailable").Value = True Then
                    rowHead.Cells("colAvailable").Value = "Yes"
                Else : rowHead.Cells("colAvailable").Value = "No"
                End If
            Next
            ' Called from AddNew before objUOM is replaced, so after a save the saved title is
            ' still in objUOM and its row becomes current again.
            If Not objUOM Is Nothing Then
                Dim row As DataGridViewRow
                For Each row In Me.dgvSearchResult.Rows
                    If row.Cells("colUOMTitle").Value.ToString = Me.objUOM.UOMTitle Then
                        dgvSearchResult.CurrentCell = row.Cells("colUOMTitle")
                        dgvSearchResult.CurrentRow.Selected = True
                        Exit For
                    End If
                Next
            End If
            ' The header shows the row count, e.g. "Title [12]" for twelve records.
            Me.lbldgvTitle.Text = "Title [" & Me.dgvSearchResult.RowCount & "]"

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

#End Region

#Region " Buttons "

#Region " Selector Button Clicks "

    ''' <summary>
    ''' Filters the type list with LIKE on the trimmed search text, doubling single quotes so the
    ''' filter expression stays valid.
    ''' </summary>
    Private Sub SelectUOMType(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUOMType.Click
        Try
            Dim drUOMType As DataRow() = Me.dtUOMType.Select("UOMType LIKE '%" & Me.txtSearch.Text.Trim.Replace("'", "''") & "%'")

            ' Exactly one match is taken directly, e.g. "temp" gives Temperature; no match or
            ' several (an empty search matches all six) opens the choice dialog over the full
            ' list.
            If drUOMType.Length = 1 Then
                Me.lblUOMType.Text = drUOMType(0)("UOMType")
                ' Tag holds the chosen type; UpdateData treats Nothing here as no type selected.
                Me.lblUOMType.Tag = drUOMType(0)("UOMType")
            Else
                Dim _frmShowChoice As New LiveLineD20.ShowChoice("UOM Type", LiveLineD20.ShowChoice.FORM_MODE.DATAGRID, Me.dtUOMType, "UOMType", "UOMType", False, True, Nothing, False, Nothing, Nothing)
                _frmShowChoice.ShowDialog()
                Dim myResult As LiveLineD20.ShowChoice.MyResults
                myResult = _frmShowChoice.GetResults
                ' On OK focus moves on to the parent title, otherwise back to the search box for
                ' another try.
                If myResult.ReturnType = LiveLineD20.DLLObjects.MyReturnType.OK Then
                    Me.lblUOMType.Text = myResult.ReturnTitle
                    Me.lblUOMType.Tag = myResult.ReturnValue
                    Me.txtParentTitle.Focus()
                Else
                    Me.txtSearch.Focus()
                End If
            End If

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

#End Region

#Region " UOM Save Button "

    ''' <summary>
    ''' The grid is rebound before the inputs are cleared and before objUOM becomes a new record
    ''' with id -1, which lets BindDataToGrid reselect the previous record.
    ''' </summary>
    Private Sub AddNew()
        Try
            BindDataToGrid()
            Me.txtTitle.Text = Nothing
            Me.txtParentTitle.Text = Nothing
            Me.txtConversionRatio.Text = Nothing
            Me.chkIsDefault.Checked = False
            Me.chkIsAvailable.Checked = False
            Me.lblStatus.Text = Nothing

            Me.lblUOMType.Text = "Select Type [F6]"
            Me.lblUOMType.Tag = Nothing

            Me.lblStatus.Text = Nothing
            Me.txtTitle.Focus()
            Me.objUOM = New UOM(-1)
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Checks run in order (access right, title, type, parent title, duplicate title) and each
    ''' failure exits with the inputs left as typed.
    ''' </summary>
    Private Sub UpdateData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If Not ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.UOM_UPDATE, False) Then Exit Sub
            If Not LiveLineD20.LiveLine20Functions.ValidateTextInput(Me.txtTitle, "Enter UOM Title", Me.lblStatus, LiveLineD20.LiveLine20Functions.InputType.NO_NUMBER) Then
                Exit Sub
            End If

            If Me.lblUOMType.Tag = Nothing Then
                LiveLineD20.LiveLine20Functions.DisplayStatusMessage("Select UOM Type", Me.lblStatus, Color.Red, True)
                Me.txtSearch.Focus()
                Exit Sub
            End If

            If Not LiveLineD20.LiveLine20Functions.ValidateTextInput(Me.txtParentTitle, "Enter UOM Parent Title", Me.lblStatus, LiveLineD20.LiveLine20Functions.InputType.NO_NUMBER) Then
                Exit Sub
            End If

            ' The record's own UOMID is excluded, so saving an edited record with its unchanged
            ' title is not a duplicate; deleted rows are ignored.
            Me._MySQL = "SELECT UOMTitle FROM ST_UOM WHERE UOMTitle='" & Me.txtTitle.Text.Trim.ToString.Replace("'", "''") & "' AND UOMID<>" & Me.objUOM.UOMID & " AND IsDeleted=0"

            Dim objSqlDataReader As SqlDataReader
            objSqlDataReader = LiveLineD20.DLLObjects.DB.LoadDataReader(Me._MySQL)
            ' Any returned row means the title is taken; the reader is closed on both paths before
            ' continuing.
            If objSqlDataReader.Read Then
                objSqlDataReader.Close()
                LiveLineD20.LiveLine20Functions.DisplayStatusMessage("UOM Title Already Present", Me.lblStatus, Color.Red, True)
                Exit Sub
            End If
            objSqlDataReader.Close()

            Me.lblStatus.Text = Nothing
            ' SetDataToObject handles its own exceptions, so AddNew runs after it either way.
            SetDataToObject()
            AddNew()

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the inputs into objUOM and has it write itself with Update.
    ''' </summary>
    Private Sub SetDataToObject()
        Try
            Me.objUOM.UOMTitle = Me.txtTitle.Text.Trim.ToString
            Me.objUOM.UOMType = Me.lblUOMType.Tag
            Me.objUOM.UOMParentTitle = Me.txtParentTitle.Text.Trim.ToString
            ' Val reads the leading number, so "2.5kg" gives 2.5 and empty or non-numeric text
            ' gives 0.
            Me.objUOM.ConversionRatio = Val(Me.txtConversionRatio.Text.ToString)
            Me.objUOM.IsDefault = Me.chkIsDefault.Checked
            Me.objUOM.IsAvailable = Me.chkIsAvailable.Checked

            Me.objUOM.Update()

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the record whose id is in colUOMID of the current row; an empty grid leaves the form
    ''' unchanged.
    ''' </summary>
    Private Sub SetDataToControls(ByVal sender As Object, ByVal e As EventArgs) Handles dgvSearchResult.DoubleClick
        Try
            If Me.dgvSearchResult.RowCount = 0 Then Exit Sub
            Me.objUOM = New UOM(Me.dgvSearchResult.Item("colUOMID", Me.dgvSearchResult.CurrentRow.Index).Value)
            Me.txtTitle.Text = Me.objUOM.UOMTitle
            ' Type text and Tag get the same string because type values are their own display
            ' text.
            Me.lblUOMType.Text = Me.objUOM.UOMType
            Me.lblUOMType.Tag = Me.objUOM.UOMType
            Me.txtParentTitle.Text = Me.objUOM.UOMParentTitle
            Me.txtConversionRatio.Text = Me.objUOM.ConversionRatio
            Me.chkIsDefault.Checked = Me.objUOM.IsDefault
            Me.chkIsAvailable.Checked = Me.objUOM.IsAvailable

            Me.txtTitle.Focus()

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

#End Region

#Region " Remove UOM "

    ''' <summary>
    ''' Hides Remove when the grid is empty so the menu never acts on a missing row.
    ''' </summary>
    Private Sub cmsRemove_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsRemove.Opening
        Try
            If Me.dgvSearchResult.RowCount = 0 Then
                Me.tsmRemove.Visible = False
            Else : Me.tsmRemove.Visible = True
            End If

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Removal uses the current grid row and the same access right as saving.
    ''' </summary>
    Private Sub RemoveUOM(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRemove.Click
        Try
            If Me.dgvSearchResult.RowCount = 0 Then
                Exit Sub
            ElseIf Not ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.UOM_UPDATE, False) Then
                Exit Sub
            End If

            Dim objSqlDataReader As SqlDataReader
            ' A unit is refused if any non-deleted purchase detail row uses its id in either unit
            ' column.
            objSqlDataReader = LiveLineD20.DLLObjects.DB.LoadDataReader("SELECT PurchaseItemUnitID,ApplicableUOMID FROM tblPurchaseD WHERE (ApplicableUOMID=" & Me.dgvSearchResult.Item("colUOMID", Me.dgvSearchResult.CurrentRow.Index).Value & " OR PurchaseItemUnitID=" & Me.dgvSearchResult.Item("colUOMID", Me.dgvSearchResult.CurrentRow.Index).Value & ") AND IsDeleted=0")
            If objSqlDataReader.Read Then
                objSqlDataReader.Close()
                LiveLineD20.LiveLine20Functions.DisplayStatusMessage("Can't Remove " & Me.dgvSearchResult.Item("colUOMTitle", Me.dgvSearchResult.CurrentRow.Index).Value & "", Me.lblStatus, Color.Red, True)
                Exit Sub
            Else : objSqlDataReader.Close()
                ' objUOM is set to the removed record before Delete, then AddNew reloads the grid
                ' and starts a new record.
                Me.objUOM = New UOM(Me.dgvSearchResult.Item("colUOMID", Me.dgvSearchResult.CurrentRow.Index).Value)
                Me.objUOM.Delete(Me.dgvSearchResult.Item("colUOMID", Me.dgvSearchResult.CurrentRow.Index).Value)
                AddNew()
            End If

        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

#End Region

#End Region

#Region " TextBox "

    ''' <summary>
    ''' Only the title, parent title and ratio boxes get the focus colour change; the search box
    ''' keeps its fixed skin colour.
    ''' </summary>
    Private Sub LostFocusForTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.LostFocus, txtParentTitle.LostFocus, txtConversionRatio.LostFocus
        LiveLineD20.DLLObjects.Skin.SetHoverColor(sender, LiveLineD20.Skin20.FocusType.LOSE_FOCUS)
    End Sub
    Private Sub GotFocusForTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.GotFocus, txtParentTitle.GotFocus, txtConversionRatio.GotFocus
        LiveLineD20.DLLObjects.Skin.SetHoverColor(sender, LiveLineD20.Skin20.FocusType.GOT_FOCUS)
    End Sub

#End Region

#Region " Exit Button "

    ''' <summary>
    ''' The Exit label closes the form the same way as Escape.
    ''' </summary>
    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub

#End Region

End Class
