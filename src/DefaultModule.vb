' Holds application-wide shared state (settings, report, print and waiting objects, the item
' table, layout width totals) together with the helper routines the forms call. StartApplication
' builds the shared objects and then blocks on the dashboard. LoadItems fills dtItems, which
' SetItemInfo and GetItemRow later read. The purchase-unit lookups query the database and write
' into module-level structures that they then return. CheckStockLevel carries stock rows from the
' previous fiscal year into the current one. Failures are reported through ShowError, and the
' routine then returns a default or the shared value left from an earlier call.
Imports System.Data.SqlClient
Imports System.Text
Imports LiveLineD20.LiveLine20Functions

Module DefaultModule
    Public Const TABLE_NAME As String = "tblPurchaseM"
    Public Const DEMO_COUNT As Integer = 3000
    Public objSetting As Settings
    Public MyReport As LiveLineD20.Report30
    Public MyPrint40 As LiveLineD20.Print40
    Public objWaiting As LiveLineD20.Waiting
    Public MyLocation As LocationR
    Public MyGreen As Color = Color.FromArgb(255, 28, 181, 32)
    Public MyRed As Color = Color.FromArgb(255, 223, 58, 58)
    Public MyYellow As Color = Color.FromArgb(255, 255, 254, 238)
    Public MyWhite As Color = Color.FromArgb(255, 255, 255, 255)
    Public objBuffer As New Buffer
    ''' <summary>
    ''' MyFirstDate is the common starting value for LastTransactionDate and LastAuditDate.
    ''' </summary>
    Public MyFirstDate As DateTime = CDate("01 Jan 1800")
    Public LastTransactionDate As DateTime = MyFirstDate
    Public LastAuditDate As DateTime = MyFirstDate
    Public EXPIRY_PERIOD_DAYS As Integer = 8
    Public NON_MOVING_PERIOD_MONTH As Integer = -3
    Public _ReadOnly As Boolean = False
    Public _StoredProcedureClass As New StoredProcedureClass
    Public _MyReports As New MyReports
    Public _Enivornment As New InventoryEnvironment
    ''' <summary>
    ''' The path ends with a directory separator, so a file name can be appended to it directly.
    ''' </summary>
    Public _MyPath As String = IO.Path.Combine(Application.StartupPath, "Environment") & IO.Path.DirectorySeparatorChar
    ''' <summary>
    ''' SetItemInfo overwrites this field and returns it; because MyItem is a structure, callers
    ''' receive a copy.
    ''' </summary>
    Public MyItemInfo As MyItem = Nothing
    Public dtItems As New DataTable
    ''' <summary>
    ''' The order matters: print, report and waiting objects come first, then settings keyed by the
    ''' local MAC address, then the version update, and finally the dashboard. Because the dashboard
    ''' is modal, this sub returns only when it closes.
    ''' </summary>
    Public Sub StartApplication()
        Try
            MyPrint40 = New LiveLineD20.Print40
            MyReport = New LiveLineD20.Report30(LiveLineD20.DLLObjects.DB.SqlConnection, LiveLineD20.DLLObjects.ApplicationInfo.ApplicationAutoID)
            objWaiting = New LiveLineD20.Waiting()
            objSetting = New Settings(LiveLineD20.DLLObjects.License.Info.LocalMACAddress)
            ' If the local setting has no ID yet, the settings dialog is shown modally before
            ' startup continues.
            If objSetting.LocalSetting.SettingLAutoID = Nothing Then
                Dim MyViewer As New frmSetting
                MyViewer.ShowDialog()
            End If
            ' Reads the file version attribute of the running assembly; indexing (0) throws when
            ' that attribute is absent, and the Catch below handles it.
            LiveLineD20.DLLObjects.DB.UpdateVersion(CType(System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyFileVersionAttribute), False)(0), System.Reflection.AssemblyFileVersionAttribute).Version)
            Dim Canvas As New frmDashBoard
            Canvas.ShowDialog()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the value picked in the location chooser, or Nothing if an error occurs. Apostrophes
    ''' in the skipped ID are doubled so the ID can sit inside a SQL string literal.
    ''' </summary>
    Public Function SelectLocation(SkipLocationAutoID As String) As String
        Try
            Dim dtLocation As New DataTable
            ' VB treats Nothing and "" as equal here, so an empty ID also loads every non-deleted
            ' location.
            If SkipLocationAutoID = Nothing Then
                dtLocation = LiveLineD20.DLLObjects.DB.LoadDataTable("SELECT * FROM tblLocation WHERE IsDeleted=0")
            Else
                dtLocation = LiveLineD20.DLLObjects.DB.LoadDataTable("SELECT * FROM tblLocation WHERE IsDeleted=0 AND LocationAutoID<>'" & Replace(SkipLocationAutoID, "'", "''") & "'")
            End If
            Dim FormLoad As New LiveLineD20.ShowChoice("Select Location", LiveLineD20.ShowChoice.FORM_MODE.Normal, dtLocation, "LocationAutoID", "LocationTitle", True, True, Nothing, False, Nothing, Nothing)
            FormLoad.ShowDialog()
            Return FormLoad.GetResults.ReturnValue
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Loads stored query 147, keeps only the rows with PriceListTitleID=0, and gives each row a
    ''' fresh GUID in a new ItemAutoID column. The GUIDs are regenerated on every call, so an
    ''' ItemAutoID kept from an earlier load no longer matches after a reload.
    ''' </summary>
    Public Sub LoadItems()
        Dim strQuery As String = LiveLineD20.DLLObjects.LoadQuery.GetQuery(147)
        dtItems = LiveLineD20.DLLObjects.DB.ExecuteQuery(strQuery, True)
        dtItems = LiveLineD20.DLLObjects.DB.FilterDataTable(dtItems, "PriceListTitleID=0", "")
        Dim drPercentage As DataRow
        dtItems.Columns.Add("ItemAutoID")
        For Each drPercentage In dtItems.Rows
            drPercentage("ItemAutoID") = Guid.NewGuid().ToString.Replace("'", "´")
        Next
    End Sub
    Public Structure MyItem
        Public AutoID As String
        Public Title As String
    End Structure
    ''' <summary>
    ''' Shows the item chooser over dtItemsStock when one is passed, otherwise over the shared
    ''' dtItems (rebuilt first when bRefresh is True). A ReturnType of 3 fills AutoID and Title from
    ''' the choice; any other value clears both. After an exception, the previous MyItemInfo is
    ''' returned unchanged.
    ''' </summary>
    Public Function SetItemInfo(Optional bRefresh As Boolean = False, Optional dtItemsStock As DataTable = Nothing, Optional FilterString As String = Nothing) As MyItem
        Try
            If bRefresh Then
                LoadItems()
            End If
            Dim FormLoad As LiveLineD20.ShowChoice
            If Not dtItemsStock Is Nothing Then
                FormLoad = New LiveLineD20.ShowChoice("Select Item", LiveLineD20.ShowChoice.FORM_MODE.Normal, dtItemsStock, "ItemAutoID", "FullItemName", True, True, Nothing, False, FilterString, Nothing)
            Else
                FormLoad = New LiveLineD20.ShowChoice("Select Item", LiveLineD20.ShowChoice.FORM_MODE.Normal, dtItems, "ItemAutoID", "FullItemName", True, True, Nothing, False, FilterString, Nothing)
            End If
            FormLoad.ShowDialog()
            Dim MyChoice = FormLoad.GetResults
            If MyChoice.ReturnType = 3 Then
                MyItemInfo.AutoID = FormLoad.GetResults.ReturnValue
                MyItemInfo.Title = FormLoad.GetResults.ReturnTitle
            Else
                MyItemInfo.AutoID = Nothing
                MyItemInfo.Title = Nothing
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return MyItemInfo
    End Function
    ''' <summary>
    ''' A missing ID makes Select return an empty array, so (0) throws, ShowError runs, and the
    ''' function returns Nothing.
    ''' </summary>
    Public Function GetItemRow(ItemAutoID As String) As DataRow
        Try
            Return dtItems.Select("ItemAutoID='" & ItemAutoID & "'")(0)
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Builds an eight-digit year ID for a year that starts in April. For example, 15 Feb 2024
    ''' falls before April and gives "20232024", while 10 Apr 2024 gives "20242025". On error the
    ''' result stays Nothing.
    ''' </summary>
    Public Function GetYearID(MyDate As Date) As String
        GetYearID = Nothing
        Try
            If MyDate.Month < 4 Then
                GetYearID = Format(MyDate.AddYears(-1), "yyyy") & Format(MyDate, "yyyy")
            Else
                GetYearID = Format(MyDate, "yyyy") & Format(MyDate.AddYears(1), "yyyy")
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Function
    Public Structure MyItemApplicablePurchase
        Dim LastApplicableUOMID As Integer
        Dim LastApplicableUOMTitle As String
    End Structure
    ''' <summary>
    ''' Shared result structure; GetItemApplicablePurchaseInfo overwrites it on each call and
    ''' returns a copy.
    ''' </summary>
    Public MyItemApplicablePurchaseInformation As MyItemApplicablePurchase
    ''' <summary>
    ''' First looks for the ApplicableUOMID set on the item's non-deleted detail row. Only if none
    ''' is found does it fall back to units used in past purchases. A UOMID of -1 means neither
    ''' source gave a unit.
    ''' </summary>
    Public Function GetItemApplicablePurchaseInfo(ItemMAutoID As String, SubItemID As Integer) As MyItemApplicablePurchase
        Dim MyReader As SqlDataReader
        Dim LastPurchaseUOMID As Integer = -1
        Dim strQuery As String
        Dim LastPurchaseUOMTitle As String = Nothing
        Try
            strQuery = "SELECT ApplicableUOMID,UOMTitle FROM tblItemD INNER JOIN ST_UOM ON ST_UOM.IsDeleted=0 AND tblItemD.IsDeleted=0 AND tblItemD.ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND SubItemID=" & SubItemID & " AND tblItemD.ApplicableUOMID=ST_UOM.UOMID INNER JOIN tblItemM ON tblItemM.IsDeleted=0 AND tblItemD.ItemMAutoID=tblItemM.ItemMAutoID AND tblItemM.ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND SubItemID=" & SubItemID & ""
            MyReader = LiveLineD20.DLLObjects.DB.LoadDataReader(strQuery)
            ' Only the first row is read; a null ApplicableUOMID leaves the -1 marker in place,
            ' which triggers the fallback below.
            If MyReader.Read Then
                If Not IsDBNull(MyReader("ApplicableUOMID")) Then
                    LastPurchaseUOMID = MyReader("ApplicableUOMID")
                    LastPurchaseUOMTitle = MyReader("UOMTitle")
                End If
            End If
            MyReader.Close()
            If LastPurchaseUOMID = -1 Then
                ' The grouped query yields one row per unit used on purchases of this item; only
                ' the first row the reader returns is taken.
                strQuery = "SELECT MAX(PurchaseNumber),ApplicableUOMID,UOMTitle FROM tblPurchaseM INNER JOIN tblPurchaseD ON tblPurchaseD.IsDeleted=0 AND tblPurchaseM.IsDeleted=0 AND ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND SubItemID=" & SubItemID & " AND tblPurchaseM.PurchaseMAutoID=tblPurchaseD.PurchaseMAutoID INNER JOIN ST_UOM ON ST_UOM.IsDeleted=0 AND tblPurchaseD.ApplicableUOMID=ST_UOM.UOMID GROUP BY ApplicableUOMID,UOMTitle"
                MyReader = LiveLineD20.DLLObjects.DB.LoadDataReader(strQuery)
                If MyReader.Read Then
                    If Not IsDBNull(MyReader("ApplicableUOMID")) Then
                        LastPurchaseUOMID = MyReader("ApplicableUOMID")
                        LastPurchaseUOMTitle = MyReader("UOMTitle").ToString
                    End If
                End If
            End If
            MyReader.Close()
            ' These lines are skipped if an exception occurs, so the structure then keeps whatever
            ' an earlier call stored.
            MyItemApplicablePurchaseInformation.LastApplicableUOMID = LastPurchaseUOMID
            MyItemApplicablePurchaseInformation.LastApplicableUOMTitle = LastPurchaseUOMTitle
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return MyItemApplicablePurchaseInformation
    End Function
    Public Structure MyLastItemPurchaseUnit
        Dim LastPurchaseUOMID As Integer
        Dim LastPurchaseUOMTitle As String
    End Structure
    Public MyLastItemPurchaseUnitInformation As MyLastItemPurchaseUnit
    ''' <summary>
    ''' Finds the purchase unit from purchases of this item and sub-item dated up to and including
    ''' ToDate. The cutoff is the day after ToDate, written as a date with no time, so ToDate 31 Mar
    ''' 2024 15:00 becomes '01 Apr 2024' and every purchase on 31 Mar counts. It returns -1 and
    ''' Nothing when no row matches.
    ''' </summary>
    Public Function GetItemLastPurchaseUnitInfo(ItemMAutoID As String, SubItemID As Integer, ToDate As DateTime) As MyLastItemPurchaseUnit
        Dim MyReader As SqlDataReader
        Dim LastPurchaseUOMID As Integer = -1
        Dim LastPurchaseUOMTitle As String = Nothing
        Dim strQuery As String
        Try
            ' Only the first group row the reader returns is used, in the same way as the fallback
            ' query above.
            strQuery = "SELECT MAX(PurchaseNumber),PurchaseItemUnitID,UOMTitle FROM tblPurchaseM INNER JOIN tblPurchaseD ON tblPurchaseM.IsDeleted=0 AND tblPurchaseD.IsDeleted=0 AND ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND SubItemID=" & SubItemID & " AND PurchaseDate<'" & Format(ToDate.AddDays(1), "dd MMM yyyy") & "' AND tblPurchaseM.PurchaseMAutoID=tblPurchaseD.PurchaseMAutoID INNER JOIN ST_UOM ON ST_UOM.IsDeleted=0 AND tblPurchaseD.PurchaseItemUnitID=ST_UOM.UOMID GROUP BY PurchaseItemUnitID,UOMTitle"
            MyReader = LiveLineD20.DLLObjects.DB.LoadDataReader(strQuery)
            If MyReader.Read Then
                If Not IsDBNull(MyReader("PurchaseItemUnitID")) Then
                    LastPurchaseUOMID = MyReader("PurchaseItemUnitID")
                    LastPurchaseUOMTitle = MyReader("UOMTitle").ToString
                End If
            End If
            MyReader.Close()
            MyLastItemPurchaseUnitInformation.LastPurchaseUOMID = LastPurchaseUOMID
            MyLastItemPurchaseUnitInformation.LastPurchaseUOMTitle = LastPurchaseUOMTitle
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return MyLastItemPurchaseUnitInformation
    End Function
    Public Structure MyLastItemPurchase
        Dim LastPurchasedItemUOMID As Integer
        Dim LastPurchasedItemUOMTitle As String
        Dim LastPurchasedPrice As Double
    End Structure
    Public MyLastItemPurchaseInfo As MyLastItemPurchase
    ''' <summary>
    ''' Takes the single purchase line with the highest SerialNumber for this item, skipping lines
    ''' whose ReferenceTypeID is 1.
    ''' </summary>
    Public Function GetLastItemPurchaseInfo(ItemMAutoID As String, SubItemID As Integer) As MyLastItemPurchase
        Dim MyReader As SqlDataReader
        Dim strQuery As String = Nothing
        Try
            ' The vbTab pieces act as the whitespace between clauses; without them fragments such
            ' as "UOMID" and "AND" would run together.
            strQuery = "SELECT TOP 1 PurchasePrice,PurchaseItemUnitID,UOMTitle,ItemDAutoID FROM dbo.tblPurchaseD INNER JOIN ST_UOM " & vbTab & "ON  tblPurchaseD.PurchaseItemUnitID=ST_UOM.UOMID" & vbTab & "AND ST_UOM.IsDeleted=0  AND tblPurchaseD.IsDeleted=0" & vbTab & "INNER JOIN dbo.tblPurchaseM " & vbTab & " ON tblPurchaseD.PurchaseMAutoID=tblPurchaseM.PurchaseMAutoID" & vbTab & "AND tblPurchaseM.IsDeleted=0 WHERE tblPurchaseD.IsDeleted=0 AND tblPurchaseD.ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND ReferenceTypeID<>1 AND SubItemID=" & SubItemID & " ORDER BY SerialNumber DESC"
            MyReader = LiveLineD20.DLLObjects.DB.LoadDataReader(strQuery)
            If MyReader.Read Then
                MyLastItemPurchaseInfo.LastPurchasedItemUOMID = MyReader("PurchaseItemUnitID")
                MyLastItemPurchaseInfo.LastPurchasedItemUOMTitle = MyReader("UOMTitle").ToString
                ' Val reads the leading number of the price text, so a value that is not numeric
                ' becomes 0.
                MyLastItemPurchaseInfo.LastPurchasedPrice = Val(MyReader("PurchasePrice").ToString)
            Else
                ' When no row is found, only the UOMID is reset to -1; the title and price keep
                ' the values from the previous call.
                MyLastItemPurchaseInfo.LastPurchasedItemUOMID = -1
            End If
            MyReader.Close()
        Catch ex As Exception
            ShowError(Err)
        End Try
        Return MyLastItemPurchaseInfo
    End Function
    ''' <summary>
    ''' Looks up the master ID and sub-item of the given detail row, then joins every non-deleted
    ''' detail ID with the same pair using "','". For example, A, B and C give "A','B','C", which
    ''' becomes a quoted IN list once wrapped in single quotes. If the first lookup finds no row,
    ''' SubItemID stays Nothing; the second query is then built with an empty value and fails, so
    ''' ShowError runs and the result stays Nothing.
    ''' </summary>
    Public Function GetRelatedItemDAutoIDs(ItemDAutoID As String) As String
        GetRelatedItemDAutoIDs = Nothing
        Try
            Dim ItemMAutoID As String = Nothing
            Dim SubItemID As String = Nothing
            Dim MyReader As SqlDataReader
            Dim strQuery As String = "SELECT ItemMAutoID,SubItemID FROM tblItemD WHERE ItemDAutoID='" & Replace(ItemDAutoID, "'", "''") & "'"
            MyReader = LiveLineD20.DLLObjects.DB.LoadDataReader(strQuery)
            If MyReader.Read Then
                ItemMAutoID = MyReader("ItemMAutoID")
                SubItemID = MyReader("SubItemID")
            End If
            MyReader.Close()
            strQuery = "SELECT ItemDAutoID FROM tblItemD WHERE ItemMAutoID='" & Replace(ItemMAutoID, "'", "''") & "' AND SubItemID=" & SubItemID & " AND IsDeleted=0"
            MyReader = LiveLineD20.DLLObjects.DB.LoadDataReader(strQuery)
            While MyReader.Read
                ' Nothing and "" compare equal, so the separator is added only before the second
                ' and later IDs.
                If Not GetRelatedItemDAutoIDs = Nothing Then
                    GetRelatedItemDAutoIDs += "','"
                End If
                GetRelatedItemDAutoIDs &= MyReader("ItemDAutoID")
            End While
            MyReader.Close()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Function
    ''' <summary>
    ''' Width is PercentageWidth × Ratio converted to Integer. For example, 25 × 4.2 = 105: the
    ''' label gets 104 (leaving a one-pixel gap), the grid column gets 105, and the return value
    ''' XPos+105 serves as the next call's XPos. On error it returns 0.
    ''' </summary>
    Public Function SetCaptionPosition(MyLabel As Label, Ratio As Double, PercentageWidth As Integer, XPos As Integer, GridColumnName As String, dgvDataGridView As DataGridView) As Integer
        Dim nWidth As Integer
        Try
            nWidth = PercentageWidth * Ratio
            MyLabel.Width = nWidth - 1
            MyLabel.Top = 5
            MyLabel.Left = XPos
            dgvDataGridView.Columns(GridColumnName).Width = nWidth
            ' TotalWidth is never reset in this module, so it keeps growing across calls until a
            ' caller sets it back.
            TotalWidth += nWidth
            Return XPos + nWidth
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Function
    Public TotalWidth As Integer = 0
    Public MyTotalWidth As Integer = 0
    ''' <summary>
    ''' The same layout step for any control; Width, Top and Left are resolved late-bound at run
    ''' time. An object without those members throws, which is caught, and the result is 0.
    ''' MyTotalWidth grows in the same way TotalWidth does.
    ''' </summary>
    Public Function SetControlPosition(MyControl As Object, Ratio As Double, PercentageWidth As Integer, XPos As Integer) As Integer
        Dim nWidth As Integer
        Try
            nWidth = PercentageWidth * Ratio
            MyControl.Width = nWidth - 1
            MyControl.Top = 5
            MyControl.Left = XPos
            MyTotalWidth += nWidth
            Return XPos + nWidth
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Function
    Public Sub ItemMerge()
        Dim Authentication As New LiveLineD20.Authentication(380, True)
        Authentication.ShowDialog()
        ' The merge form opens only when authentication grants the supervisor right.
        If Authentication.GetResults.ReturnType = LiveLineD20.DLLObjects.MyReturnType.SupervisorRightGiven Then
            ' The item table is rebuilt, with new ItemAutoIDs, before the merge form opens.
            LoadItems()
            Dim MyViewer As New frmMergeItems
            MyViewer.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Compares previous-year stock rows with current-year rows by item, sub-item and department. A
    ''' row missing from the current year is inserted with the previous ClosingBalance as both its
    ''' opening and closing balance. An existing row gets its OpeningBalance updated from the
    ''' previous-year row. All statements run as one batch, and then UpdateStock20 is called.
    ''' </summary>
    Public Sub CheckStockLevel()
        Try
            Dim strQuery As String = Nothing
            ' The previous year's ID comes from the library's GetYearID applied to today minus one
            ' year, not from this module's GetYearID.
            strQuery = "SELECT * FROM tblStockLevel WHERE YearID='" & LiveLineD20.LiveLine20Functions.GetYearID(ApplicationEssential.MyTodaysDate.AddYears(-1), 4) & "' AND IsDeleted=0"
            Dim dtQuery As DataTable = LiveLineD20.DLLObjects.DB.ExecuteQuery(strQuery, True)
            Dim strYearID As String = LiveLineD20.LiveLine20Functions.GetYearID(ApplicationEssential.MyTodaysDate, 4)
            strQuery = "SELECT * FROM tblStockLevel WHERE YearID='" & strYearID & "' AND IsDeleted=0"
            Dim dtQueryYear As DataTable = LiveLineD20.DLLObjects.DB.ExecuteQuery(strQuery, True)
            Dim r As DataRow
            Dim dtRows() As DataRow
            Dim MyItem As StockLevel
            Dim MyStringBuilder As New StringBuilder
            For Each r In dtQuery.Rows
                ' Matches on the same item, sub-item and department in the current year's rows; an
                ' empty result means the row must be inserted.
                dtRows = dtQueryYear.Select("ItemMAutoID='" & r("ItemMAutoID").ToString & "' AND SubItemID=" & r("SubItemID") & " AND DepartmentAutoID='" & r("DepartmentAutoID").ToString & "'")
                If dtRows.Length = 0 Then
                    MyItem = New StockLevel()
                    ' Each carried-forward row gets a new GUID as its StockLevelAutoID.
                    MyItem.StockLevelAutoID = Guid.NewGuid.ToString
                    MyItem.ItemMAutoID = r("ItemMAutoID")
                    MyItem.ItemName = r("ItemName")
                    MyItem.ItemCategoryID = r("ItemCategoryID")
                    MyItem.ItemGroupID = r("ItemGroupID")
                    MyItem.ItemSubGroupID = r("ItemSubGroupID")
                    MyItem.SubItemID = r("SubItemID")
                    MyItem.DepartmentAutoID = r("DepartmentAutoID")
                    MyItem.RackReference = r("RackReference")
                    ' The previous year's closing balance becomes the new year's opening balance,
                    ' and the closing balance starts equal to it.
                    MyItem.OpeningBalance = Val(r("ClosingBalance").ToString)
                    MyItem.ReorderLevel = Val(r("ReorderLevel").ToString)
                    MyItem.BufferLevel = Val(r("BufferLevel").ToString)
                    MyItem.MaximumLevel = Val(r("MaximumLevel").ToString)
                    MyItem.MinimumLevel = Val(r("MinimumLevel").ToString)
                    MyItem.ClosingBalance = Val(r("ClosingBalance").ToString)
                    MyItem.IsAvailable = r("IsAvailable")
                    MyItem.UserAutoID = LiveLineD20.DLLObjects.CurrentUser.UserInfoAutoID
                    MyItem.YearID = strYearID
                    ' Each statement starts with ";" so that the statements appended to the
                    ' StringBuilder stay separate when sent as one batch.
                    strQuery = ";INSERT INTO [tblStockLevel](" & _
                                "StockLevelAutoID,ItemDAutoID,ItemMAutoID,ItemName,ItemCategoryID,ItemGroupID,ItemSubGroupID,SubItemID,DepartmentAutoID,OpeningBalance,ReorderLevel,BufferLevel,MaximumLevel,MinimumLevel,ClosingBalance,IsAvailable,LastUpdatedDate,RackReference,LastAuditDate,YearID,UserAutoID,IsDeleted)" & _
                     " VALUES('" & _
                                MyItem.StockLevelAutoID & "','" & _
                                MyItem.ItemDAutoID & "','" & _
                                MyItem.ItemMAutoID & "','" & _
                                Replace(MyItem.ItemName, "'", "''") & "'," & _
                                MyItem.ItemCategoryID & "," & _
                                MyItem.ItemGroupID & "," & _
                                MyItem.ItemSubGroupID & "," & _
                                MyItem.SubItemID & ",'" & _
                                MyItem.DepartmentAutoID & "'," & _
                                MyItem.OpeningBalance & "," & _
                                MyItem.ReorderLevel & "," & _
                                MyItem.BufferLevel & "," & _
                                MyItem.MaximumLevel & "," & _
                                MyItem.MinimumLevel & "," & _
                                MyItem.ClosingBalance & ",'" & _
                                MyItem.IsAvailable & "','" & _
                                Format(MyItem.LastUpdatedDate, "dd-MMM-yyyy HH:mm:ss") & "','" & _
                                Replace(MyItem.RackReference, "'", "''") & "','" & _
                                Format(MyItem.LastAuditDate, "dd-MMM-yyyy HH:mm:ss") & "','" & _
                                MyItem.YearID & "','" & _
                                MyItem.UserAutoID & "','" & _
                                MyItem.IsDeleted & "')"
                Else
                    ' Only OpeningBalance changes on an existing current-year row; its other stock
                    ' levels stay as they are.
                    strQuery = ";UPDATE tblStockLevel SET OpeningBalance=" & Val(r("OpeningBalance").ToString) & " WHERE StockLevelAutoID='" & dtRows(0)("StockLevelAutoID").ToString & "'"
                End If
                MyStringBuilder.Append(strQuery)
            Next
            strQuery = MyStringBuilder.ToString
            ' When the previous year has no rows, the builder is empty and no batch is sent.
            If Not strQuery = Nothing Then
                LiveLineD20.DLLObjects.DB.Execute(strQuery, True)
            End If
            ' Runs after the batch whether or not any rows were written.
            _StoredProcedureClass.UpdateStock20("", "", 0)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

End Module
