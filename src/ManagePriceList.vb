Imports LiveLineD20
Public Class ManagePriceList
    ''' <summary>
    ''' The price list being edited. AddNew replaces it with a fresh instance and SetDataToControl
    ''' replaces it with one loaded from the selected grid row. SetDataToObject writes the controls
    ''' into it and saves it. RemovePriceList calls Delete on it, but passes the id from the
    ''' selected grid row, which need not be the list that is loaded.
    ''' </summary>
    Private objPriceList As PriceList
    Private _MyTodaysDate As Date
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ApplySkin()
    End Sub

#Region "Custom Sub(s)"
    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, because every skinned control has to
    ''' exist before it can be styled.
    ''' </summary>
    Private Sub ApplySkin()
        Try
            DLLObjects.Skin.SkinForm(Me)
            DLLObjects.Skin.SkinLogo(Me.picLogo)
            DLLObjects.Skin.SkinPanel(Me.pnlRight, Nothing)
            DLLObjects.Skin.SkinPanel(Me.pnlLeft, Nothing)
            DLLObjects.Skin.SkinTitle(Me.lblTitle, Nothing)
            DLLObjects.Skin.SkinGrid(Me.dgvSearchResult, Nothing)
            DLLObjects.Skin.SkinCellHeader(Me.lblSearchTitle, Nothing)
            DLLObjects.Skin.SkinCellHeader(Me.lblSearchType, Nothing)

        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Form Operations"

    ''' <summary>
    ''' Handles Form Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Takes the current date and time from the database rather than from the local clock.
            _MyTodaysDate = DLLObjects.DB.GetDateTime(0)
            'Create New
            AddNew(Nothing, Nothing)
            'Set Data To Grid
            SetDataToGrid(Nothing, Nothing)
            'Put Focus On txtSearch
            Me.txtSearch.Focus()
        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Key Operations
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Dim ctrl As Boolean = e.Control
            Dim shift As Boolean = e.Shift
            Dim ctrlShift As Boolean = False

            ' Only true when Ctrl and Shift are both held.
            If (ctrl And shift) Then
                ctrlShift = True
            End If

            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()
                ' True converts to -1, so this expression equals F12 when Ctrl+Shift is held and
                ' Keys.None otherwise. The access log therefore opens only on Ctrl+Shift+F12, and
                ' only when the loaded list has an id.
                Case Keys.F12 And (ctrlShift)
                    If objPriceList.PriceListAutoID Is Nothing Then
                        Exit Sub
                    End If
                    Dim AccessLog As New AccessLog(objPriceList.PriceListAutoID, Me.Text, objPriceList.PriceListTitle)
                    AccessLog.ShowDialog()
                ' The comparison binds tighter than And, so this is Keys.S And (True/False), which
                ' gives S when Ctrl alone is held and 0 otherwise. The same pattern applies to
                ' Ctrl+N and Ctrl+F below. Ctrl+S honours lblUpdate.Enabled, so a system-defined
                ' list cannot be saved through the shortcut either.
                Case Keys.S And e.Modifiers = Keys.Control
                    If Me.lblUpdate.Enabled = True Then
                        UpdateData(Nothing, Nothing)
                    End If
                Case Keys.N And e.Modifiers = Keys.Control
                    AddNew(Nothing, Nothing)
                Case Keys.F And e.Modifiers = Keys.Control
                    SetDataToGrid(Nothing, Nothing)
                Case Keys.F3
                    Me.txtSearch.Focus()
                Case Keys.F4
                    Me.dgvSearchResult.Focus()
            End Select
        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Key Down           
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    SetDataToGrid(Nothing, Nothing)
            End Select
        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Key Down
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvSearchResult_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvSearchResult.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    SetDataToControl(Nothing, Nothing)
            End Select
        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Handles AddNew
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AddNew(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddNew.Click
        Try
            'Enable The Update Button
            Me.lblUpdate.Enabled = True
            'Make System Defined Price List Invisible
            Me.lblSystemDefinedPriceList.Visible = False
            'Create an Instance of Price List
            Me.objPriceList = New PriceList("")

            'Set Textbox Value
            Me.txtPriceListTitle.Text = Nothing
            'Set Status
            Me.lblStatus.Text = Nothing
            ' Clearing the search text means a later Ctrl+F or Enter lists every price list that
            ' the search query returns for blank input.
            Me.txtSearch.Text = Nothing
            Me.chkMonday.Checked = True
            Me.chkTuesday.Checked = True
            Me.chkWednesday.Checked = True
            Me.chkThursday.Checked = True
            Me.chkFriday.Checked = True
            Me.chkSaturday.Checked = True
            Me.chkSunday.Checked = True
            ' Setting this to False raises CheckedChanged, but MarkASDefault returns straight away
            ' for an unchecked box.
            Me.chkIsDefault.Checked = False
            Me.dtpStartTime.Value = Today.Date
            ' One minute before today's midnight is 23:59 of the previous day, so a new list
            ' covers the whole day from 00:00 to 23:59.
            Me.dtpEndTime.Value = Today.Date.AddMinutes(-1)
            Me.dtpActivationDate.Value = Today.Date
            ' The expiry defaults to the same calendar day ten years after the activation date.
            Me.dtpExpiryDate.Value = Me.dtpActivationDate.Value.AddYears(10)
            'Put Focus On txtPriceListTitle
            Me.txtPriceListTitle.Focus()
        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Update
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UpdateData(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUpdate.Click
        Try
            'Validate PriceListName TextBox
            If Not LiveLine20Functions.ValidateTextInput(Me.txtPriceListTitle, "Enter Price List Title", Me.lblStatus, LiveLine20Functions.InputType.Mandatory) Then
                Exit Sub
            End If

            'Check All Constraints Of parent tables are not violated
            If DLLObjects.DB.CheckUnique("tblPriceList", "PriceListAutoID", Me.objPriceList.PriceListAutoID, "PriceListTitle", Me.txtPriceListTitle.Text.Trim, Nothing) Then
                LiveLine20Functions.DisplayStatusMessage("Price List '" & Me.txtPriceListTitle.Text.Trim.ToUpper & "' Already Exist.", Me.lblStatus, Color.Red, True)
                Exit Sub
            End If

            'CHeck IF Expiry Date is less than Activation Date
            If DateDiff(DateInterval.Day, Me.dtpExpiryDate.Value, Me.dtpActivationDate.Value) > 0 Then
                LiveLine20Functions.DisplayStatusMessage("Expiry Date must be greater than Activation Date", Me.lblStatus, Color.Red, True)
                Exit Sub
            End If
            'Check IF End Time is less than Start Time on same day
            If DateDiff(DateInterval.Day, Me.dtpExpiryDate.Value, Me.dtpActivationDate.Value) = 0 And String.CompareOrdinal(Format(Me.dtpEndTime.Value, "HH:mm"), Format(Me.dtpStartTime.Value, "HH:mm")) < 0 Then
                LiveLine20Functions.DisplayStatusMessage("End Time must be greater than Start Time", Me.lblStatus, Color.Red, True)
                Exit Sub
            End If
            ' MarkASDefault runs first so that SetDataToObject copies the forced values: all seven
            ' days and the fixed date and time range.
            If Me.chkIsDefault.Checked = True Then
                MarkASDefault(Nothing, Nothing)
            End If
            'Put data from Control to business object
            SetDataToObject()
            ' This runs after the save so that the default flag can be cleared on the other rows
            ' once this list has been written.
            If Me.chkIsDefault.Checked = True Then
                Me.ResetPriceListStatus()
            End If
            'Set DataToGrid
            SetDataToGrid(Nothing, Nothing)
            'Search grid for the value of the currently selected item
            For Each Row As DataGridViewRow In Me.dgvSearchResult.Rows
                If Row.Cells("colPriceListTitle").Value.ToString = Me.txtPriceListTitle.Text.Trim Then
                    Me.dgvSearchResult.CurrentCell = Me.dgvSearchResult("colPriceListTitle", Row.Index)
                    Me.dgvSearchResult.CurrentRow.Selected = True
                End If
            Next
            LiveLine20Functions.DisplayStatusMessage("Price List '" & Me.txtPriceListTitle.Text.ToUpper & "' Updated Successfully", Me.lblStatus, Color.Green, True)

        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Puts data from control to business object
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDataToObject()
        Try
            ' Values are copied into the object as formatted strings: dates as "dd MMM yyyy",
            ' times with "HH:mm" added.
            Me.objPriceList.PriceListTitle = Me.txtPriceListTitle.Text.ToString.Trim

            Me.objPriceList.IsSystemDefined = False
            Me.objPriceList.ActivationDate = Format(Me.dtpActivationDate.Value, "dd MMM yyyy")
            Me.objPriceList.ExpiryDate = Format(Me.dtpExpiryDate.Value, "dd MMM yyyy")
            Me.objPriceList.StartTime = Format(Me.dtpStartTime.Value, "dd MMM yyyy HH:mm")
            Dim EndDateTime As DateTime = Me.dtpEndTime.Value

            ' When the end time reads 00:00, both the picker and the stored value move back one
            ' minute, to 23:59 of the day before. For example, an end of 2 Mar 00:00 becomes 1 Mar
            ' 23:59.
            If Me.dtpEndTime.Text = "00:00" Then
                Me.dtpEndTime.Value = EndDateTime.AddMinutes(-1)
                Me.objPriceList.EndTime = Format(Me.dtpEndTime.Value, "dd MMM yyyy HH:mm")
            Else
                Me.objPriceList.EndTime = Format(Me.dtpEndTime.Value, "dd MMM yyyy HH:mm")
            End If
            Me.objPriceList.WeekDays = Me.GetWeekDays
            Me.objPriceList.IsDefault = Me.chkIsDefault.Checked
            Me.objPriceList.IsForce = Me.chkIsForce.Checked
            Me.objPriceList.IsPause = Me.chkIsPause.Checked
            ' Update persists the object. The access log entry is written after it, using the
            ' object's PriceListAutoID as it stands at that point.
            Me.objPriceList.Update()

            LiveLine20Functions.UpdateAccessLog(Me.objPriceList.PriceListAutoID, DLLObjects.CurrentUser.UserInfoAutoID, DLLObjects.CurrentUser.LoginInfo.AuthenticationSignature)

        Catch ex As System.Exception
            ' Rethrowing lets UpdateData's handler report the error, so the grid refresh and the
            ' success message are skipped.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts data From objPriceList to control
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SetDataToControl(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSearchResult.DoubleClick
        Try
            Me.lblStatus.Text = Nothing

            ' CurrentRow is read below, so an empty grid has to return first.
            If Me.dgvSearchResult.Rows.Count = 0 Then
                Exit Sub
            End If
            'Create an Instance of Price List
            Me.objPriceList = New PriceList(Me.dgvSearchResult("colPriceListAutoID", Me.dgvSearchResult.CurrentRow.Index).Value.ToString)

            'Check If Price List Is System Defined
            If Me.objPriceList.IsSystemDefined = True Then
                'Show System Defined Price List Label
                Me.lblSystemDefinedPriceList.Visible = True
                Me.lblSystemDefinedPriceList.BackColor = Color.Red
                'Disable The Update Button
                Me.lblUpdate.Enabled = False
            Else
                Me.lblSystemDefinedPriceList.Visible = False
                'Enable The Update Button
                Me.lblUpdate.Enabled = True
            End If
            Dim strWeedDay As String
            ' The string holds one character per day, with Sunday at position 0 through Saturday
            ' at position 6, which matches the order GetWeekDays builds. Each "1" or "0" converts
            ' to True or False. For example, "1111100" checks Sunday through Thursday only. A
            ' string shorter than seven characters throws, and the error is then shown through
            ' ShowError.
            strWeedDay = Me.objPriceList.WeekDays.ToString()
            Me.chkSunday.Checked = CType(strWeedDay.Substring(0, 1), Boolean)
            Me.chkMonday.Checked = CType(strWeedDay.Substring(1, 1), Boolean)
            Me.chkTuesday.Checked = CType(strWeedDay.Substring(2, 1), Boolean)
            Me.chkWednesday.Checked = CType(strWeedDay.Substring(3, 1), Boolean)
            Me.chkThursday.Checked = CType(strWeedDay.Substring(4, 1), Boolean)
            Me.chkFriday.Checked = CType(strWeedDay.Substring(5, 1), Boolean)
            Me.chkSaturday.Checked = CType(strWeedDay.Substring(6, 1), Boolean)

            ' Dates are set through Value; the pickers show them in their custom format.
            Me.txtPriceListTitle.Text = Me.objPriceList.PriceListTitle
            Me.dtpActivationDate.Value = Me.objPriceList.ActivationDate
            Me.dtpExpiryDate.Value = Me.objPriceList.ExpiryDate
            Me.dtpStartTime.Value = Me.objPriceList.StartTime
            Me.dtpEndTime.Value = Me.objPriceList.EndTime
            Me.chkIsForce.Checked = Me.objPriceList.IsForce
            Me.chkIsPause.Checked = Me.objPriceList.IsPause
            ' If this changes the box to checked, CheckedChanged runs MarkASDefault, which
            ' replaces the days and dates just loaded with its fixed all-week range.
            Me.chkIsDefault.Checked = Me.objPriceList.IsDefault
            'Put Focus On txtPriceListTitle
            Me.txtPriceListTitle.Focus()
        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Search and Refresh Grid Results
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SetDataToGrid(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSearch.Click
        Try
            Me.lblStatus.Text = Nothing
            ' The stored query contains the placeholder varSearch. It is swapped for the trimmed
            ' search text with each apostrophe doubled, so "Joe's" becomes "Joe''s" and the quoted
            ' SQL literal stays intact.
            Dim Query As String = DLLObjects.LoadQuery.GetQuery(LoadQuery.QueryName.SearchPriceList)
            Query = Query.Replace("varSearch", Me.txtSearch.Text.Trim.Replace("'", "''"))
            Dim objDataTable As DataTable
            objDataTable = DLLObjects.DB.ExecuteQuery(Query, True)
            ' Focus goes to the grid when something was found, so Enter can load a row at once.
            ' Otherwise it goes back to the search box.
            If objDataTable.Rows.Count = 0 Then
                Me.txtSearch.Focus()
            Else
                Me.dgvSearchResult.Focus()
            End If
            Me.dgvSearchResult.DataSource = objDataTable
            ' The count shown is taken from the grid's rows after binding.
            Me.lblResultCount.Text = CType(Me.dgvSearchResult.Rows.Count, String) & " Price List(s)"
        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Lost Focus
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LostFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceListTitle.LostFocus, txtSearch.LostFocus
        ' Both text boxes share these two handlers, which only switch their colour on focus
        ' changes.
        DLLObjects.Skin.SetHoverColor(sender, Skin20.FocusType.LostFocus)
    End Sub

    ''' <summary>
    ''' Handles Got Focus
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GotFocusForTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceListTitle.GotFocus, txtSearch.GotFocus
        DLLObjects.Skin.SetHoverColor(sender, Skin20.FocusType.GotFocus)
    End Sub

    ''' <summary>
    ''' Removes Price List
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemovePriceList(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRemovePriceListTitle.Click
        Try
            Me.lblStatus.Text = Nothing
            If Me.dgvSearchResult.Rows.Count = 0 Then
                Exit Sub
            End If

            Dim PriceListTitle As String
            PriceListTitle = Me.dgvSearchResult("colPriceListTitle", Me.dgvSearchResult.CurrentRow.Index).Value.ToString
            ' Val reads the leading number from the cell text, and text that is not numeric
            ' becomes 0.
            Dim PriceListTitleID As Integer = CInt(Val(Me.dgvSearchResult("colPriceListTitleID", Me.dgvSearchResult.CurrentRow.Index).Value.ToString))
            Dim strMessage As String = "Price List '" & PriceListTitle.ToString.ToUpper & "' cannot be removed as it is used in some of the Invoices generated."

            ' System-defined rows are refused using the same message as lists that are still in
            ' use.
            If Me.dgvSearchResult("colIsSystemDefined", Me.dgvSearchResult.CurrentRow.Index).Value = True Then
                Dim msg As New LiveLineD20.MessageBox2(strMessage, Me.lblTitle.Text, LiveLineD20.MessageBox2.MessageIcons.ErrorIcon, False, 5, Nothing, False)
                msg.ShowDialog()
                Exit Sub
            End If

            ' Any non-deleted row in the invoice, section or item tables that refers to this title
            ' id blocks removal. The section table names its column PriceListID, while the other
            ' two use PriceListTitleID.
            If LiveLineD20.DLLObjects.DB.GetRowCount("tblInvoice30", "PriceListTitleID=" & PriceListTitleID & " AND IsDeleted=0") > 0 Then
                Dim msg As New LiveLineD20.MessageBox2(strMessage, Me.lblTitle.Text, LiveLineD20.MessageBox2.MessageIcons.ErrorIcon, False, 5, Nothing, False)
                msg.ShowDialog()
                Exit Sub
            End If

            If LiveLineD20.DLLObjects.DB.GetRowCount("tblSection", "PriceListID=" & PriceListTitleID & " AND IsDeleted=0") > 0 Then
                Dim msg As New LiveLineD20.MessageBox2(strMessage, Me.lblTitle.Text, LiveLineD20.MessageBox2.MessageIcons.ErrorIcon, False, 5, Nothing, False)
                msg.ShowDialog()
                Exit Sub
            End If

            If LiveLineD20.DLLObjects.DB.GetRowCount("tblItemD", "PriceListTitleID=" & PriceListTitleID & " AND IsDeleted=0") > 0 Then
                Dim msg As New LiveLineD20.MessageBox2(strMessage, Me.lblTitle.Text, LiveLineD20.MessageBox2.MessageIcons.ErrorIcon, False, 5, Nothing, False)
                msg.ShowDialog()
                Exit Sub
            End If

            ' Nothing is deleted unless the user answers Yes.
            Dim msgUser As New LiveLineD20.MessageBox2("Do you really want to remove Price List " & vbNewLine & "'" + PriceListTitle.ToString.ToUpper + "'?", "Remove Price List", LiveLineD20.MessageBox2.MessageIcons.QuestionIcon, False, 5, Nothing, False)
            msgUser.ShowDialog()
            If msgUser.GetResults = DLLObjects.MyReturnType.MsgBox_Yes Then
                ' The row's AutoID is passed explicitly, so the row that is deleted is the
                ' selected grid row rather than the list loaded in the editor. AddNew then
                ' discards the loaded object.
                Me.objPriceList.Delete(Me.dgvSearchResult("colPriceListAutoID", Me.dgvSearchResult.CurrentRow.Index).Value.ToString)
                Me.txtSearch.Text = Nothing
                'Set DataToGrid
                SetDataToGrid(Nothing, Nothing)
                'Create New
                AddNew(Nothing, Nothing)
                LiveLine20Functions.DisplayStatusMessage("Price List '" & PriceListTitle.ToString.ToUpper & "' removed.", Me.lblStatus, Color.Green, True)
            End If

        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a seven-character string of 1s and 0s, Sunday first. For example, every box except
    ''' Saturday gives "1111110". Appending to Nothing acts as appending to an empty string.
    ''' </summary>
    Private Function GetWeekDays()
        Dim strWeekDays As String = Nothing
        Try
            If Me.chkSunday.Checked = True Then
                strWeekDays += "1"
            Else
                strWeekDays += "0"
            End If
            If Me.chkMonday.Checked = True Then
                strWeekDays += "1"
            Else
                strWeekDays += "0"
            End If
            If Me.chkTuesday.Checked = True Then
                strWeekDays += "1"
            Else
                strWeekDays += "0"
            End If
            If Me.chkWednesday.Checked = True Then
                strWeekDays += "1"
            Else
                strWeekDays += "0"
            End If
            If Me.chkThursday.Checked = True Then
                strWeekDays += "1"
            Else
                strWeekDays += "0"
            End If
            If Me.chkFriday.Checked = True Then
                strWeekDays += "1"
            Else
                strWeekDays += "0"
            End If
            If Me.chkSaturday.Checked = True Then
                strWeekDays += "1"
            Else
                strWeekDays += "0"
            End If
        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
        Return strWeekDays

    End Function
    ''' <summary>
    ''' Clears IsDefault on every price list except the one whose id GetDefaultPriceListID returns.
    ''' When that query returns no rows, no row is changed.
    ''' </summary>
    Private Sub ResetPriceListStatus()
        Dim strPriceListID As String = Nothing
        Try
            Dim Query As String = DLLObjects.LoadQuery.GetQuery(LoadQuery.QueryName.GetDefaultPriceListID)
            Dim objDataTable As DataTable = LiveLineD20.DLLObjects.DB.LoadDataTable(Query)
            If objDataTable.Rows.Count = 0 Then
                Exit Sub
            Else
                ' Only the first row is used if the query returns more than one.
                strPriceListID = objDataTable.Rows(0)("PriceListAutoID").ToString
            End If
            Query = "UPDATE tblPriceList SET IsDefault=0 WHERE PriceListAutoID <>'varPriceListAutoID'"
            Query = Query.Replace("varPriceListAutoID", strPriceListID)
            LiveLineD20.DLLObjects.DB.Execute(Query, True)
        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Runs both when the check box changes and directly from UpdateData. Unchecking leaves the
    ''' days and dates as they are. Checking forces every weekday, a 2000 to 2050 date range and a
    ''' 00:00 to 23:59 daily window.
    ''' </summary>
    Private Sub MarkASDefault(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsDefault.CheckedChanged
        Try

            If Me.chkIsDefault.Checked = False Then
                Exit Sub
            End If
            Me.chkSunday.Checked = True
            Me.chkMonday.Checked = True
            Me.chkTuesday.Checked = True
            Me.chkWednesday.Checked = True
            Me.chkThursday.Checked = True
            Me.chkFriday.Checked = True
            Me.chkSaturday.Checked = True
            ' String literals are converted to Date when assigned to Value, using the current
            ' culture's date parsing.
            Me.dtpActivationDate.Value = "1 Jan 2000"
            Me.dtpExpiryDate.Value = "31 Dec 2050"
            Me.dtpStartTime.Value = "1 Jan 2000 00:00"
            Me.dtpEndTime.Value = "1 Jan 2000 23:59"

        Catch ex As System.Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub
#End Region
End Class
