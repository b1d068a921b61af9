' Loads a single location record, chosen by its ID and skipping rows flagged as deleted, into
' read-only fields when the object is constructed. The constructor queries the table and either
' copies the found row through SetValues or clears every field through ResetValues, so an unknown
' ID yields default values rather than an error. Any exception is passed to
' LiveLine20Functions.ShowError and not rethrown.
Imports LiveLineD20
Imports LiveLineD20.DLLObjects

Public Class LocationR

#Region "Declaration"
    Private _LocationAutoID As String
    Private _LocationType As String
    Private _LocationCategoryID As AppEnums.LOCATION_CATEGORY
    Private _LocationTitle As String
    Private _Description As String
    Private _SystemDefined As Boolean
    ''' <summary>
    ''' Becomes True only when the loaded category is WAREHOUSE_OR_GODOWN; otherwise it stays False.
    ''' </summary>
    Private _AvailableForPurchase As Boolean = False
#End Region

#Region "Constructor"
    Public Sub New(ByVal LocationAutoID As String)
        Try
            Dim Reader As SqlClient.SqlDataReader
            ' Single quotes in the ID are doubled before it goes inside the quoted literal, so
            ' O'Neil is sent as 'O''Neil'.
            Dim query As String = "SELECT TOP 1 * FROM tblLocation WHERE LocationAutoID = '" & Replace(LocationAutoID, "'", "''") & "' AND IsDeleted=0"
            Reader = DB.LoadDataReader(query)
            If (Reader.Read()) Then
                SetValues(Reader)
                Reader.Close()
            Else
                Reader.Close()
                'Result not found in database so reset all values
                ResetValues()
            End If
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Methods"
    Private Sub SetValues(ByVal _Reader As SqlClient.SqlDataReader)
        Try
            With _Reader
                ' Each text column has its apostrophes replaced with an acute accent, so a stored
                ' value containing ' reads back slightly different.
                _LocationAutoID = .Item("LocationAutoID").ToString.Replace("'", "´")
                _LocationType = .Item("LocationType").ToString.Replace("'", "´")
                ' Val takes the leading number from the column, and an empty or non-numeric value
                ' gives 0, which then becomes the category.
                _LocationCategoryID = Val(.Item("LocationCategoryID"))
                _LocationTitle = .Item("LocationTitle").ToString.Replace("'", "´")
                _Description = .Item("Description").ToString.Replace("'", "´")
                _SystemDefined = .Item("IsSystemDefined")
                If _LocationCategoryID = AppEnums.LOCATION_CATEGORY.WAREHOUSE_OR_GODOWN Then
                    _AvailableForPurchase = True
                End If
            End With
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub ResetValues()
        Try
            _LocationAutoID = Nothing
            _LocationType = Nothing
            ' Assigning Nothing to an enum or Boolean field sets it to its default, 0 or False.
            _LocationCategoryID = Nothing
            _LocationTitle = Nothing
            _Description = Nothing
            _SystemDefined = Nothing
            _AvailableForPurchase = False
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property LocationAutoID As String
        Get
            Return _LocationAutoID
        End Get
    End Property
    Public ReadOnly Property LocationType As String
        Get
            Return _LocationType
        End Get
    End Property
    Public ReadOnly Property LocationCategoryID As AppEnums.LOCATION_CATEGORY
        Get
            Return _LocationCategoryID
        End Get
    End Property
    Public ReadOnly Property LocationTitle As String
        Get
            Return _LocationTitle
        End Get
    End Property
    Public ReadOnly Property Description As String
        Get
            Return _Description
        End Get
    End Property
    ''' <summary>
    ''' The Boolean field is converted to the text "True" or "False".
    ''' </summary>
    Public ReadOnly Property SystemDefined As String
        Get
            Return _SystemDefined
        End Get
    End Property
    Public ReadOnly Property AvailableForPurchase As Boolean
        Get
            Return _AvailableForPurchase
        End Get
    End Property
#End Region


End Class
