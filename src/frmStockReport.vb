' Builds a stock report for one location over a date range and exports the matching rows to a CSV
' file. On load the range runs from the first of the current month to today, and every filter
' combo is filled from a numbered stored query. Any change of location or date fills the combos
' again, because the queries take the location ID and the dates from the title and date labels.
' The checkbox handlers keep the four item filters mutually exclusive and keep transaction type
' and consumption apart. Export turns each checked filter into an argument and passes -1 or
' Nothing for each unchecked one.
Imports LiveLineD20.LiveLine20Functions
Imports LiveLineD20.DLLObjects
Public Class frmStockReport
    ''' <summary>
    ''' Location the report is for; it starts as MyLocation, ShowSearchLocation replaces it, and its
    ''' title goes into the export heading.
    ''' </summary>
    Private _Location As LocationR
    ''' <summary>
    ''' Read once at load and used only to set the first values of the date labels.
    ''' </summary>
    Private _MyTodaysDate As Date
    ''' <summary>
    ''' Scratch SQL text that each populate method overwrites, so its value only matters within a
    ''' single call.
    ''' </summary>
    Private _MySQL As String = Nothing
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Skinning runs after InitializeComponent because it styles controls that must already
        ' exist.
        ApplySkin()
    End Sub
    Private Sub ApplySkin()
        LiveLineD20.DLLObjects.Skin.SkinForm(Me)
        LiveLineD20.DLLObjects.Skin.SkinTitle(lblTitle, Nothing)
        LiveLineD20.DLLObjects.Skin.SkinPanel(pnlStockTransaction, Nothing)
    End Sub
    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            _Location = MyLocation
            _MyTodaysDate = DB.GetDateTime(0)
            ' Subtracting Day-1 days lands on the first of the month; on the 17th, AddDays(-16)
            ' gives the 1st.
            lblFromDate.Text = Format(_MyTodaysDate.AddDays(_MyTodaysDate.Day * -1 + 1), "dd MMM yyyy")
            lblToDate.Text = Format(_MyTodaysDate, "dd MMM yyyy")
            lblTitle.Text = "STN @ " & MyLocation.LocationTitle
            ' The Tag holds the location ID that the query placeholders and the report loader
            ' read, so it must be set before PopulateContents runs.
            lblTitle.Tag = MyLocation.LocationAutoID
            Me.Text = lblTitle.Text
            PopulateContents()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Dim mKeyCode As Keys = e.KeyCode
            If mKeyCode = Keys.Escape Then
                Me.Close()
            ElseIf mKeyCode = (CInt(e.Modifiers = Keys.Control) And Keys.E) Then
                ExportToExcel(Nothing, Nothing)
            ElseIf mKeyCode = (CInt(e.Modifiers = Keys.Control) And Keys.P) Then
                PrintReport(Nothing, Nothing)
            ElseIf mKeyCode = (CInt(e.Modifiers = Keys.Control) And Keys.D1) OrElse mKeyCode = (CInt(e.Modifiers = Keys.Control) And Keys.NumPad1) Then
                ShowModifyDate(lblFromDate, Nothing)
            ElseIf mKeyCode = (CInt(e.Modifiers = Keys.Control) And Keys.D2) OrElse mKeyCode = (CInt(e.Modifiers = Keys.Control) And Keys.NumPad2) Then
                ShowModifyDate(lblToDate, Nothing)
            ElseIf mKeyCode = Keys.F5 Then
                ShowSearchLocation(Nothing, Nothing)
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub PopulateContents()
        Try
            ' Each call pairs a combo with a stored query number and, where the query needs one, a
            ' prompt separator. Combos called without a third argument get -1 substituted for it.
            PopulateComboWithQuery(cmbTransactionType, 77, 2055)
            PopulateComboWithQuery(cmbDestination, 78)
            PopulateComboWithQuery(cmbItemName, 79)
            PopulateComboWithQuery(cmbItemCategory, 80, 2001)
            PopulateComboWithQuery(cmbItemSubgroup, 82, 2033)
            PopulateComboWithQuery(cmbItemGroup, 81, 2002)
            PopulateConsumptionCombo()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub PopulateConsumptionCombo()
        Try
            ' Only the prompt rows with values 51 and 501 under separator 2055 are listed. The
            ' columns are aliased to the DisplayMember and ValueMember names that are bound below.
            _MySQL = "SELECT  PromptTag AS DisplayMember,PromptValue AS ValueMember FROM ST_Prompts WHERE PromptValue IN (" & 51 & "," & 501 & ") AND IsDeleted=0 AND PromptSeparator=" & 2055 & " ORDER BY DisplayMember"
            Dim dt_Consumption As DataTable = DB.ExecuteQuery(_MySQL, True)
            cmbConsumption.DataSource = dt_Consumption
            cmbConsumption.DisplayMember = "DisplayMember"
            cmbConsumption.ValueMember = "ValueMember"
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the query text by ID and replaces its placeholder tokens with the current location ID,
    ''' prompt separator and date range. It then runs the query and binds the result to the given
    ''' combo. A query that lacks a token is left unchanged by that Replace.
    ''' </summary>
    Private Sub PopulateComboWithQuery(ByVal sComboName As ComboBox, ByVal iQueryID As Integer, Optional ByVal iPromptSeparator As Integer = -1)
        Try
            _MySQL = LoadQuery.GetQuery(iQueryID)
            _MySQL = _MySQL.Replace("varSourceAutoID", lblTitle.Tag)
            _MySQL = _MySQL.Replace("varPromptSeparator", iPromptSeparator)
            ' The dates are parsed back from the label text. The To date gets 23:59:59 appended so
            ' that rows from anywhere in the last day fall inside the range.
            _MySQL = _MySQL.Replace("varFromDate", Format(Convert.ToDateTime(lblFromDate.Text), "dd MMM yyyy"))
            _MySQL = _MySQL.Replace("varToDate", Format(Convert.ToDateTime(lblToDate.Text), "dd MMM yyyy") & " 23:59:59")
            Dim dt_Stock As DataTable = DB.ExecuteQuery(_MySQL, True)
            ' For the item combo, each row's ValueMember is swapped for the ItemAutoID of the
            ' dtItems row with the same ItemMAutoID and SubItemID. Rows with no match keep the
            ' value the query returned, which is why export later has a fallback.
            If sComboName.Name = "cmbItemName" Then
                For Each dr As DataRow In dt_Stock.Rows
                    Dim dRows As DataRow() = dtItems.Select("ItemMAutoID='" & dr("ItemMAutoID") & "' AND SubItemID=" & dr("SubItemID") & "")
                    If dRows.Length > 0 Then
                        dr("ValueMember") = dRows(0)("ItemAutoID")
                    End If
                Next
            End If
            sComboName.DataSource = dt_Stock
            sComboName.DisplayMember = "DisplayMember"
            sComboName.ValueMember = "ValueMember"
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub PrintReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrint.Click
        Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each checked filter sets its argument from the selected combo value, while unchecked ones
    ''' stay at -1 or Nothing. The report loader is then called, and a non-empty result is written
    ''' to CSV through DB.ExportCSV.
    ''' </summary>
    Private Sub ExportToExcel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExcelSheet.Click
        Dim iTransactionTypeID As Integer = -1
        Dim iItemCategoryID As Integer = -1
        Dim iItemGroupID As Integer = -1
        Dim iSubgroupID As Integer = -1
        Dim sItemMAutoID As String = Nothing
        Dim iSubItemID As Integer = -1
        Dim sLocationAutoID As String = Nothing
        Dim sTitle As String = "Stock Transfer Note @ " & _Location.LocationTitle
        ' The date range line is passed to the export as the filter description under the title.
        Dim sFilters As String = "Between " & lblFromDate.Text & " - " & lblToDate.Text & vbNewLine
        Try
            If chkTransactionType.Checked Then
                iTransactionTypeID = cmbTransactionType.SelectedValue
            End If
            If chkCategory.Checked Then
                iItemCategoryID = cmbItemCategory.SelectedValue
            End If
            If chkGroupItems.Checked Then
                iItemGroupID = cmbItemGroup.SelectedValue
            End If
            If chkSubgroupItems.Checked Then
                iSubgroupID = cmbItemSubgroup.SelectedValue
            End If
            If chkItemName.Checked Then
                ' Maps the selected ItemAutoID back to ItemMAutoID and SubItemID through dtItems,
                ' reversing the swap done when the combo was filled.
                Dim dGetRows As DataRow() = dtItems.Select("ItemAutoID='" & cmbItemName.SelectedValue & "'")
                If dGetRows.Length > 0 Then
                    sItemMAutoID = dGetRows(0)("ItemMAutoID")
                    iSubItemID = dGetRows(0)("SubItemID")
                Else
                    ' When dtItems has no such row, the combo value was never swapped, so both
                    ' columns are read straight from the selected query row.
                    Dim drvItem As DataRowView = CType(cmbItemName.SelectedItem, DataRowView)
                    sItemMAutoID = drvItem("ItemMAutoID")
                    iSubItemID = drvItem("SubItemID")
                End If
            End If
            If chkLocation.Checked Then
                sLocationAutoID = cmbDestination.SelectedValue
            End If
            ' Consumption changes only the title here; its flag is also passed on to the loader.
            ' With a location filter on, the title uses the destination's text.
            If chkConsumption.Checked Then
                If chkLocation.Checked Then
                    sTitle = "Consumption Note @ " & cmbDestination.Text
                Else
                    sTitle = "Consumption Note [ All Location ]"
                End If
            End If
            ' The location from the title Tag is the source location and sLocationAutoID is the
            ' optional destination. The subgroup ID comes before the group ID in the argument
            ' list.
            Dim dt_Dispatch As DataTable = _MyReports.LoadStockReports(lblFromDate.Text, lblToDate.Text, lblTitle.Tag, sLocationAutoID, iTransactionTypeID, iItemCategoryID, iSubgroupID, iItemGroupID, chkConsumption.Checked, sItemMAutoID, iSubItemID)
            If dt_Dispatch.Rows.Count = 0 Then
                ShowWait(objWaiting, False, "Please Wait ...")
                Dim msgEr As New LiveLineD20.MessageBox2("No results were found for specified criteria." & vbCrLf & vbCrLf & "Revise dates or other filters applicable and try again.", "No results were found", LiveLineD20.MessageBox2.MessageIcons.Ok, False, 5S, Nothing, False)
                msgEr.ShowDialog()
            Else
                DB.ExportCSV(dt_Dispatch, "Stock Report.CSV", sTitle, sFilters, True, True, True)
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub ShowSearchLocation(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.Click
        Try
            ' SelectLocation starts from the current location ID. A result of Nothing or an empty
            ' string keeps the current location, but the labels and combos are refreshed either
            ' way.
            Dim iTempID As String = SelectLocation(_Location.LocationAutoID)
            If iTempID <> Nothing Then
                _Location = New LocationR(iTempID)
            End If
            lblTitle.Text = "STN Reports @ " & _Location.LocationTitle
            lblTitle.Tag = _Location.LocationAutoID
            Me.Text = lblTitle.Text
            PopulateContents()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub ShowModifyDate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFromDate.Click, lblToDate.Click
        Try
            ' ModifyDate edits the clicked label, and the combos are refilled because their
            ' queries use the date range.
            ModifyDate(CType(sender, Label))
            PopulateContents()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub chkTransactionType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTransactionType.CheckedChanged
        ' Unchecking consumption here raises its own handler, which disables cmbConsumption as
        ' well.
        cmbTransactionType.Enabled = chkTransactionType.Checked
        If chkTransactionType.Checked Then
            chkConsumption.Checked = False
        End If
    End Sub
    Private Sub chkLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLocation.CheckedChanged
        Try
            cmbDestination.Enabled = chkLocation.Checked
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub chkItemName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkItemName.CheckedChanged
        ' Choosing a single item clears category, group and subgroup, and their handlers' Else
        ' branches disable those combos.
        cmbItemName.Enabled = chkItemName.Checked
        If chkItemName.Checked Then
            chkCategory.Checked = False
            chkGroupItems.Checked = False
            chkSubgroupItems.Checked = False
        End If
    End Sub
    Private Sub chkCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCategory.CheckedChanged
        Try
            ' Category, group, subgroup and item name are mutually exclusive. Checking one clears
            ' the other three and disables their combos.
            If chkCategory.Checked Then
                cmbItemCategory.Enabled = True
                chkGroupItems.Checked = False
                cmbItemGroup.Enabled = False
                chkSubgroupItems.Checked = False
                cmbItemSubgroup.Enabled = False
                chkItemName.Checked = False
                cmbItemName.Enabled = False
            Else
                cmbItemCategory.Enabled = False
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub chkGroupItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGroupItems.CheckedChanged
        Try
            ' Same exclusion rule as category, applied from the group checkbox.
            If chkGroupItems.Checked Then
                cmbItemGroup.Enabled = True
                chkCategory.Checked = False
                cmbItemCategory.Enabled = False
                chkSubgroupItems.Checked = False
                cmbItemSubgroup.Enabled = False
                chkItemName.Checked = False
                cmbItemName.Enabled = False
            Else
                cmbItemGroup.Enabled = False
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub chkSubgroupItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSubgroupItems.CheckedChanged
        Try
            ' Same exclusion rule as category, applied from the subgroup checkbox.
            If chkSubgroupItems.Checked Then
                cmbItemSubgroup.Enabled = True
                chkCategory.Checked = False
                cmbItemCategory.Enabled = False
                chkGroupItems.Checked = False
                cmbItemGroup.Enabled = False
                chkItemName.Checked = False
                cmbItemName.Enabled = False
            Else
                cmbItemSubgroup.Enabled = False
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub chkStatement_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConsumption.CheckedChanged
        ' Consumption and transaction type cannot both be active, so checking this box clears the
        ' transaction type filter.
        cmbConsumption.Enabled = chkConsumption.Checked
        If chkConsumption.Checked Then
            chkTransactionType.Checked = False
        End If
    End Sub
    Private Sub CloseFormEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            _Location = Nothing
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub
End Class
