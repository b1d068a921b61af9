' Drives the main inventory dashboard window. On load it checks stock levels, takes the working
' date from DB.GetDateTime, sets the current location from the stored default and resets five
' report captions. Clicking the loading caption runs five report queries in turn; each stores a
' DataTable in its own field and writes its result into that caption's "[ ... ]" placeholder, and
' clicking a caption exports its table to CSV. The module-level MyLocation and the form's _MyDate
' feed every query, caption and export, and changing location clears the tables so the reports
' must be loaded again. Other labels and pictures open dialogs, several of them behind
' access-right or supervisor checks.
Imports LiveLineD20
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions
Imports QuareVik.DefaultModule

Public Class frmDashBoard

    '*****************************************************************************************
    'VARIABLE DECLARATION
    '*****************************************************************************************

    Private _BelowMinimum As New DataTable
    ''' <summary>
    ''' These tables, with _BelowMinimum above, hold the rows of the last loaded reports. The export
    ''' handlers read them, and ClearReportTitles swaps each for an empty table, so a caption click
    ''' exports nothing until the reports are loaded again.
    ''' </summary>
    Private _BelowReorder As New DataTable
    Private _NonMovingItems As New DataTable
    Private _SuspenseItem As New DataTable
    Private _ExpiryItem As New DataTable
    ''' <summary>
    ''' Assigned only in FormLoad from DB.GetDateTime, not from the local clock, so every query,
    ''' tooltip and export header uses the same date for as long as the form stays open, even past
    ''' midnight.
    ''' </summary>
    Private _MyDate As Date

    '*****************************************************************************************
    'CONSTRUCTOR
    '*****************************************************************************************

    Public Sub New()
        InitializeComponent()
        ' Skinning runs after InitializeComponent because it styles pnlMain, lblTitle and picLogo,
        ' which exist only once the designer code has created them.
        ApplySkin()
    End Sub

    '*****************************************************************************************
    'APPLY SKIN TO THE DASHBOARD
    '*****************************************************************************************

    Private Sub ApplySkin()
        Skin.SkinForm(Me)
        Skin.SkinPanel(pnlMain)
        Skin.SkinTitle(lblTitle)
        Skin.SkinLogo(picLogo)
    End Sub

    '*****************************************************************************************
    'FORM ON LOAD
    '*****************************************************************************************

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception skips every remaining step, so the date, location caption and report
        ' titles can stay unset; the Catch hides the wait box first so it is not left on screen.
        Try

            '<---- SHOW PLEASE WAIT ----
            ShowWait(objWaiting, True, "Please Wait ...")
            '<---- SHOW PLEASE WAIT ----

            CheckStockLevel()

            '<---- SHOW PLEASE WAIT ----
            ShowWait(objWaiting, False, "Please Wait ...")
            '<---- SHOW PLEASE WAIT ----

            _MyDate = DB.GetDateTime

            ' _MyDate must be set before ClearReportTitles runs at the end of this method, because
            ' that method builds its tooltips from _MyDate.
            Me.lblTodaysDate.Text = FormatText(_MyDate, FormatType.DateString)

            'Set Source Location from defualt settings stored in the database
            MyLocation = New LocationR(objSetting.LocalSetting.DefaultLocationAutoID)


            ' MyLocation was just rebuilt from the default location setting, so the caption shows
            ' that location, not one left over from earlier.
            Me.lblSourceLocation.Text = MyLocation.LocationTitle

            ' Caption pattern: a user titled Admin at location Main gives "DordeRo Inventory
            ' [Admin : Main]". ShowSourceLocation and ShowSettings rebuild it the same way.
            Me.Text = "DordeRo Inventory [" & CurrentUser.UserTitle & " : " & MyLocation.LocationTitle & "]"

            ' Reports are not loaded here. The captions keep their "[ ... ]" placeholder until the
            ' user clicks lblLoadingCaption.
            LoadItems()

            'Load Last Transaction date
            _StoredProcedureClass.LoadLastTransactionDates()

            'Clear Report titles.
            ClearReportTitles()

        Catch ex As Exception

            '<---- SHOW PLEASE WAIT ----
            ShowWait(objWaiting, False, "Please Wait ...")
            '<---- SHOW PLEASE WAIT ----

            ShowError(Err)

        End Try
    End Sub

    '*****************************************************************************************
    'KEY OPERATIONS
    '*****************************************************************************************

    Private Sub KeyOperations(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Handles KeyDown on the form itself, so these shortcuts depend on the form receiving key
        ' events.
        Try
            With e
                Select Case .KeyCode
                    ' The Case value is an expression: CInt(True) is -1, so Keys.Q And -1 is
                    ' Keys.Q when the modifiers equal exactly Control; otherwise CInt(False) is 0
                    ' and the value is 0, which a Q key code does not match.
                    Case Keys.Q And CInt(.Modifiers = Keys.Control)
                        'Ctrl + Q (Close Application)
                        Me.Close()
                        Exit Sub
                    ' Same pattern for Ctrl+F5. It must come before the plain F5 case, since
                    ' KeyCode is F5 with or without Control and the first matching Case wins.
                    Case Keys.F5 And CInt(.Modifiers = Keys.Control)
                        'Ctrl + F5 (Change Source Location)
                        Call ShowSourceLocation(Nothing, Nothing)
                        Exit Sub
                    ' Only the key code is tested here, so F12 opens settings whatever modifiers
                    ' are held.
                    Case Keys.F12
                        'F12 (Load POS Setting)
                        Call ShowSettings(Nothing, Nothing)
                        Exit Sub
                    ' Reached only when Control is not the sole modifier, because the Ctrl+F5 case
                    ' above takes that combination.
                    Case Keys.F5
                        Call RefreshClosingBalance(Nothing, Nothing)
                        Exit Sub
                End Select
            End With

        Catch ex As Exception
            ' Runs only if one of the called handlers throws; those handlers do not catch their
            ' own errors.
            ShowError(Err)
        End Try
    End Sub

    '*****************************************************************************************
    'CLEAR REPORT TITLES
    '*****************************************************************************************
    Private Sub ClearReportTitles()
        'Title Captions
        lblLoadingCaption.Text = "Load Reports"
        ' Each caption keeps the literal "[ ... ]" because the report loaders fill it by replacing
        ' "..." with a number. After one load the placeholder is gone, so a second load needs this
        ' reset first.
        lblMinimumLevel.Text = "Below Minimum [ ... ]"
        lblReorderLevel.Text = "Below Reorder [ ... ]"
        lblExpiryItems.Text = "Items to be Expire / Expired [ ... ]"
        lblNonMovingItems.Text = "Non Moving Items [ ... ]"
        lblSuspenseItems.Text = "Suspense Items [ ... ]"
        'ToolTips
        ttDashboard.SetToolTip(Me.lblExpiryItems, "Items to be Expire / Expired Before " & Format(_MyDate.AddDays(EXPIRY_PERIOD_DAYS), "dd MMM yyyy"))
        ' NON_MOVING_PERIOD_MONTH is passed to AddMonths, so its sign decides whether the date
        ' falls before or after _MyDate. GetNonMovingItems uses the same expression as the
        ' report's start date.
        ttDashboard.SetToolTip(Me.lblNonMovingItems, "Non Moving Items From " & Format(_MyDate.AddMonths(NON_MOVING_PERIOD_MONTH), "dd MMM yyyy"))
        'Clear All the DataTables
        _BelowMinimum = New DataTable
        _BelowReorder = New DataTable
        _ExpiryItem = New DataTable
        _NonMovingItems = New DataTable
        _SuspenseItem = New DataTable
    End Sub

    '*****************************************************************************************
    'GET ITEMS BELOW MINIMUM
    '*****************************************************************************************

    Private Sub GetItemBelowMinimumLevel()
        ' Each loader catches its own error, so one failed query does not stop LoadReports from
        ' running the others. On failure the field keeps the empty table and the caption keeps its
        ' "...".
        Try
            ' Lets the form repaint, for example the "Loading..." caption, between these
            ' synchronous queries, and lets other queued input run too.
            Application.DoEvents()
            ' This loader and GetItemBelowReorder call the same stock statement report with the
            ' date as a "dd MMM yyyy" string; the only difference is the last argument, 5 here and
            ' 4 there.
            _BelowMinimum = _MyReports.LoadStockStatementReport(Format(_MyDate, "dd MMM yyyy"), MyLocation.LocationAutoID, 5)
            ' Caption gets the row count: with 12 rows, "Below Minimum [ ... ]" becomes "Below
            ' Minimum [ 12 ]".
            lblMinimumLevel.Text = lblMinimumLevel.Text.Replace("...", _BelowMinimum.Rows.Count)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    '*****************************************************************************************
    'GET ITEMS BELOW REORDER
    '*****************************************************************************************

    Private Sub GetItemBelowReorder()
        Try
            Application.DoEvents()
            _BelowReorder = _MyReports.LoadStockStatementReport(Format(_MyDate, "dd MMM yyyy"), MyLocation.LocationAutoID, 4)
            lblReorderLevel.Text = lblReorderLevel.Text.Replace("...", _BelowReorder.Rows.Count)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    '*****************************************************************************************
    'GET ITEMS TO EXPIRE / EXPIRE
    '*****************************************************************************************

    Private Sub GetExpiryItems()
        Try
            Application.DoEvents()
            ' Unlike the stock statement calls, this report takes _MyDate as a Date value, not a
            ' formatted string.
            _ExpiryItem = _MyReports.LoadExpiryItemDetails(_MyDate, MyLocation.LocationAutoID)
            lblExpiryItems.Text = lblExpiryItems.Text.Replace("...", _ExpiryItem.Rows.Count)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    '*****************************************************************************************
    'GET NON MOVING ITEMS
    '*****************************************************************************************

    Private Sub GetNonMovingItems()
        Try
            Application.DoEvents()
            ' Passes a from date of _MyDate shifted by NON_MOVING_PERIOD_MONTH months and a to
            ' date of _MyDate, both as "dd MMM yyyy" strings, with the current location.
            _NonMovingItems = _MyReports.LoadNonMovingItems(Format(_MyDate.AddMonths(NON_MOVING_PERIOD_MONTH), "dd MMM yyyy"), Format(_MyDate, "dd MMM yyyy"), MyLocation.LocationAutoID)
            lblNonMovingItems.Text = lblNonMovingItems.Text.Replace("...", _NonMovingItems.Rows.Count)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    '*****************************************************************************************
    'GET SUSPENSE ITEMS
    '*****************************************************************************************

    Private Sub GetSuspenseItems()
        Try
            Application.DoEvents()
            'These items are not sold but transfered to 503 location of stockable item categories
            _SuspenseItem = _MyReports.LoadSuspenseItem(_MyDate, MyLocation.LocationAutoID, 503)
            ' Compute on an empty table yields no number to show, so the zero-row case writes 0
            ' directly.
            If (_SuspenseItem.Rows.Count > 0) Then
                ' This caption shows total quantity, not row count as the other four do: two rows
                ' with Quantity 2 and 3 give "Suspense Items [ 5 ]".
                lblSuspenseItems.Text = lblSuspenseItems.Text.Replace("...", _SuspenseItem.Compute("SUM(Quantity)", ""))
            Else
                lblSuspenseItems.Text = lblSuspenseItems.Text.Replace("...", 0)
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    '*****************************************************************************************
    'SOURCE LOCATION
    '*****************************************************************************************

    Private Sub ShowSourceLocation(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSourceLocation.Click

        ' A VB string compared with "=" to Nothing is also true for an empty string, so a
        ' cancelled or blank selection leaves the location unchanged.
        Dim LocationAutoID As String = SelectLocation(MyLocation.LocationAutoID)
        If (LocationAutoID = Nothing) Then Exit Sub

        'Set Source Location from Selected by user from the location list
        MyLocation = New LocationR(LocationAutoID)
        Me.lblSourceLocation.Text = DefaultModule.MyLocation.LocationTitle
        Me.Text = "DordeRo Inventory [" & CurrentUser.UserTitle & " : " & MyLocation.LocationTitle & "]"

        ' Clears the tables and counts of the previous location, so no caption or export shows
        ' data for a location other than the one now selected.
        ClearReportTitles()
    End Sub

    '*****************************************************************************************
    'SHOW ABOUT
    '*****************************************************************************************

    Private Sub ShowAbout(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.Click
        Dim objAbout As New About
        objAbout.ShowDialog()
    End Sub

    '*****************************************************************************************
    'SHOW SETTINGS
    '*****************************************************************************************

    Private Sub ShowSettings(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSettings.Click
        'Check User Permission and show Admin Doors Event form.
        Dim objAuthentication As New Authentication(380, True)
        ' The dialog is modal; GetResults is read only after it closes.
        objAuthentication.ShowDialog()
        ' Only a supervisor grant opens the settings; Cancel and every other result stop here.
        If (objAuthentication.GetResults.ReturnType <> MyReturnType.SupervisorRightGiven) Then Exit Sub

        Dim objfrmSetting As New frmSetting
        objfrmSetting.ShowDialog()

        ' Re-reads MyLocation after the settings dialog, so the captions show whatever location it
        ' holds now. Loaded report tables are not cleared here, unlike in ShowSourceLocation.
        Me.lblSourceLocation.Text = DefaultModule.MyLocation.LocationTitle
        Me.Text = "DordeRo Inventory [" & CurrentUser.UserTitle & " : " & MyLocation.LocationTitle & "]"
    End Sub

    '*****************************************************************************************
    'LOAD PURCHASE
    '*****************************************************************************************

    Private Sub LoadPurchase(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadPurchaseForm.Click
        ' For any other location category the click does nothing and shows no message.
        If MyLocation.LocationCategoryID = AppEnums.LOCATION_CATEGORY.WAREHOUSE_OR_GODOWN Then
            Dim objPurchase As New frmPurchase
            objPurchase.ShowDialog()
        End If
    End Sub

    '*****************************************************************************************
    'LOAD STN
    '*****************************************************************************************

    Private Sub LoadSTN(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadSTN.Click
        Dim objSTN As New frmSTN
        objSTN.ShowDialog()
    End Sub

    '*****************************************************************************************
    'MANAGE ITEMS
    '*****************************************************************************************

    Private Sub ShowManageItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadManageItems.Click
        Try
            Dim objItemManagement As New ItemManagement(AppEnums.ITEMPOSMODE.DORDERO_INVENTORY)
            objItemManagement.ShowDialog()
            ' Reloads items through the same LoadItems call FormLoad makes, so changes made in the
            ' item dialog are picked up once it closes.
            LoadItems()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    '*****************************************************************************************
    'MANAGE STOCK LEVELS
    '*****************************************************************************************

    Private Sub ShowManageStockLevels(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadManageStockLevels.Click
        Dim objStockLevel As New frmStockLevel
        objStockLevel.ShowDialog()
    End Sub

    '*****************************************************************************************
    'STOCK AUDIT
    '*****************************************************************************************

    Private Sub ShowStockAudit(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadStockAudit.Click
        'Check User Permission
        Dim objAuthentication As New Authentication(540, False)
        objAuthentication.ShowDialog()
        ' As for the settings, only a SuperVisor result opens the audit. Cancel and every other
        ' result return.
        If (objAuthentication.GetResults.ReturnType <> MyReturnType.SuperVisor) Then Return

        Dim objStockAudit As New frmStockAudit
        objStockAudit.ShowDialog()

    End Sub

    '*****************************************************************************************
    'STOCK ANALYSIS
    '*****************************************************************************************

    Private Sub ShowStockAnalysis(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadStockAnalysis.Click
        Dim objStockAnalysis As New frmStockAnalysis
        objStockAnalysis.ShowDialog()
    End Sub

    '*****************************************************************************************
    'CONTACTS MANAGER
    '*****************************************************************************************

    Private Sub ShowContactManager(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLoadContactManager.Click
        ' When the access check returns False the handler ends without opening anything.
        If (ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.MANAGE_CONTACTS, False, False) = False) Then Exit Sub

        Dim objContactsManager As New Form
        objContactsManager = New ContactsManager(LiveLineD20.clsContactManager.ContactSubType.SUPPLIER)
        objContactsManager.ShowDialog()

        ' Runs only after the modal contacts dialog closes. ShowAccount later reads its supplier
        ' list from objBuffer.GetSuppliers.
        objBuffer.Refresh()

    End Sub

    '*****************************************************************************************
    'SHOW LOCATION
    '*****************************************************************************************

    Private Sub ShowLocation(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLoadLocation.Click
        Dim objLocation As New frmLocationDetails
        objLocation.ShowDialog()
    End Sub

    '*****************************************************************************************
    'SHOW PURCHASE REPORTS
    '*****************************************************************************************

    Private Sub ShowPurchaseReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadPurchaseReport.Click
        ' Two gates apply in order: the access right first, then the warehouse or godown location
        ' category.
        If (ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.PURCHASE_DETAILS_REPORTS, False, False) = False) Then Exit Sub

        If MyLocation.LocationCategoryID = AppEnums.LOCATION_CATEGORY.WAREHOUSE_OR_GODOWN Then
            Dim objPurchaseReport As New frmPurchaseReport
            objPurchaseReport.ShowDialog()
        End If

    End Sub

    '*****************************************************************************************
    'SHOW STN REPORT
    '*****************************************************************************************

    Private Sub ShowSTNReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadSTNReport.Click
        If (ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.STN_REPORTS, False, False) = False) Then Exit Sub

        Dim objReports As New frmStockReport
        objReports.ShowDialog()
    End Sub

    '*****************************************************************************************
    'BILL OF MATERIAL
    '*****************************************************************************************

    Private Sub ShowBillOfMaterial(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadBOM.Click
        Dim objBOM As New frmIngredient
        objBOM.ShowDialog()
    End Sub

    '*****************************************************************************************
    'GET EXPORT TO CSV
    '*****************************************************************************************

    Private Sub ExportToCSVMinimumLevelItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMinimumLevel.Click
        ' A zero row count means the report was not loaded, failed, or found nothing; in all three
        ' cases the click is ignored.
        If (_BelowMinimum.Rows.Count = 0) Then Exit Sub
        ' File name example: at location Main this writes "Stock Statement @ Main [Items Below
        ' Minimum].CSV". The header carries the location title and the _MyDate line.
        DB.ExportCSV(_BelowMinimum, "Stock Statement @ " & MyLocation.LocationTitle & " [Items Below Minimum].CSV", "Stock Statement @ " & MyLocation.LocationTitle, " [Items Below Minimum] As on " & Format(_MyDate, "dd MMM yyyy") & vbNewLine, True, True, True)
    End Sub
    Private Sub ExportToCSVReorderLevelItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReorderLevel.Click
        If (_BelowReorder.Rows.Count = 0) Then Exit Sub
        ' Same layout as the minimum-level export, with "[Items Below Reorder]" in the file name
        ' and header.
        DB.ExportCSV(_BelowReorder, "Stock Statement @ " & MyLocation.LocationTitle & " [Items Below Reorder].CSV", "Stock Statement @ " & MyLocation.LocationTitle, " [Items Below Reorder] As on " & Format(_MyDate, "dd MMM yyyy") & vbNewLine, True, True, True)
    End Sub
    Private Sub ExportToCSVExpiryItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExpiryItems.Click
        If (_ExpiryItem.Rows.Count = 0) Then Exit Sub
        ' The header states a range from _MyDate to eight days after it, written out here rather
        ' than taken from EXPIRY_PERIOD_DAYS.
        DB.ExportCSV(_ExpiryItem, "Expiry Items @ " & MyLocation.LocationTitle & ".CSV", "Expiry Items @ " & MyLocation.LocationTitle, "Between " & Format(_MyDate, "dd MMM yyyy") & " - " & Format(_MyDate.AddDays(8), "dd MMM yyyy") & vbNewLine, True, True, True)
    End Sub
    Private Sub ExportToCSVNonMovingItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblNonMovingItems.Click
        If (_NonMovingItems.Rows.Count = 0) Then Exit Sub
        ' The header range starts three months before _MyDate, written out here with
        ' AddMonths(-3).
        DB.ExportCSV(_NonMovingItems, "Non Moving Items @ " & MyLocation.LocationTitle & ".CSV", "Non Moving Items @ " & MyLocation.LocationTitle, "Between " & Format(CDate(_MyDate).AddMonths(-3), "dd MMM yyyy") & " - " & Format(_MyDate, "dd MMM yyyy") & vbNewLine, True, True, True)
    End Sub
    Private Sub ExportToCSVSuspenseItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSuspenseItems.Click
        If (_SuspenseItem.Rows.Count = 0) Then Exit Sub
        ' The header uses the same fixed three-month range as the non-moving export. The table
        ' itself comes from GetSuspenseItems.
        DB.ExportCSV(_SuspenseItem, "Suspense Items @ " & MyLocation.LocationTitle & ".CSV", "Suspense Items @ " & MyLocation.LocationTitle, "Between " & Format(_MyDate.AddMonths(-3), "dd MMM yyyy") & " - " & Format(_MyDate, "dd MMM yyyy") & vbNewLine, True, True, True)
    End Sub

    '*****************************************************************************************
    'REFRESH CLOSING BALANCE
    '*****************************************************************************************

    Private Sub RefreshClosingBalance(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRefresh.Click
        ' The wait box is hidden on both the success path and the Catch path, so a failed update
        ' does not leave it on screen.
        Try


            '<---- SHOW PLEASE WAIT ----
            ShowWait(objWaiting, True, "Please Wait ...")
            '<---- SHOW PLEASE WAIT ----

            '<---- UPDATE STOCK ----
            objWaiting.SetMessage = "Updating Stock...Please Wait..."
            ' Only updates stock. Report counts already shown are not reloaded; the user must
            ' click the loading caption for fresh numbers.
            _StoredProcedureClass.UpdateStock20("", "", 0)
            '<---- UPDATE STOCK ----

            '<---- SHOW PLEASE WAIT ----
            ShowWait(objWaiting, False, "Please Wait ...")
            '<---- SHOW PLEASE WAIT ----

        Catch ex As Exception

            '<---- SHOW PLEASE WAIT ----
            ShowWait(objWaiting, False, "Please Wait ...")
            '<---- SHOW PLEASE WAIT ----

            ShowError(Err)

        End Try
    End Sub

    Private Sub tmrRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call RefreshClosingBalance(Nothing, Nothing)
    End Sub

    '*****************************************************************************************
    'LOAD REPORTS
    '*****************************************************************************************

    Private Sub LoadReports(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoadingCaption.Click
        ' Must come first: it restores the "..." placeholders that the loaders replace and empties
        ' the tables, so a report that fails now shows "..." rather than an old count.
        ClearReportTitles()
        lblLoadingCaption.Text = "Loading..."

        GetItemBelowMinimumLevel()
        GetItemBelowReorder()
        GetExpiryItems()
        GetNonMovingItems()
        GetSuspenseItems()


        ' Restored once all five loaders return, since each handles its own errors and none can
        ' skip this line.
        lblLoadingCaption.Text = "Load Reports"
    End Sub

    '*****************************************************************************************
    'SHOW ACCOUNT
    '*****************************************************************************************

    Private Sub ShowAccount(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLoadAccount.Click
        If (ApplicationEssential.CheckAccessRight(AppEnums.AccessRights.MANAGE_ACCOUNTS, False, False) = False) Then Exit Sub

        ' Passes the supplier table from objBuffer plus the names of its ID, title and
        ' membership-number columns for the account form to use.
        Dim objAccount As New Accounts(objBuffer.GetSuppliers, "ContactManagerAutoID", "ContactTitle", "MembershipNumber")
        objAccount.ShowDialog()
    End Sub
    Private Sub ShowUnitOfMesurement(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLoadUOM.Click
        Dim objUOM As New frmUOM
        objUOM.ShowDialog()
    End Sub

    '*****************************************************************************************
    'CLOSE APPLICATION
    '*****************************************************************************************

    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExit.Click
        Me.Close()
    End Sub

    Private Sub picLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objAbout As New About
        objAbout.ShowDialog()
    End Sub
End Class
