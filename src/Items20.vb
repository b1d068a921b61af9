' Keeps the item catalogue, price lists, item categories and a two-page favourites grid in
' DataTables, and turns them into fixed-size pages that a caller receives through events. Load
' fills price lists and item details and then rebuilds favourites from a pipe-separated file;
' LoadItemCategory fills categories, optionally limited to one price list. GetItemPage with a
' level and filter builds that level's list in _PosItems, saves it in
' _ItemPageStatus.FilterContent, and then calls the PageType overload, which cuts one page out and
' raises ShowItemPage or ShowFavouritePage. Choosing a final variant raises AddItemToInvoice
' instead. GetCurrentPriceList picks the price list active at a given moment and caches the time
' when that answer must be worked out again.
Imports LiveLineD20

Public Class Items20
    Private _ItemPageSize As Int16 = 10
    Private _GroupPageSize As Int16 = 7
    ''' <summary>
    ''' The ID is added to every item filter in GetItemPage, so rows belonging to other price lists
    ''' never reach a page.
    ''' </summary>
    Private _PriceListTitleID As Int16 = 0 ' use 0 for no price list, bo _PriceList comes filled by this value'
    Private _MySql As String = Nothing
    Private _PriceList As DataTable
    Private _FavourItems As DataTable
    ''' <summary>
    ''' Each line of this file is ItemDAutoID|PageNumber|Position; UpdateFavouriteItem writes it and
    ''' LoadFavoriteItems reads it.
    ''' </summary>
    Private _FavoriteItemsFileName As String = _MyPath & "FavoriteItems.DAT"
    ''' <summary>
    ''' With the default item page size of 10, ArrangeFavouriteItem builds 2 x 10 = 20 favourite
    ''' slots.
    ''' </summary>
    Private _FavoriteItemsPageCount As Int16 = 2

    Public Enum MyClassMode
        SETTING_MODE = 0
        ACTION_MODE = 1
    End Enum

    Private iMyClassMode As MyClassMode = MyClassMode.ACTION_MODE
    Private _Groups As DataTable
    Private _Category As DataTable
    Private _Items As DataTable
    Private _PosItems As DataTable
    ''' <summary>
    ''' When False, the category level is skipped and the item level filters on the group alone.
    ''' </summary>
    Private _ShowCategories As Boolean = False

    Public WriteOnly Property ShowCategory As Boolean
        Set(value As Boolean)
            _ShowCategories = value
        End Set
    End Property
    Public ReadOnly Property ClassMode As MyClassMode
        Get
            Return iMyClassMode
        End Get
    End Property
    ''' <summary>
    ''' Reloads every table, so favourites and the page table are rebuilt as well, and categories
    ''' are limited to the new list.
    ''' </summary>
    Public WriteOnly Property SetPriceList As Int16
        Set(value As Int16)
            _PriceListTitleID = value
            Load() ' to clear all data table
            LoadItemGroups(_PriceListTitleID)
            LoadItemCategory(_PriceListTitleID)
        End Set

    End Property
    Public ReadOnly Property GetGroups As DataTable
        Get
            Return _Groups
        End Get
    End Property

    Public ReadOnly Property GetItems As DataTable
        Get
            Return _Items
        End Get
    End Property
    Public ReadOnly Property GetCurrentPriceListItems As DataTable
        Get
            ' Worked out on each read from _Items with the current _PriceListTitleID, so it
            ' follows SetPriceList.
            Return DB.FilterDataTable(_Items, "PriceListTitleID=" & _PriceListTitleID & "", "FullItemName")
        End Get
    End Property
    Public ReadOnly Property GetPriceLists As DataTable
        Get
            Return _PriceList
        End Get
    End Property
    ''' <summary>
    ''' Default property, so an instance can be indexed by ID text; the ID goes into the Select
    ''' expression without quotes and must be numeric text, and no match returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property GetPriceListTitle(ByVal PriceListTitleID As String) As String
        Get
            Dim dr() As DataRow = _PriceList.Select("PriceListTitleID=" & PriceListTitleID & "")
            If dr.Length > 0 Then
                Return dr(0)("PriceListTitle").ToString
            Else
                Return Nothing

            End If
        End Get

    End Property

    ''' <summary>
    ''' Group and category loads get the default -1, so categories from every price list are loaded
    ''' until SetPriceList narrows them.
    ''' </summary>
    Public Sub New(ByVal ItemPageSize As Int16, ByVal GroupPageSize As Int16, ByVal ShowCategory As Boolean)
        Try
            _ItemPageSize = ItemPageSize
            _GroupPageSize = GroupPageSize
            _ShowCategories = ShowCategory
            Load()
            LoadItemGroups()
            LoadItemCategory()
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    Private Sub Load()
        Try

            _MySql = "SELECT * FROM dbo.tblPriceList WHERE IsDeleted=0 ORDER BY PriceListTitleID"
            _PriceList = DB.ExecuteQuery(_MySql)

            ' _Items must be filled before LoadFavoriteItems, because favourites are matched
            ' against it to get their names.
            _MySql = LoadQuery.GetQuery(LoadQuery.ObjectUsed.GET_FULL_ITEM_DETAILS)
            _Items = DB.ExecuteQuery(_MySql)

            ' LoadFavoriteItems clones this schema, so the columns must exist before it runs.
            _FavourItems = New DataTable
            _FavourItems.Columns.Add("FullItemName", Type.GetType("System.String"))
            _FavourItems.Columns.Add("ItemDAutoID", Type.GetType("System.String"))
            _FavourItems.Columns.Add("PageNumber", Type.GetType("System.Int32"))
            _FavourItems.Columns.Add("Position", Type.GetType("System.Int32"))
            LoadFavoriteItems()
            ' Scratch list for the level currently being built; ItemReferenceID holds whichever ID
            ' the next drill-down expects.
            _PosItems = New DataTable
            _PosItems.Columns.Add("ItemReferenceID", Type.GetType("System.String"))
            _PosItems.Columns.Add("ItemTitle", Type.GetType("System.String"))
            _PosItems.DefaultView.Sort = "ItemTitle"
            ' Setting the cache boundary to the current database time makes the next
            ' GetCurrentPriceList call for a time at or after it query again instead of returning
            ' the cached ID.
            sNextPriceListChangeDateTime = DB.GetDateTime()

        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub
    Private Sub LoadItemGroups(Optional ByVal PriceListTitleID As Int16 = -1)

        Try
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' -1 means no price-list condition; otherwise the query's varPriceList placeholder becomes "
    ''' AND PriceListTitleID=n".
    ''' </summary>
    Private Sub LoadItemCategory(Optional ByVal PriceListTitleID As Int16 = -1)
        Try
            _MySql = LoadQuery.GetQuery(LoadQuery.ObjectUsed.SELECT_ITEM_CATEGORIES_LIST)
            If PriceListTitleID = -1 Then
                _MySql = _MySql.Replace("varPriceList", "")

            Else
                _MySql = _MySql.Replace("varPriceList", " AND PriceListTitleID=" & PriceListTitleID & "")

            End If
            _Category = DB.ExecuteQuery(_MySql)

        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub
    Private Sub LoadFavoriteItems()
        Try
            Dim fi As New IO.FileInfo(_FavoriteItemsFileName)
            ' If the file is missing, the single blank entry is skipped below and
            ' ArrangeFavouriteItem produces a grid of empty slots.
            Dim s() As String = {""}
            If fi.Exists = True Then
                Dim sr As New IO.StreamReader(_FavoriteItemsFileName)
                s = sr.ReadToEnd.Split(vbCrLf)
                sr.Close()
            End If
            Dim dt As DataTable = _FavourItems.Clone
            For Each line As String In s
                Dim aa() As String = line.Split("|")

                ' Trim removes any line-break characters left on an entry by the split; blank
                ' entries are skipped.
                If aa(0).Trim.ToString = Nothing Then Continue For
                Dim dr0() As DataRow = _Items.Select("ItemDAutoID='" & aa(0).Trim.ToString & "'")
                ' Favourites whose ItemDAutoID is no longer in _Items are dropped. A line with
                ' fewer than three fields throws at aa(1) or aa(2), and ShowError handles it
                ' before the grid is arranged.
                If dr0.Length = 0 Then Continue For
                Dim dr As DataRow = dt.NewRow
                dr("FullItemName") = dr0(0)("FullItemName").ToString
                dr("ItemDAutoID") = aa(0).Trim.ToString
                dr("PageNumber") = aa(1)
                dr("Position") = aa(2)

                dt.Rows.Add(dr)
            Next
            ArrangeFavouriteItem(dt)

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds _FavourItems as a full grid with one row for every page and position, in
    ''' page-then-position order. Each slot takes the first matching input row or stays blank. For
    ''' example, page 2 position 3 becomes row index (2-1)*10+(3-1) = 12. Input rows outside the
    ''' page count or page size are dropped.
    ''' </summary>
    Private Sub ArrangeFavouriteItem(ByVal StarItemDataTable As DataTable)
        Try
            _FavourItems.Rows.Clear()
            For WorkingPageNumber As Int16 = 1 To _FavoriteItemsPageCount
                For WorkingPosition As Int16 = 1 To _ItemPageSize
                    Dim dr As DataRow = _FavourItems.NewRow
                    Dim ddr() As DataRow = StarItemDataTable.Select("PageNumber=" & WorkingPageNumber & " AND Position=" & WorkingPosition & "")
                    If ddr.Length = 0 Then
                        dr("FullItemName") = ""
                        dr("ItemDAutoID") = ""
                        dr("PageNumber") = WorkingPageNumber
                        dr("Position") = WorkingPosition
                    Else
                        dr("FullItemName") = ddr(0)("FullItemName")
                        dr("ItemDAutoID") = ddr(0)("ItemDAutoID")
                        dr("PageNumber") = WorkingPageNumber
                        dr("Position") = WorkingPosition
                    End If
                    _FavourItems.Rows.Add(dr)
                Next
            Next

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Places an item at iPosition on the page held in _ItemPageStatus.PageNumber, so it is meant
    ''' to be called while the favourites page is shown. It then saves the file and shows the grid
    ''' again.
    ''' </summary>
    Public Sub UpdateFavouriteItem(ByVal FullItemName As String, ByVal ItemDAutoID As String, ByVal iPosition As Integer)
        Try
            ' Removing any slot that already holds this item keeps each item in only one slot; the
            ' slot removed here comes back blank when ArrangeFavouriteItem runs below.
            Dim dr() As DataRow = _FavourItems.Select("ItemDAutoID='" & ItemDAutoID & "'")
            If dr.Length > 0 Then
                _FavourItems.Rows.Remove(dr(0))
            End If
            dr = _FavourItems.Select("Position=" & iPosition & " AND PageNumber=" & _ItemPageStatus.PageNumber & "")
            Dim r As DataRow = _FavourItems.NewRow
            If dr.Length = 0 Then
                r("FullItemName") = FullItemName
                r("ItemDAutoID") = ItemDAutoID
                r("PageNumber") = _ItemPageStatus.PageNumber
                r("Position") = iPosition
                _FavourItems.Rows.Add(r)
            Else
                dr(0)("FullItemName") = FullItemName
                dr(0)("ItemDAutoID") = ItemDAutoID
                dr(0)("PageNumber") = _ItemPageStatus.PageNumber
                dr(0)("Position") = iPosition
            End If
            Dim sb As New Text.StringBuilder()
            For Each MyRow As DataRow In _FavourItems.Rows
                ' In VB an empty string compares equal to Nothing, so blank slots are not written
                ' to the file.
                If MyRow("ItemDAutoID").ToString <> Nothing Then
                    Dim s As String = MyRow("ItemDAutoID").ToString
                    s &= "|" & MyRow("PageNumber").ToString
                    s &= "|" & MyRow("Position").ToString & vbCrLf
                    sb.Append(s)
                End If
            Next
            ' Trim drops the final line break, and WriteLine adds a single one back.
            Dim result As String = sb.ToString.Trim
            Dim objWriter As New IO.StreamWriter(_FavoriteItemsFileName)
            objWriter.WriteLine(result)
            objWriter.Flush()
            objWriter.Close()
            Dim MyDataTable As DataTable = DB.FilterDataTable(_FavourItems)
            ArrangeFavouriteItem(MyDataTable)
            ' An empty FilterID, unlike Nothing, makes GetItemPage build the favourites list
            ' instead of clearing the view.
            GetItemPage(ItemPageLevels.FAVOURITE_ITEM, "", _ItemPageStatus.PageNumber)
        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub


    ''' <summary>
    ''' Shared navigation state. ItemPageStatus is a Structure, so GetItemPageStatus hands out a
    ''' copy whose plain fields do not write back, although FilterContent still refers to the same
    ''' DataTable.
    ''' </summary>
    Private _ItemPageStatus As New ItemPageStatus
    Public ReadOnly Property GetItemPageStatus As ItemPageStatus
        Get
            Return _ItemPageStatus
        End Get

    End Property
    Public Event ShowItemPage(ByVal PageTable As DataTable)
    Public Event ShowFavouritePage(ByVal PageTable As DataTable)

    Public Event AddItemToInvoice(ByVal _ItemD As ItemD)

    ''' <summary>
    ''' FilterID meaning depends on the level. For ITEM_CATEGORY it is a group ID. For ITEM it is a
    ''' group ID when MyGroupID is -1, and a category ID otherwise. For SUB_ITEM it is an
    ''' ItemMAutoID, or an ItemDAutoID when coming from a sub-item or favourites page. Nothing
    ''' clears the view.
    ''' </summary>
    Public Sub GetItemPage(ByVal ItemPageLevels As ItemPageLevels, Optional ByVal FilterID As String = Nothing, Optional ByVal PageNumber As Int16 = 1)
        _PosItems.Rows.Clear()
        If FilterID Is Nothing Then
            RaiseEvent ShowItemPage(_PosItems)
        Else
            Try
                Dim dr() As DataRow
                Select Case ItemPageLevels
                    Case ItemPageLevels.ITEM_CATEGORY
                        If Not _ShowCategories Then
                            ' -1 tells the ITEM level that FilterID is a group ID, not a category
                            ' ID.
                            _ItemPageStatus.MyGroupID = -1
                            GetItemPage(ItemPageLevels.ITEM, FilterID, 1)
                            Exit Sub
                        End If
                        ' Skips a row whose ItemCategoryID equals the previous row's, so repeated
                        ' category rows appear only once in the name-sorted result.
                        Dim iCompare As Integer = -1
                        dr = _Category.Select("ItemGroupID=" & FilterID & "", "ItemCategory")
                        For Each r As DataRow In dr
                            If iCompare <> r("ItemCategoryID") Then
                                Dim MyNewRow As DataRow = _PosItems.NewRow
                                MyNewRow("ItemReferenceID") = r("ItemCategoryID").ToString
                                MyNewRow("ItemTitle") = r("ItemCategory").ToString
                                _PosItems.Rows.Add(MyNewRow)
                            End If
                            iCompare = r("ItemCategoryID")
                        Next
                        _ItemPageStatus.MyGroupID = FilterID

                    Case ItemPageLevels.ITEM
                        Dim sCompare As String = Nothing
                        Dim sSeleteFilter As String = Nothing
                        ' MyGroupID is -1 when the category level was skipped, and the clicked
                        ' group ID otherwise, from the ITEM_CATEGORY case.
                        If _ItemPageStatus.MyGroupID = -1 Then
                            sSeleteFilter = "ItemGroupID=" & FilterID & " AND PriceListTitleID=" & _PriceListTitleID & ""
                        Else
                            sSeleteFilter = "ItemGroupID=" & _ItemPageStatus.MyGroupID & " AND ItemCategoryID=" & FilterID & " AND PriceListTitleID=" & _PriceListTitleID & ""
                        End If

                        ' Sorting by ItemMAutoID puts a master item's variant rows next to each
                        ' other; sCompare keeps the first one, so each master item gives one entry
                        ' titled with ItemName.
                        dr = _Items.Select(sSeleteFilter, "ItemMAutoID")
                        For Each r As DataRow In dr
                            If sCompare <> r("ItemMAutoID").ToString Then
                                Dim MyNewRow As DataRow = _PosItems.NewRow
                                MyNewRow("ItemReferenceID") = r("ItemMAutoID").ToString
                                MyNewRow("ItemTitle") = r("ItemName").ToString

                                _PosItems.Rows.Add(MyNewRow)
                            End If
                            sCompare = r("ItemMAutoID").ToString
                        Next
                    Case ItemPageLevels.SUB_ITEM
                        ' On a sub-item or favourites page, the clicked ID is already an
                        ' ItemDAutoID, so the item goes to the invoice and the page state is left
                        ' as it is.
                        If _ItemPageStatus.PageLevel = ItemPageLevels.SUB_ITEM Or _ItemPageStatus.PageLevel = ItemPageLevels.FAVOURITE_ITEM Then
                            Dim _ItemD As ItemD = GetItemDetails(FilterID)
                            RaiseEvent AddItemToInvoice(_ItemD)
                            Exit Sub
                        End If

                        dr = _Items.Select("ItemMAutoID='" & FilterID & "' AND PriceListTitleID=" & _PriceListTitleID & "", "ItemDAutoID")
                        For Each r As DataRow In dr
                            Dim MyNewRow As DataRow = _PosItems.NewRow
                            MyNewRow("ItemReferenceID") = r("ItemDAutoID").ToString
                            MyNewRow("ItemTitle") = r("FullItemName").ToString
                            _PosItems.Rows.Add(MyNewRow)
                        Next

                        ' A master item with only one variant goes straight to the invoice,
                        ' without changing the page shown.
                        If dr.Length = 1 Then
                            Dim _ItemD As ItemD = GetItemDetails(dr(0)("ItemDAutoID"))
                            RaiseEvent AddItemToInvoice(_ItemD)
                            Exit Sub
                        End If
                    Case ItemPageLevels.FAVOURITE_ITEM
                        ' An empty filter and sort return every grid row in order, blanks
                        ' included, so each favourite keeps its fixed position.
                        dr = _FavourItems.Select("", "")
                        For Each r As DataRow In dr
                            Dim MyNewRow As DataRow = _PosItems.NewRow
                            MyNewRow("ItemReferenceID") = r("ItemDAutoID").ToString
                            MyNewRow("ItemTitle") = r("FullItemName").ToString
                            _PosItems.Rows.Add(MyNewRow)
                        Next
                    Case Else
                        dr = Nothing
                End Select
                Dim dt As DataTable = _PosItems.Clone
                For Each row As DataRow In _PosItems.Rows
                    dt.ImportRow(row)
                Next
                ' PageNumber 0 is the structure default before any page has been shown; after
                ' that, the current page and filter are kept as the target for UP_PAGE.
                If _ItemPageStatus.PageNumber = 0 Then
                    _ItemPageStatus.PreviousPageNumber = PageNumber
                    _ItemPageStatus.PreviousFilterID = FilterID
                Else
                    _ItemPageStatus.PreviousPageNumber = _ItemPageStatus.PageNumber
                    _ItemPageStatus.PreviousFilterID = _ItemPageStatus.FilterID


                End If
                _ItemPageStatus.PageLevel = ItemPageLevels
                _ItemPageStatus.PageNumber = PageNumber
                ' For example, 23 rows with page size 10 gives 3 pages.
                _ItemPageStatus.PageCount = GetPageCount(dt.Rows.Count, _ItemPageSize)
                ' Favourites keep grid order, while the other levels pass ItemTitle to
                ' DB.FilterDataTable.
                If ItemPageLevels = Items20.ItemPageLevels.FAVOURITE_ITEM Then
                    _ItemPageStatus.FilterContent = DB.FilterDataTable(dt)
                Else
                    _ItemPageStatus.FilterContent = DB.FilterDataTable(dt, , "ItemTitle")

                End If
                _ItemPageStatus.FilterID = FilterID
                ' PageNumber was set above, and SAME_PAGE cuts it out; a number past the page
                ' count wraps to 1.
                GetItemPage(PageType.SAME_PAGE)
            Catch ex As Exception
                ShowError(Err)
            End Try
        End If
    End Sub


    Public Enum PageType
        PREVIOUS_PAGE = 0
        NEXT_PAGE = 1
        SAME_PAGE = 2
        UP_PAGE = 3
    End Enum
    ''' <summary>
    ''' Moves through the pages of FilterContent and wraps at both ends. With 3 pages, NEXT from
    ''' page 3 gives 4, which becomes 1; PREVIOUS from page 1 gives 0, which becomes 3.
    ''' </summary>
    Public Sub GetItemPage(ByVal PageType As PageType)
        Try

            ' A count of 0 means an empty list, so no event is raised and the caller's previous
            ' display stays.
            If _ItemPageStatus.PageCount = 0 Then Exit Sub
            Select Case PageType
                Case Items20.PageType.NEXT_PAGE
                    _ItemPageStatus.PageNumber += 1
                Case Items20.PageType.PREVIOUS_PAGE
                    _ItemPageStatus.PageNumber -= 1
                Case Items20.PageType.SAME_PAGE
                ' Goes back to the parent level. It stops at the top level (categories, or items
                ' when categories are hidden), on favourites, and when no earlier page was
                ' recorded (0).
                Case Items20.PageType.UP_PAGE
                    If _ItemPageStatus.PreviousPageNumber = 0 Then Exit Sub
                    If _ItemPageStatus.PageLevel = Items20.ItemPageLevels.ITEM_CATEGORY Then Exit Sub
                    If _ItemPageStatus.PageLevel = Items20.ItemPageLevels.ITEM And Not _ShowCategories Then Exit Sub

                    If _ItemPageStatus.PageLevel = Items20.ItemPageLevels.FAVOURITE_ITEM Then Exit Sub
                    _ItemPageStatus.PageNumber = _ItemPageStatus.PreviousPageNumber
                    _ItemPageStatus.FilterID = _ItemPageStatus.PreviousFilterID
                    ' From items it rebuilds the category list of MyGroupID; from sub-items it
                    ' rebuilds the item list using the previous filter.
                    If _ItemPageStatus.PageLevel = Items20.ItemPageLevels.ITEM Then
                        GetItemPage(ItemPageLevels.ITEM_CATEGORY, _ItemPageStatus.MyGroupID.ToString, _ItemPageStatus.PageNumber)
                    Else
                        GetItemPage(ItemPageLevels.ITEM, _ItemPageStatus.FilterID, _ItemPageStatus.PageNumber)
                    End If

                    Exit Sub
            End Select
            If _ItemPageStatus.PageNumber > _ItemPageStatus.PageCount Then
                _ItemPageStatus.PageNumber = 1
            End If
            If _ItemPageStatus.PageNumber < 1 Then
                _ItemPageStatus.PageNumber = _ItemPageStatus.PageCount

            End If
            Dim dt As DataTable = _ItemPageStatus.FilterContent.Clone
            ' Page 2 with size 10 gives StarRow 10; count starts at 1, so rows 11 to 20 are
            ' imported and the loop stops once 10 are taken.
            Dim StarRow As Integer = (_ItemPageStatus.PageNumber - 1) * _ItemPageSize
            Dim count As Integer = 1
            For Each row As DataRow In _ItemPageStatus.FilterContent.Rows
                If count > StarRow Then
                    dt.ImportRow(row)
                End If
                count += 1
                If dt.Rows.Count = _ItemPageSize Then
                    Exit For
                End If
            Next

            If _ItemPageStatus.PageLevel = ItemPageLevels.FAVOURITE_ITEM Then
                RaiseEvent ShowFavouritePage(dt)
            Else
                RaiseEvent ShowItemPage(dt)
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Rounds up: 23/10 = 2.3 gives 3, 20/10 gives 2, and 0 rows gives 0. With no As clause, the
    ''' return type is Object.
    ''' </summary>
    Private Function GetPageCount(ByVal Rows As Integer, ByVal PageSize As Int16)
        Dim PageCount As Double = 0
        PageCount = Rows / PageSize
        Dim i As Integer = Int(PageCount)
        If PageCount > Int(PageCount) Then
            i += 1
        End If
        Return i

    End Function

    Public Enum ItemPageLevels
        ITEM = 0
        SUB_ITEM = 1
        FAVOURITE_ITEM = 2
        ITEM_CATEGORY = 3
    End Enum

    Public Structure ItemPageStatus
        Dim PageLevel As ItemPageLevels
        Dim PageNumber As Integer
        Dim PageCount As Integer
        Dim FilterContent As DataTable
        Dim FilterID As String
        Dim PreviousFilterID As String
        ''' <summary>
        ''' Held as a String, so page numbers are converted when they are stored and when they are
        ''' compared.
        ''' </summary>
        Dim PreviousPageNumber As String
        ''' <summary>
        ''' -1 when the category level was skipped; otherwise the group whose categories were listed
        ''' last.
        ''' </summary>
        Dim MyGroupID As Integer

    End Structure

    Public Event ShowGroupPage(ByVal PageTable As DataTable)
    Private _GroupPageNumber As Int16 = 1
    Private _GroupPageCount As Int16 = 1
    ''' <summary>
    ''' Same slicing and wrapping as the item pager, applied to _Groups with _GroupPageSize; any
    ''' PageType other than NEXT or PREVIOUS shows the current page again.
    ''' </summary>
    Public Sub GetGroupPage(ByVal PageType As PageType)
        Try
            Select Case PageType
                Case Items20.PageType.NEXT_PAGE
                    _GroupPageNumber += 1
                Case Items20.PageType.PREVIOUS_PAGE
                    _GroupPageNumber -= 1
            End Select
            If _GroupPageNumber > _GroupPageCount Then
                _GroupPageNumber = 1
            End If
            If _GroupPageNumber < 1 Then
                _GroupPageNumber = _GroupPageCount

            End If
            Dim dt As DataTable = _Groups.Clone
            Dim StarRow As Integer = (_GroupPageNumber - 1) * _GroupPageSize
            Dim count As Integer = 1
            For Each row As DataRow In _Groups.Rows
                If count > StarRow Then
                    dt.ImportRow(row)
                End If
                count += 1
                If dt.Rows.Count = _GroupPageSize Then
                    Exit For
                End If
            Next
            RaiseEvent ShowGroupPage(dt)


        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub
    ''' <summary>
    ''' Reloads with the current price list, just like setting SetPriceList to its current value.
    ''' </summary>
    Public Sub Refresh()
        Try
            Load()
            LoadItemGroups(_PriceListTitleID)
            LoadItemCategory(_PriceListTitleID)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the first row with this ItemDAutoID in any price list; with no match,
    ''' ItemD.ResetValues is applied instead.
    ''' </summary>
    Public Function GetItemDetails(ByVal ItemDAutoID As String) As ItemD
        Dim d As New ItemD
        Dim dr() As DataRow = _Items.Select("ItemDAutoID='" & ItemDAutoID & "'")
        If dr.Length = 0 Then
            d.ResetValues()
        Else
            d.SetValues(dr(0))
        End If
        Return d
    End Function
    ''' <summary>
    ''' While a requested time is earlier than this, GetCurrentPriceList returns _PriceListTitleID
    ''' without querying.
    ''' </summary>
    Private sNextPriceListChangeDateTime As DateTime
    ''' <summary>
    ''' Queries the lists active today, then keeps as candidates the ones whose dates or times
    ''' differ from the default list. If the default is not active today, there are no candidates
    ''' and the default is returned. Candidates for today's weekday get today's start and end times.
    ''' The list whose window contains MyDateTime is returned, and its EndTime becomes the next
    ''' check. For example, a 12:00 to 15:00 list at 14:30 is returned, with the next check at
    ''' 15:00.
    ''' </summary>
    Public Function GetCurrentPriceList(ByVal DefaultPriceListID As Int16, ByVal MyDateTime As DateTime) As Integer
        Dim PriceListID As Integer = DefaultPriceListID
        Try

            If MyDateTime < sNextPriceListChangeDateTime Then Return _PriceListTitleID
            _MySql = "SELECT * FROM dbo.tblPriceList WHERE '" & Format(DB.GetDateTime(), "dd MMM yyyy") & "' BETWEEN ActivationDate AND ExpiryDate AND IsDeleted=0 AND IsPause=0 ORDER BY PriceListTitleID"
            Dim dtPriceList As DataTable = DB.ExecuteQuery(_MySql)
            ' Until a window is found below, the next check is midnight of the following day.
            sNextPriceListChangeDateTime = Format(MyDateTime.AddDays(1), "dd MMM yyyy")

            Dim dtAllProbablePriceList As DataTable = dtPriceList.Clone
            Dim dr() As DataRow = dtPriceList.Select("PriceListTitleID=" & DefaultPriceListID & "")
            If dr.Length > 0 Then
                Dim dr0() As DataRow = dtPriceList.Select("PriceListTitleID<>" & DefaultPriceListID & "")
                For Each r As DataRow In dr0
                    If r("ActivationDate") <> dr(0)("ActivationDate") Or r("ExpiryDate") <> dr(0)("ExpiryDate") Or r("StartTime") <> dr(0)("StartTime") Or r("EndTime") <> dr(0)("EndTime") Then
                        dtAllProbablePriceList.ImportRow(r)
                    End If
                Next


            End If


            If dtAllProbablePriceList.Rows.Count = 0 Then Return DefaultPriceListID
            Dim dtWithTimes As New DataTable
            dtWithTimes.Columns.Add("PriceListTitleID")
            dtWithTimes.Columns.Add("StartTime", Type.GetType("System.DateTime"))
            dtWithTimes.Columns.Add("EndTime", Type.GetType("System.DateTime"))
            dtWithTimes.Columns.Add("Position", Type.GetType("System.Double"))
            Dim drPriceList() As DataRow = dtAllProbablePriceList.Select("", "StartTime DESC")

            For Each R As DataRow In drPriceList
                ' WeekDays holds one character per weekday, indexed by DayOfWeek with Sunday at 0;
                ' "1" marks the list as valid on that day.
                If Val(R("WeekDays").ToString.Substring(MyDateTime.DayOfWeek, 1)) = 1 Then

                    Dim MyNewRow As DataRow = dtWithTimes.NewRow

                    MyNewRow("PriceListTitleID") = R("PriceListTitleID")
                    MyNewRow("StartTime") = Format(MyDateTime, "dd MMM yyyy") & " " & Format(R("StartTime"), "HH:mm")
                    MyNewRow("EndTime") = Format(MyDateTime, "dd MMM yyyy") & " " & Format(R("EndTime"), "HH:mm")
                    dtWithTimes.Rows.Add(MyNewRow)
                End If

            Next

            Dim drReturn() As DataRow = dtWithTimes.Select("StartTime<='" & MyDateTime & "' AND EndTime>'" & MyDateTime & "'")
            If drReturn.Length > 0 Then
                sNextPriceListChangeDateTime = drReturn(0)("EndTime")
                Return drReturn(0)("PriceListTitleID")
            Else
                ' When no window is open, the next check is the earliest later start time today,
                ' if there is one.
                Dim drLater() As DataRow = dtWithTimes.Select("StartTime>'" & MyDateTime & "'", "StartTime")
                If drLater.Length > 0 Then sNextPriceListChangeDateTime = drLater(0)("StartTime")
                Return DefaultPriceListID
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
        ' Reached only after an exception, and returns the default ID.
        Return PriceListID
    End Function
    ''' <summary>
    ''' Switches between the two modes and shows favourites page 1 again; the mode can be read
    ''' through ClassMode.
    ''' </summary>
    Public Sub ChangeClassMode()
        If iMyClassMode = MyClassMode.ACTION_MODE Then
            iMyClassMode = MyClassMode.SETTING_MODE
        Else
            iMyClassMode = MyClassMode.ACTION_MODE
        End If
        GetItemPage(ItemPageLevels.FAVOURITE_ITEM, "", 1)
    End Sub

End Class
