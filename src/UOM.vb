' Loads one row of ST_UOM by its integer id, holds the columns in private fields behind plain
' properties, and inserts, updates or soft-deletes that row. A _UOMID of -1 is the shared marker
' for "not yet in the database". ResetValues sets it when the constructor finds no live row, and
' Update tests it to choose between INSERT and UPDATE. After an insert, Update stores the identity
' the database assigned, so later calls edit the same row. Errors in every member except Delete go
' to ShowError rather than the caller.
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions

Public Class UOM

#Region "Properties"
    Private _UOMID As Int32
    Private _UOMTitle As String
    Private _UOMType As String
    Private _UOMParentTitle As String
    Private _ConversionRatio As Double
    Private _IsDefault As Boolean
    Private _IsAvailable As Boolean
    Private _IsDeleted As Boolean
#End Region

    Public Property UOMID() As Int32
        Get
            Return Me._UOMID
        End Get
        Set(ByVal Value As Int32)
            Me._UOMID = Value
        End Set
    End Property

    Public Property UOMTitle() As String
        Get
            Return Me._UOMTitle
        End Get
        Set(ByVal Value As String)
            Me._UOMTitle = Value
        End Set
    End Property

    Public Property UOMType() As String
        Get
            Return Me._UOMType
        End Get
        Set(ByVal Value As String)
            Me._UOMType = Value
        End Set
    End Property

    Public Property UOMParentTitle() As String
        Get
            Return Me._UOMParentTitle
        End Get
        Set(ByVal Value As String)
            Me._UOMParentTitle = Value
        End Set
    End Property

    Public Property ConversionRatio() As Double
        Get
            Return Me._ConversionRatio
        End Get
        Set(ByVal Value As Double)
            Me._ConversionRatio = Value
        End Set
    End Property

    Public Property IsDefault() As Boolean
        Get
            Return Me._IsDefault
        End Get
        Set(ByVal Value As Boolean)
            Me._IsDefault = Value
        End Set
    End Property

    Public Property IsAvailable() As Boolean
        Get
            Return Me._IsAvailable
        End Get
        Set(ByVal Value As Boolean)
            Me._IsAvailable = Value
        End Set
    End Property

    Public Property IsDeleted() As Boolean
        Get
            Return Me._IsDeleted
        End Get
        Set(ByVal Value As Boolean)
            Me._IsDeleted = Value
        End Set
    End Property


    Public Sub New(ByVal UOMID As Int32)
        Try
            Dim Reader As SqlClient.SqlDataReader
            ' The id is an Int32, so it is joined in without quotes. Rows marked deleted never
            ' match, which leaves the object reset.
            Dim QueryStr As String = "SELECT TOP 1 * FROM ST_UOM WHERE UOMID = " & UOMID & " AND IsDeleted=0"
            Reader = DB.LoadDataReader(QueryStr)

            ' The reader is closed on both branches, after SetValues has copied the current row.
            If Reader.Read = True Then
                SetValues(Reader)
                Reader.Close()
            Else
                Reader.Close()
                ResetValues()
            End If
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub


    Private Sub SetValues(ByVal _Reader As SqlClient.SqlDataReader)
        Try
            With _Reader

                ' Val turns the column into a Double, which is then narrowed to Int32 on
                ' assignment.
                _UOMID = Val(.Item("UOMID"))
                ' Apostrophes become ´ on load, so these texts contain no quote when Update joins
                ' them into SQL.
                _UOMTitle = .Item("UOMTitle").ToString.Replace("'", "´")
                _UOMType = .Item("UOMType").ToString.Replace("'", "´")
                _UOMParentTitle = .Item("UOMParentTitle").ToString.Replace("'", "´")
                _ConversionRatio = Val(.Item("ConversionRatio"))
                ' The Boolean columns are assigned straight from the reader object through
                ' implicit conversion.
                _IsDefault = .Item("IsDefault")
                _IsAvailable = .Item("IsAvailable")
                _IsDeleted = .Item("IsDeleted")

            End With
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub ResetValues()
        Try
            ' This uses -1 instead of Nothing because Nothing would be 0, which would send Update
            ' to the UPDATE branch with WHERE UOMID = 0.
            _UOMID = -1
            _UOMTitle = Nothing
            _UOMType = Nothing
            _UOMParentTitle = Nothing
            ' Nothing here gives 0 for the Double and False for the Booleans.
            _ConversionRatio = Nothing
            _IsDefault = Nothing
            _IsAvailable = Nothing
            _IsDeleted = Nothing

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Public Sub Update()
        Try


            ' Each text field is cleaned again because a caller may have set it through its
            ' property after loading.
            If _UOMTitle <> Nothing Then _UOMTitle = _UOMTitle.ToString.Replace("'", "´")
            If _UOMType <> Nothing Then _UOMType = _UOMType.ToString.Replace("'", "´")
            If _UOMParentTitle <> Nothing Then _UOMParentTitle = _UOMParentTitle.ToString.Replace("'", "´")


            Dim QueryStr As String = Nothing
            ' The insert leaves UOMID out, so its value comes from the database, not from this
            ' object; the same batch reads it back, so a second Update edits that row.
            If _UOMID = -1 Then
                ' ConversionRatio uses InvariantCulture, so 0.001 keeps its period in any culture.
                ' The Booleans go in as quoted True or False text for SQL Server to convert to
                ' bit.
                QueryStr = "INSERT INTO [ST_UOM](UOMTitle,UOMType,UOMParentTitle,ConversionRatio,IsDefault,IsAvailable,IsDeleted) VALUES('" & _UOMTitle & "','" & _UOMType & "','" & _UOMParentTitle & "'," & _ConversionRatio.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",'" & _IsDefault & "','" & _IsAvailable & "','" & _IsDeleted & "')"
            Else
                ' The id appears only in the WHERE clause and is never rewritten by SET.
                QueryStr = "UPDATE [ST_UOM] SET UOMTitle='" & _UOMTitle & "',UOMType='" & _UOMType & "',UOMParentTitle='" & _UOMParentTitle & "',ConversionRatio=" & _ConversionRatio.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",IsDefault='" & _IsDefault & "',IsAvailable='" & _IsAvailable & "',IsDeleted='" & _IsDeleted & "' WHERE UOMID = " & _UOMID & ""
            End If

            ' SCOPE_IDENTITY returns the identity made by the INSERT in this same batch as a
            ' decimal, which is narrowed to Int32 here. If the call throws, the Catch runs with
            ' _UOMID still -1, so the next Update tries the insert again.
            If _UOMID = -1 Then _UOMID = DB.LoadDataTable(QueryStr & "; SELECT SCOPE_IDENTITY()").Rows(0).Item(0) Else DB.Execute(QueryStr, True)

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Acts on the id passed in, not on this object's own id, and leaves the fields as they are.
    ''' There is no Try, so a failing Execute reaches the caller.
    ''' </summary>
    Public Sub Delete(ByVal UOMID As Int32)
        Dim QueryStr As String = "UPDATE ST_UOM SET IsDeleted=1 WHERE UOMID = " & UOMID & ""
        DB.Execute(QueryStr, True)
    End Sub
End Class
