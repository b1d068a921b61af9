''' <summary>
''' Caches lookup tables read from the database: price lists, invoice groups, supplier contacts and
''' a general table. The constructor calls Refresh, which runs the price-list, invoice-group and
''' supplier loads before any property or the default indexer is used. Each Get property calls its
''' loader while its loaded flag is False. Errors are shown through ShowError and swallowed, which
''' leaves the previous table in place. Two helpers bind a table to a list control and look up one
''' column's value by key.
''' </summary>
Public Class Buffer

#Region "Declarations"

    ''' <summary>
    ''' Shared scratch string for SQL text; only LoadSuppliers writes to it.
    ''' </summary>
    Dim sMySql As String = Nothing

#End Region

#Region "PriceList"

    Private _PriceListLoaded As Boolean = False
    Private _PriceList As DataTable
    ''' <summary>
    ''' Returns whatever _PriceList holds after the conditional load, which is Nothing if no load
    ''' has succeeded yet.
    ''' </summary>
    Public ReadOnly Property GetPriceLists() As DataTable
        Get
            If Not _PriceListLoaded Then
                LoadPriceLists()
            End If
            Return _PriceList
        End Get
    End Property
    ''' <summary>
    ''' Gets its SQL from LoadQuery.GetQuery for Query.GET_PRICE_LISTS rather than from inline text.
    ''' It returns the cached table, so on an error the caller receives the previous table, or
    ''' Nothing.
    ''' </summary>
    Public Function LoadPriceLists() As DataTable
        Try
            Dim sSql As String = LiveLineD20.DLLObjects.LoadQuery.GetQuery(AppEnums.Query.GET_PRICE_LISTS)
            _PriceList = LiveLineD20.DLLObjects.DB.ExecuteQuery(sSql, True)
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err())
        End Try
        Return _PriceList
    End Function
#End Region

#Region "InvoiceGroup"

    Private _InvoiceGroup As DataTable
    Private _InvoiceGroupLoaded As Boolean = False
    Public ReadOnly Property GetInvoiceGroups() As DataTable
        Get
            If Not _InvoiceGroupLoaded Then
                LoadInvoiceGroups()
            End If
            Return _InvoiceGroup
        End Get
    End Property
    ''' <summary>
    ''' Default indexer, so buffer("3") returns the title of invoice group 3, or Nothing when no row
    ''' matches. It reads _InvoiceGroup directly, without the lazy check, and so relies on Refresh
    ''' having filled it. The ID goes into the filter unquoted and must be a numeric literal.
    ''' </summary>
    Default Public ReadOnly Property GetInvoiceGroupTitle(ByVal InvoiceGroupID As String) As String
        Get
            Dim MyRows() As DataRow = _InvoiceGroup.Select("InvoiceGroupID=" & InvoiceGroupID & "")
            If MyRows.Length = 0 Then Return Nothing
            Return MyRows(0).Item("InvoiceGroupTitle").ToString
        End Get
    End Property
    Private Sub LoadInvoiceGroups()
        Try
            ' Excludes deleted groups and sorts rows by title, and that order carries through to
            ' any list bound to this table.
            _InvoiceGroup = LiveLineD20.DLLObjects.DB.ExecuteQuery("SELECT * FROM ST_InvoiceGroup WHERE IsDeleted=0 ORDER BY InvoiceGroupTitle", True)
            _InvoiceGroupLoaded = True
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err())
        End Try
    End Sub

#End Region

#Region "Supplier"
    Private _Supplier As DataTable
    Private _SupplierLoaded As Boolean = False
    Public ReadOnly Property GetSuppliers() As DataTable
        Get
            If Not _SupplierLoaded Then
                LoadSuppliers()
            End If
            Return _Supplier
        End Get
    End Property
    Private Sub LoadSuppliers()
        Try
            sMySql = "SELECT * FROM ST_ContactManager WHERE IsDeleted=0 AND ContactSubTypeID=" & AppEnums.CONTACT_TYPE.SUPPLIER & " ORDER BY ContactTitle"
            _Supplier = LiveLineD20.DLLObjects.DB.ExecuteQuery(sMySql, True)
            _SupplierLoaded = True
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err())
        End Try
    End Sub
#End Region

#Region "Public Subs"

    Sub New()
        Refresh()
    End Sub
    ''' <summary>
    ''' Reloads all three tables unconditionally, even if they are already loaded. The flags stay
    ''' True, so later Get calls return the fresh data.
    ''' </summary>
    Public Sub Refresh()
        LoadPriceLists()
        LoadInvoiceGroups()
        LoadSuppliers()

    End Sub

#End Region

#Region "Contains"

    ''' <summary>
    ''' MyControl is late-bound, so any control exposing DataSource, DisplayMember and ValueMember
    ''' works. A control lacking these members raises an error that is caught and shown. DataSource
    ''' is assigned before the member names.
    ''' </summary>
    Public Sub PopulateContains(ByVal MyControl As Object, ByVal MyTable As DataTable, ByVal TextField As String, ByVal ValueField As String)
        Try
            With MyControl
                .DataSource = MyTable
                .DisplayMember = TextField
                .ValueMember = ValueField
            End With
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' IsID chooses the filter form: KeyColume "InvoiceGroupID", KeyValue "3" and IsID True give
    ''' InvoiceGroupID=3, while IsID False gives InvoiceGroupID='3'. Returns the first match's
    ''' ReturnColumn as text, or Nothing if nothing matches or the lookup throws.
    ''' </summary>
    Public Function GetCaption(ByVal MyDataTable As DataTable, ByVal KeyColume As String, ByVal KeyValue As String, ByVal ReturnColumn As String, Optional ByVal IsID As Boolean = False) As String
        Dim sReturn As String = Nothing
        Try
            Dim sFilter As String = Nothing
            If IsID Then
                sFilter = KeyColume & "=" & KeyValue
            Else
                sFilter = KeyColume & "='" & KeyValue & "'"
            End If
            Dim drTemp() As DataRow = MyDataTable.Select(sFilter)
            If drTemp.Length = 0 Then Return Nothing
            sReturn = drTemp(0).Item(ReturnColumn).ToString
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err())
        End Try
        Return sReturn
    End Function

#End Region

#Region "DataTable"

    Private _DataTable As DataTable
    ''' <summary>
    ''' Set only after ExecuteQuery returns, so a failed load leaves it False and the next
    ''' GetDataTable read tries again.
    ''' </summary>
    Private _DataTableLoaded As Boolean = False
    Public ReadOnly Property GetDataTable() As DataTable
        Get
            If Not _DataTableLoaded Then
                LoadDataTable()
            End If
            Return _DataTable
        End Get
    End Property
    Public Sub LoadDataTable()
        Try
            Dim sSql As String = ""
            _DataTable = LiveLineD20.DLLObjects.DB.ExecuteQuery(sSql, True)
            _DataTableLoaded = True
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err())
        End Try
    End Sub

#End Region

End Class
