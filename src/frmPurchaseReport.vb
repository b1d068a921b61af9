' Builds a purchase export for one location and saves it as a CSV file. The user sets a date
' range, which defaults to the first of the current month through today on the server clock. The
' user can also filter by supplier, item and reference type, and choose a report mode with check
' boxes. At load and after any date or location change, PopulateContents fills the combos from
' numbered queries that carry the location and the current date labels. The check-box handlers
' make checking any one of the item filter, item details or last purchase reference clear the
' other two. GetPurchaseDetailsReport reads the filters and picks a loader on _MyReports. It then
' exports the rows, or shows a message when none come back.
Imports LiveLineD20
Imports LiveLineD20.LiveLine20Functions
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.MessageBox2
Imports LiveLineD20.MessageBox2.MessageBoxModule

Partial Public Class frmPurchaseReport
    ''' <summary>
    ''' Current location, which PopulateComboWithQuery and the report loaders both use. SetLocation
    ''' replaces it, and closing the form sets it to Nothing.
    ''' </summary>
    Private _Location As LocationR
    ''' <summary>
    ''' Server date read once at load and used only to set the default date labels.
    ''' </summary>
    Private _MyTodaysDate As Date
    Sub New()
        InitializeComponent()
        ApplySkin()
    End Sub
    Private Sub ApplySkin()
        DLLObjects.Skin.SkinForm(Me)
        DLLObjects.Skin.SkinTitle(lblTitle)
        DLLObjects.Skin.SkinPanel(pnlStockTransaction)
    End Sub
#Region "Form Load"
    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            _Location = MyLocation
            _MyTodaysDate = DLLObjects.DB.GetDateTime
            ' Subtracting Day and adding one lands on the first of the month: for 21 Apr 2013 this
            ' is AddDays(-20), which gives 01 Apr 2013.
            Me.lblFromDate.Text = Format(_MyTodaysDate.AddDays((_MyTodaysDate.Day * -1) + 1), "dd MMM yyyy") ' e.g; 21 Apr 2013
            Me.lblToDate.Text = Format(_MyTodaysDate, "dd MMM yyyy") ' e.g; 21 Apr 2013

            Me.lblTitle.Text = "Purchase @ " & _Location.LocationTitle
            Me.lblTitle.Tag = _Location.LocationAutoID
            Me.Text = Me.lblTitle.Text
            ' Must run after the date labels are set, because the query placeholders are filled by
            ' parsing the label text back into dates.
            Me.PopulateContents()
            ' Calling the handlers directly sets each combo's Enabled state to match its check
            ' box. This is skipped when the item list came back empty.
            If cmbItemName.Items.Count > 0 Then
                chkSupplier_CheckedChanged(Nothing, Nothing)
                chkItemName_CheckedChanged(Nothing, Nothing)
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Key Operations"
    Private Sub KeyOperations(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()
                ' These cases route to the export, the print placeholder and the two date pickers.
                ' The date cases pass the label itself as sender so ShowDate knows which date to
                ' edit.
                Case Keys.E And e.Modifiers = Keys.Control
                    GetPurchaseDetailsReport(Nothing, Nothing)
                Case Keys.P And e.Modifiers = Keys.Control
                    PrintReport(Nothing, Nothing)
                Case Keys.NumPad1 And e.Modifiers = Keys.Control, Keys.D1 And e.Modifiers = Keys.Control
                    ShowDate(lblFromDate, Nothing)
                Case Keys.NumPad2 And e.Modifiers = Keys.Control, Keys.D2 And e.Modifiers = Keys.Control
                    ShowDate(lblToDate, Nothing)
            End Select
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Populate Contents"
    Private Sub PopulateContents()
        Try
            ' Each query ID is resolved by LoadQuery. Its result must have DisplayMember and
            ' ValueMember columns for the binding below.
            Me.PopulateComboWithQuery(Me.cmbSupplier, 84)
            Me.PopulateComboWithQuery(Me.cmbItemName, 85)
            ' Reference types are built in memory in the order Challan, both, Invoice, with IDs 1,
            ' 0 and 2. These IDs match the purchase type codes passed to the report loaders.
            Dim dt As New DataTable
            dt.Columns.Add("ReferenceTypeID")
            dt.Columns.Add("ReferenceType")
            For i As Integer = 1 To 3
                Dim dr As DataRow = dt.NewRow
                Select Case i
                    Case 1
                        dr("ReferenceTypeID") = 1
                        dr("ReferenceType") = "Challan"
                    Case 2
                        dr("ReferenceTypeID") = 0
                        dr("ReferenceType") = "Challan / Invoice"
                    Case 3
                        dr("ReferenceTypeID") = 2
                        dr("ReferenceType") = "Invoice"
                End Select
                dt.Rows.Add(dr)
            Next
            Me.cmbReferenceType.DataSource = dt
            Me.cmbReferenceType.DisplayMember = "ReferenceType"
            Me.cmbReferenceType.ValueMember = "ReferenceTypeID"
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Populate Combo Box With Query"
    Private Sub PopulateComboWithQuery(ByVal sComboName As ComboBox, ByVal iQueryID As Integer)
        Dim strQuery As String = Nothing
        Try
            strQuery = LoadQuery.GetQuery(iQueryID)
            ' Placeholders are replaced as plain text. The to-date gets 23:59:59 so the whole last
            ' day is covered, for example 21 Apr 2013 becomes 21 Apr 2013 23:59:59.
            strQuery = strQuery.Replace("varStoreAutoID", _Location.LocationAutoID)
            strQuery = strQuery.Replace("varFromDate", Format(Convert.ToDateTime(Me.lblFromDate.Text), "dd MMM yyyy")) ' e.g; 21 Apr 2013
            strQuery = strQuery.Replace("varToDate", Format(Convert.ToDateTime(Me.lblToDate.Text), "dd MMM yyyy") & " 23:59:59") ' e.g; 21 Apr 2013 23:59:59
            Dim dt As DataTable
            dt = DB.ExecuteQuery(strQuery)
            ' For the item combo, each row's ValueMember is swapped for the ItemAutoID found in
            ' dtItems by ItemMAutoID and SubItemID. Rows with no match keep the query's own value.
            ' GetPurchaseDetailsReport depends on this to map the selection back.
            If sComboName.Name = "cmbItemName" Then
                For Each dr As DataRow In dt.Rows
                    Dim drResults() As DataRow = dtItems.Select("ItemMAutoID='" & dr("ItemMAutoID") & "' AND SubItemID=" & dr("SubItemID") & "")
                    If drResults.Length > 0 Then
                        dr("ValueMember") = drResults(0)("ItemAutoID")
                    End If
                Next
            End If
            With sComboName
                .DataSource = dt
                .DisplayMember = "DisplayMember"
                .ValueMember = "ValueMember"
            End With
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Show Date"
    Private Sub ShowDate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFromDate.Click, lblToDate.Click
        Try
            ' ModifyDate changes the text of the label that was clicked.
            ModifyDate(CType(sender, Label))
            ' Filters are unchecked and the combos synced before repopulating, because the
            ' supplier and item lists depend on the date range.
            Me.chkSupplier.Checked = False
            Me.chkItemName.Checked = False
            If cmbItemName.Items.Count > 0 Then
                chkSupplier_CheckedChanged(Nothing, Nothing)
                chkItemName_CheckedChanged(Nothing, Nothing)
            End If
            Me.PopulateContents()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Chk Supplier CheckedChanged"
    Private Sub chkSupplier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSupplier.CheckedChanged
        If Me.chkSupplier.Checked Then
            Me.cmbSupplier.Enabled = True
        Else
            Me.cmbSupplier.Enabled = False
        End If
    End Sub
#End Region

#Region "Chk ItemName CheckedChanged"
    Private Sub chkItemName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkItemName.CheckedChanged
        If Me.chkItemName.Checked Then
            ' Selecting a single item clears both other report modes, so the standard purchase
            ' report is the one that runs.
            Me.chkIncludeItemDetails.Checked = False
            Me.cmbItemName.Enabled = True
            Me.chkItemsWithLastPurchaseReference.Checked = False
        Else
            Me.cmbItemName.Enabled = False
        End If
    End Sub
#End Region

#Region "Print Report"
    Private Sub PrintReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrint.Click
        Try
            MsgBox("HTML Report")
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Get Purchase Details Report"
    Private Sub GetPurchaseDetailsReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExcelSheet.Click
        ' Unless their check box is on, supplier and item stay Nothing, and sub-item and purchase
        ' type stay -1. These values are passed to the loaders unchanged.
        Dim sSupplierAutoID As String = Nothing
        Dim sItemMAutoID As String = Nothing
        Dim iSubItemID As Integer = -1
        Dim iPurchaseType As Integer = -1 '0=both;1=Challan;2=Invoice
        Dim sReportTitle As String = Nothing
        Dim sDateRange As String = "Between " & Me.lblFromDate.Text & " - " & Me.lblToDate.Text & vbNewLine
        Try
            If chkSupplier.Checked Then
                sSupplierAutoID = Me.cmbSupplier.SelectedValue
            End If
            If Me.chkItemName.Checked Then
                ' Turns the selected ItemAutoID back into ItemMAutoID and SubItemID using dtItems.
                ' With no match the item stays unset, and the report runs with query 89 as if no
                ' item were chosen.
                Dim drItems() As DataRow = dtItems.Select("ItemAutoID='" & Me.cmbItemName.SelectedValue & "'")
                If drItems.Length > 0 Then
                    sItemMAutoID = drItems(0)("ItemMAutoID")
                    iSubItemID = drItems(0)("SubItemID")
                End If
            End If
            If Me.chkReferenceType.Checked Then
                iPurchaseType = Me.cmbReferenceType.SelectedValue
            End If
            Dim dt As New DataTable
            ' Because the handlers clear each other, at most one of the two special modes is
            ' normally checked. If neither is checked, the standard report block below runs.
            If Me.chkIncludeItemDetails.Checked Then
                dt = _MyReports.LoadPurchaseWithItemDetails(Me.lblFromDate.Text, Me.lblToDate.Text, _Location.LocationAutoID, iPurchaseType, sSupplierAutoID)
                sReportTitle = "Purchase Report With Item Details "
                If sSupplierAutoID <> Nothing Then
                    sReportTitle = sReportTitle & " [ " & cmbSupplier.Text & " ]"
                End If
            End If
            If Me.chkItemsWithLastPurchaseReference.Checked Then
                ' This mode passes only supplier and purchase type, with no dates or location.
                dt = _MyReports.LoadItemListWithLastPurchaseReference(sSupplierAutoID, iPurchaseType)
                sReportTitle = "Item List with Last Purchase Refernce "
            End If
            If Me.chkIncludeItemDetails.Checked = False And Me.chkItemsWithLastPurchaseReference.Checked = False Then
                sReportTitle = "Purchase Report"
                ' Query 89 is used when no item is set and query 90 when one is. The to-date is
                ' extended to 23:59 so the last day is included.
                If sItemMAutoID = Nothing Then
                    dt = _MyReports.LoadPurchaseReport(Me.lblFromDate.Text, Me.lblToDate.Text & " 23:59", _Location.LocationAutoID, sSupplierAutoID, sItemMAutoID, iSubItemID, iPurchaseType, 89)
                Else
                    dt = _MyReports.LoadPurchaseReport(Me.lblFromDate.Text, Me.lblToDate.Text & " 23:59", _Location.LocationAutoID, sSupplierAutoID, sItemMAutoID, iSubItemID, iPurchaseType, 90)
                End If
                ' Adds the supplier and item names to the title. When neither filter is set, the
                ' title stays "Purchase Report".
                If sSupplierAutoID <> Nothing And sItemMAutoID <> Nothing Then
                    sReportTitle = sReportTitle & "[ " & cmbSupplier.Text & " ][ " & cmbItemName.Text & " ]"
                End If
                If sSupplierAutoID <> Nothing And sItemMAutoID = Nothing Then
                    sReportTitle = sReportTitle & " [ " & cmbSupplier.Text & " ] [ All Items ]"
                End If
                If sSupplierAutoID = Nothing And sItemMAutoID <> Nothing Then
                    sReportTitle = sReportTitle & " [ All Supplier ] [ " & cmbItemName.Text & " ]"
                End If
            End If
            ' Hides the wait indicator, shows an alert and leaves before exporting when nothing
            ' matched.
            If dt.Rows.Count = 0 Then
                ShowWait(objWaiting, False, "Please Wait ...")
                Dim obj As MessageBox2 = New MessageBox2("No results were found for specified criteria." & vbNewLine & vbNewLine & "Revise dates or other filters applicable and try again.", "No results were found", MessageIcons.AlertError, True, 5, Nothing, False)
                obj.ShowDialog()
                Exit Sub
            End If
            ' The title and date range are passed along with the rows, so the CSV carries them
            ' with the data.
            DLLObjects.DB.ExportCSV(dt, "Purchase Report.CSV", sReportTitle, sDateRange, True, True, True)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Chk IncludeItemDetails CheckedChanged"
    Private Sub chkIncludeItemDetails_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeItemDetails.CheckedChanged
        If Me.chkIncludeItemDetails.Checked Then
            Me.chkItemName.Checked = False
            cmbItemName.Enabled = False
            Me.chkItemsWithLastPurchaseReference.Checked = False
        End If
    End Sub
#End Region

#Region "Chk ItemWise Supplier CheckedChanged"
    Private Sub chkItemwiseSupplier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkItemsWithLastPurchaseReference.CheckedChanged
        If Me.chkItemsWithLastPurchaseReference.Checked Then
            ' Checking this mode re-enables the supplier combo when the supplier filter is on,
            ' because this report filters by supplier.
            If Me.chkSupplier.Checked Then
                Me.cmbSupplier.Enabled = True
            End If
            Me.chkItemName.Checked = False
            Me.chkIncludeItemDetails.Checked = False
        End If
    End Sub
#End Region

#Region "Chk ReferenceType CheckedChanged"
    Private Sub chkReferenceType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReferenceType.CheckedChanged
        ' The reference type combo can be used only while its check box is on.
        cmbReferenceType.Enabled = chkReferenceType.Checked
    End Sub
#End Region

#Region "Set Location"
    Private Sub SetLocation(ByVal sender As Object, ByVal e As EventArgs) Handles lblTitle.Click
        Try
            ' When no ID comes back, the current location is kept, but the title and lists are
            ' still refreshed.
            Dim sLocationAutoID As String = SelectLocation("")
            If sLocationAutoID <> Nothing Then
                _Location = New LocationR(sLocationAutoID)
            End If
            Me.lblTitle.Text = "Purchase @ " & _Location.LocationTitle
            Me.lblTitle.Tag = _Location.LocationAutoID
            Me.Text = Me.lblTitle.Text
            Me.PopulateContents()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Close Form From Event"
    Private Sub CloseFormEvent(ByVal sender As System.Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Releases the location when the form closes.
            _Location = Nothing
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Close Form"
    Private Sub CloseFrom(ByVal sender As Object, ByVal e As EventArgs) Handles lblReturn.Click
        Me.Close()
    End Sub
#End Region

End Class
