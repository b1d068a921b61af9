' Handles clicks and events on the stock transfer note form's line-level controls: changing an
' item's applicable unit, removing a cart line, printing the note, picking the item mode, toggling
' negative stock, focus colouring and closing. Most handlers wrap their work in Try and send any
' exception to LiveLine20Functions.ShowError. The unit change writes straight to tblItemD, but
' only after checks against purchases, posted stock transactions and the open note all pass.
Imports LiveLineD20

Partial Public Class frmSTN
    Inherits System.Windows.Forms.Form

    Enum STNItemMode
        [Unique]
        OverWrite
        Append
    End Enum

    Private Sub SelectApplicableItemUnit(sender As Object, e As EventArgs) Handles lblItemUnit.Click
        Try
            ' Finds the ItemDAutoID for the item whose ItemAutoID sits in lblItemName.Tag.
            ' FirstOrDefault yields Nothing when no row matches.
            Dim ItemDAutoID As String = _Items.Select("ItemAutoID='" & lblItemName.Tag & "'").Select(Function(r) r("ItemDAutoID").ToString).FirstOrDefault
            ' The unit is locked once any non-deleted purchase detail uses this item detail. The
            ' handler then exits silently, with no message.
            Dim IsTrue As Boolean = DB.GetRowCount("tblPurchaseD", "IsDeleted=0 AND ItemDAutoID='" & Replace(ItemDAutoID, "'", "''") & "'") > 0
            If IsTrue Then Exit Sub

            ' The same lock applies to posted stock transaction details.
            IsTrue = DB.GetRowCount("tblStockTransactionD", "IsDeleted=0 AND ItemDAutoID='" & Replace(ItemDAutoID, "'", "''") & "'") > 0
            If IsTrue Then Exit Sub

            'Check in cart dgv
            Dim StockUpdate As Double
            ' Also exits if the note being edited already holds a line for this item detail, even
            ' though that line is not saved yet.
            IsTrue = _STN.BindView("tblStockTransactionD", "ItemName", StockUpdate, "ItemDAutoID='" & ItemDAutoID & "'").ToTable().Rows.Count > 0
            If IsTrue Then Exit Sub

            Dim UOMs As DataTable = DB.LoadDataTable("SELECT * FROM ST_UOM WHERE IsDeleted=0")
            Dim MyShowChoice As New ShowChoice("Select UOM", ShowChoice.FORM_MODE.LIST_MODE, UOMs, "UOMID", "UOMTitle")
            MyShowChoice.ShowDialog()

            ' An empty ReturnValue means no unit was chosen, so the labels and the database stay
            ' unchanged.
            If MyShowChoice.GetResults.ReturnValue <> vbNullString Then
                lblItemUnit.Tag = MyShowChoice.GetResults.ReturnValue
                lblItemUnit.Text = MyShowChoice.GetResults.ReturnTitle

                ' ReturnValue is placed unquoted, as a numeric UOMID. The update takes effect at
                ' once, apart from any later save of the note.
                DB.Execute("UPDATE tblItemD SET ApplicableUOMID=" & MyShowChoice.GetResults.ReturnValue & " WHERE ItemDAutoID='" & Replace(ItemDAutoID, "'", "''") & "'")
            End If
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub RemoveItem(sender As Object, e As EventArgs) Handles tsmRemove.Click
        Try
            lblStatus.Text = vbNullString
            ' An empty grid has no CurrentRow, so this exit keeps the next line from failing.
            If dgvSTN.Rows.Count = 0 Then Exit Sub

            Dim MyMessageBox As New MessageBox2("Do You Really Want to Remove " & vbNewLine & " '" & dgvSTN.Item("colItemName", dgvSTN.CurrentRow.Index).Value & "'?", "Remove", MessageBox2.MessageIcons.Question)
            MyMessageBox.ShowDialog()
            If MyMessageBox.GetResults = DLLObjects.MyReturnType.Yes Then
                ' Deletes the selected line from the note's detail table by its
                ' StockTransactionDAutoID, then resets the entry controls.
                Me._STN.DeleteRow("tblStockTransactionD", dgvSTN.Item("colStockTransactionDAutoID", dgvSTN.CurrentRow.Index).Value)
                ClearDetailsControls()
            End If
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub PrintSTN(sender As Object, e As EventArgs) Handles lblPrint.Click
        Try
            ' Query 142 gets the note's key put in place of its placeholder. If no rows come back,
            ' nothing prints.
            Dim Query As String = LoadQuery.GetQuery(142)
            Query = Query.Replace("varStockTransactionMAutoID", Me._STN.KeyValue)
            Dim MySource As DataTable = DB.ExecuteQuery(Query)
            If MySource.Rows.Count = 0 Then Exit Sub

            Dim MyIndex As Integer = 1
            ' Each row's Unit is replaced by the last applicable UOM title for its item master and
            ' sub item.
            For Each Row As DataRow In MySource.Rows
                Dim MyItemApplicablePurchaseInfo As MyItemApplicablePurchase = GetItemApplicablePurchaseInfo(Row("ItemMAutoID"), Row("SubItemID"))
                Row("Unit") = MyItemApplicablePurchaseInfo.LastApplicableUOMTitle
            Next

            Dim MyDataSet As New DataSet
            ' The DataSet gets its own copy of the table, so MySource stays available for reading
            ' the header values below.
            MyDataSet.Tables.Add(MySource.Copy)

            MyReport.Generate(ReportTypes.STN, MyDataSet.Tables, CurrentUser.OrganizationID, CurrentUser.LocationID)
            ' Header placeholders are filled from the first row only, so the destination and time
            ' are taken to be the same on every row.
            MyReport.ReplaceString("VARDEPARMENTNAME", MySource.Rows(0)("Destination").ToString)
            MyReport.ReplaceString("varDateTime", Format(MySource.Rows(0)("TransactionDateTime"), "dd MMM yyyy HH:mm"))

            ' The printer is chosen by the local MAC address, the KOT print group and the STN
            ' report type.
            Dim MyPrinter As clsPrinterSettings = MyPrint40.GetPrinter(License.Info.LocalMACAddress, Print40.PRINT_GROUP.KOT, ReportTypes.STN)

            MyPrint40.Print(MyReport.GetReportString, MyPrinter)
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub ShowSTNItemMode(sender As Object, e As EventArgs) Handles lblSTNItemMode.Click
        Try
            Dim MyShowChoice As New ShowChoice("STN Item Mode", ShowChoice.FORM_MODE.LIST_MODE, _STNItemMode, "ModeID", "ModeTitle")
            MyShowChoice.ShowDialog()
            ' The label changes only on a Yes result. Tag holds the ModeID and Text holds the
            ' title.
            If MyShowChoice.GetResults.ReturnType = DLLObjects.MyReturnType.Yes Then
                Me.lblSTNItemMode.Text = MyShowChoice.GetResults.ReturnTitle
                Me.lblSTNItemMode.Tag = MyShowChoice.GetResults.ReturnValue
            End If
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub chkAllowNegativeStock_CheckStateChanged(sender As Object, e As EventArgs) Handles chkAllowNegativeStock.CheckStateChanged
        If chkAllowNegativeStock.Checked = True Then
            ' Without the access right the box is unticked again. That raises this event a second
            ' time, which reloads the items, so the Exit Sub keeps LoadItems from running twice.
            If CheckAccessRight(AppEnums.AccessRights.STN_ALLOW_NEGATIVE_STOCK) = False Then
                chkAllowNegativeStock.Checked = False : Exit Sub
            End If
        End If
        LoadItems()
    End Sub
    Private Sub LostFocusForTextBox(sender As Object, e As EventArgs) Handles txtQuantity.LostFocus
        Skin.SetHoverColor(sender, Skin20.FocusType.LostFocus)
    End Sub

    Private Sub GotFocusForTextBox(sender As Object, e As EventArgs) Handles txtQuantity.GotFocus
        Skin.SetHoverColor(sender, Skin20.FocusType.GotFocus)
    End Sub

    Private Sub CloseFormEvent(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Drops the form's references to the note and the destination location once the form
            ' has closed.
            Me._STN = Nothing
            Me._DestinationLocation = Nothing
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub CloseForm(sender As Object, e As EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub

End Class
