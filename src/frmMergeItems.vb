' Lets a user pick two stock item detail records and merge the first into the second. Invoice,
' purchase and stock transaction lines are rewritten to point at the surviving item, and then the
' merged item's stock levels and detail row are deleted. The item list is loaded once into _Items.
' The two selection labels keep the chosen ItemDAutoID in Tag and the item name in Text.
' MergeItems reads those tags and looks the rows up in _Items. It refuses identical or audited
' items, runs the rewrite as one batch, recalculates closing balances per location, then reloads
' the list.
Imports System.Data.SqlClient
Imports LiveLineD20
Imports LiveLineD20.MessageBox2
Imports LiveLineD20.ShowChoice
Imports LiveLineD20.Skin20
Imports System.Text

Public Class frmMergeItems
    ''' <summary>
    ''' Holds the most recently built SQL text, reused by every step of the merge.
    ''' </summary>
    Private _MySQL As String = Nothing
    ''' <summary>
    ''' Cached item list, used both as the picker's data source and for the row lookups in
    ''' MergeItems, so it must carry the ID, name, code, group and category columns the merge reads.
    ''' </summary>
    Private _Items As DataTable

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ApplySkin()

    End Sub

    Private Sub ApplySkin()
        DLLObjects.Skin.SkinForm(Me)
        DLLObjects.Skin.SkinTitle(lblTitle)
        DLLObjects.Skin.SkinPanel(pnlStockTransaction)
    End Sub

    ''' <summary>
    ''' Shortcuts mirror the label clicks, and passing the label as sender is what makes SelectItems
    ''' write into that label: F6 picks the item to merge away, F7 the item it merges into.
    ''' </summary>
    Private Sub KeyOperations(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    MergeItems(Nothing, Nothing)
                Case Keys.F6
                    SelectItems(lblItemToMerge, Nothing)
                Case Keys.F7
                    SelectItems(lblItemMergeWith, Nothing)
                Case Keys.Escape
                    Close()
            End Select
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub frmMergeItems_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            PopulateItem()
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Called on load and again after a successful merge, so the deleted item disappears from the
    ''' picker.
    ''' </summary>
    Private Sub PopulateItem()
        _MySQL = DLLObjects.LoadQuery.GetQuery(86)
        _Items = DLLObjects.DB.ExecuteQuery(_MySQL)
    End Sub

    Private Sub MergeItems(sender As Object, e As EventArgs) Handles lblSelect.Click
        Try
            ' An empty Tag means that side has not been chosen yet, so the merge quietly does
            ' nothing.
            If lblItemMergeWith.Tag = Nothing Then Exit Sub
            If lblItemToMerge.Tag = Nothing Then Exit Sub

            Dim dialogue As New MessageBox2("Are you sure you want to merge item '" & lblItemToMerge.Text & "' with item '" & lblItemMergeWith.Text & "'",
                                            "Merge Items", MessageBox2.MessageIcons.Question, True, 5, Nothing, False)
            dialogue.ShowDialog()
            ' Only a NoResult answer cancels; any other result continues.
            If dialogue.GetResults = DLLObjects.MyReturnType.NoResult Then Exit Sub

            ' The identical-item check runs only after confirmation; the wait indicator is hidden
            ' before the error is shown.
            If lblItemMergeWith.Tag = lblItemToMerge.Tag Then
                LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")

                dialogue = New MessageBox2("Cannot Merge Same Items", "Merge Items", MessageBox2.MessageIcons.Error, True, 5, Nothing, False)
                dialogue.ShowDialog()
                Exit Sub
            End If

            ' Rows come from the cached list, not the database, and only the first match is used;
            ' if either lookup finds nothing the merge stops silently.
            Dim StockD As DataRow() = _Items.Select("ItemDAutoID='" & QuoteText(lblItemToMerge.Tag) & "'")
            Dim StockW As DataRow() = _Items.Select("ItemDAutoID='" & QuoteText(lblItemMergeWith.Tag) & "'")
            If StockD.Length = 0 Then Exit Sub
            If StockW.Length = 0 Then Exit Sub

            ' An item with any non-deleted audit row for its master ID and sub-item cannot be
            ' merged; the same check follows for the target item.
            _MySQL = "SELECT * FROM tblStockAudit WHERE IsDeleted=0 AND ItemMAutoID='" & QuoteText(StockD(0)("ItemMAutoID")) & "' AND SubItemID=" & StockD(0)("SubItemID") & ""
            Dim AuditTable As DataTable = DLLObjects.DB.ExecuteQuery(_MySQL, True)
            If Not AuditTable.Rows.Count = 0 Then
                LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                dialogue = New MessageBox2("Cannot Merge Audited Item " & vbNewLine & lblItemToMerge.Text, "Merge Items", MessageBox2.MessageIcons.Error, True, 5, Nothing, False)
                dialogue.ShowDialog()
                Exit Sub
            End If

            _MySQL = "SELECT * FROM tblStockAudit WHERE IsDeleted=0 AND ItemMAutoID='" & QuoteText(StockW(0)("ItemMAutoID")) & "' AND SubItemID=" & StockW(0)("SubItemID") & ""
            AuditTable = DLLObjects.DB.ExecuteQuery(_MySQL, True)
            If Not AuditTable.Rows.Count = 0 Then
                LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
                dialogue = New MessageBox2("Cannot Merge Audited Item " & vbNewLine & lblItemMergeWith.Text, "Merge Items", MessageBox2.MessageIcons.Error, True, 5, Nothing, False)
                dialogue.ShowDialog()
                Exit Sub
            End If

            LiveLine20Functions.ShowWait(objWaiting, True, "Please Wait ...")

            ' All statements are joined with semicolons and sent in one Execute call. Referencing
            ' tables are rewritten before the merged item's stock level and detail rows are
            ' deleted. For example, merging detail D (master M1, sub 2) into W (master M2, sub 1)
            ' moves every matching line from M1/2 to M2/1 and gives it W's groups.
            Dim MAuditBuilder As New StringBuilder

            ' Numeric group IDs go in unquoted via ToString, while text values are quoted through
            ' QuoteText. This table names the master ID column ItemAutoID and also receives W's
            ' name and code.
            _MySQL = "UPDATE tblInvoice30 SET InvoiceGroupID=" & StockW(0)("InvoiceGroupID").ToString & ",ItemCategoryID=" & StockW(0)("ItemCategoryID").ToString & ",ItemGroupID=" & StockW(0)("ItemGroupID").ToString &
                ",ItemSubGroupID=" & StockW(0)("ItemSubGroupID").ToString & ",ItemAutoID='" & QuoteText(StockW(0)("ItemMAutoID")) & "',ItemDAutoID='" & QuoteText(StockW(0)("ItemDAutoID")) & "',SubItemID='" & QuoteText(StockW(0)("SubItemID")) & "',FullItemName='" & QuoteText(StockW(0)("FullItemName")) & "',ItemCode='" & QuoteText(StockW(0)("ItemCode")) & "' WHERE ItemAutoID='" & QuoteText(StockD(0)("ItemMAutoID")) & "' AND SubItemID='" & QuoteText(StockD(0)("SubItemID")) & "';"
            MAuditBuilder.Append(_MySQL)

            _MySQL = "UPDATE tblPurchaseD SET ItemCategoryID=" & StockW(0)("ItemCategoryID").ToString & ",ItemGroupID=" & StockW(0)("ItemGroupID").ToString &
                ",ItemSubGroupID=" & StockW(0)("ItemSubGroupID").ToString & ",ItemMAutoID='" & QuoteText(StockW(0)("ItemMAutoID")) & "',ItemDAutoID='" & QuoteText(StockW(0)("ItemDAutoID")) & "',SubItemID='" & QuoteText(StockW(0)("SubItemID")) & "',ItemName='" & QuoteText(StockW(0)("FullItemName")) & "' WHERE ItemMAutoID='" & QuoteText(StockD(0)("ItemMAutoID")) & "' AND SubItemID='" & QuoteText(StockD(0)("SubItemID")) & "';"
            MAuditBuilder.Append(_MySQL)

            _MySQL = "UPDATE tblStockTransactionD SET ItemCategoryID=" & StockW(0)("ItemCategoryID").ToString & ",ItemGroupID=" & StockW(0)("ItemGroupID").ToString &
                ",ItemSubGroupID=" & StockW(0)("ItemSubGroupID").ToString & ",ItemMAutoID='" & QuoteText(StockW(0)("ItemMAutoID")) & "',ItemDAutoID='" & QuoteText(StockW(0)("ItemDAutoID")) & "',SubItemID='" & QuoteText(StockW(0)("SubItemID")) & "' WHERE ItemMAutoID='" & QuoteText(StockD(0)("ItemMAutoID")) & "' AND SubItemID='" & QuoteText(StockD(0)("SubItemID")) & "';"
            MAuditBuilder.Append(_MySQL)

            ' The merged item's stock levels are discarded, not added to the target; the target's
            ' balances are recalculated after the batch.
            _MySQL = "DELETE FROM tblStockLevel WHERE ItemDAutoID='" & QuoteText(StockD(0)("ItemDAutoID")) & "';"
            MAuditBuilder.Append(_MySQL)

            _MySQL = "DELETE FROM tblItemD WHERE ItemDAutoID='" & QuoteText(StockD(0)("ItemDAutoID")) & "';"
            MAuditBuilder.Append(_MySQL)

            _MySQL = MAuditBuilder.ToString
            DLLObjects.DB.Execute(_MySQL, True)

            ' Once its detail is gone, the master row is deleted too if no other non-deleted
            ' details remain under it.
            _MySQL = "SELECT * FROM tblItemD WHERE IsDeleted=0 AND ItemMAutoID='" & QuoteText(StockD(0)("ItemMAutoID")) & "'"
            Dim DetailItems As DataTable = DLLObjects.DB.ExecuteQuery(_MySQL, True)
            If DetailItems.Rows.Count = 0 Then
                _MySQL = "DELETE FROM tblItemM WHERE ItemMAutoID='" & QuoteText(StockD(0)("ItemMAutoID")) & "'"
                DLLObjects.DB.Execute(_MySQL, True)
            End If

            '-------------------------------------------------------------------------------------------------------------------------------------------
            'Update locations with closing balance
            Dim SQL As String = "SELECT LocationAutoID FROM tblLocation WHERE IsDeleted=0"
            Dim tblLocations As DataTable = DLLObjects.DB.ExecuteQuery(SQL, True)
            ' Closing balance is recalculated for the surviving item at every non-deleted
            ' location, with Date.MinValue as the date argument.
            For Each dRow As DataRow In tblLocations.Rows
                Dim _LocationR As New LocationR(dRow("LocationAutoID").ToString)
                _StoredProcedureClass.UpdateClosingBalance(_LocationR, CStr(StockW(0)("ItemMAutoID")), CInt(StockW(0)("SubItemID")), Date.MinValue)
            Next
            '---------------------------------------------------------------------------------------------------------------------------------------------
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")

            dialogue = New MessageBox2("Items Merged Sucessfully", "Merge Items", MessageBox2.MessageIcons.Information, False, 5, Nothing, False)
            dialogue.ShowDialog()

            ' Reloading and clearing both labels forces a fresh selection before the next merge.
            PopulateItem()
            lblItemMergeWith.Tag = Nothing : lblItemToMerge.Tag = Nothing
            lblItemMergeWith.Text = "Select" : lblItemToMerge.Text = "Select"

        Catch ex As Exception
            ' Hides the wait indicator so it is not left on screen when an error interrupts the
            ' batch.
            LiveLine20Functions.ShowWait(objWaiting, False, "Please Wait ...")
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' The sender is the clicked label, or the label passed in by KeyOperations. Its Tag and Text
    ''' are set late-bound from the picker result, and cancelling leaves the label unchanged.
    ''' </summary>
    Private Sub SelectItems(sender As Object, e As EventArgs) Handles lblItemMergeWith.Click, lblItemToMerge.Click
        Try
            Dim ItemSelect As New ShowChoice("Select Item", FORM_MODE.DATA_SELECT, _Items, "ItemDAutoID", "FullItemName",
                                             True, True, Nothing, False, Nothing, Nothing)
            ItemSelect.ShowDialog()

            If ItemSelect.GetResults.ReturnType = DLLObjects.MyReturnType.ResultData Then
                sender.Tag = ItemSelect.GetResults.ReturnValue
                sender.Text = ItemSelect.GetResults.ReturnTitle
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CloseForm(sender As Object, e As EventArgs) Handles lblExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, for example A'B
    ''' becomes A''B.
    ''' </summary>
    Private Shared Function QuoteText(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
End Class
