''' <summary>
''' Maps one row of tblLocation onto an object. The constructor loads the non-deleted row with the
''' given key, or blanks every field when none matches. Update inserts under a fresh GUID when the
''' key field is empty and otherwise rewrites the row with that key; Delete only sets IsDeleted on
''' the row named by its argument. The constructor and private helpers report errors through
''' ShowError, while Update and Delete let failures reach the caller.
''' </summary>
Public Class Location
    Private _KeyAutoID As String
    Private _LocationAutoID As String
    Private _LocationType As String
    Private _LocationCategoryID As Integer
    Private _LocationTitle As String
    Private _Description As String
    Private _IsDeleted As Boolean

    Public Property LocationAutoID() As String
        Get
            Return _LocationAutoID
        End Get
        Set(ByVal Value As String)
            _LocationAutoID = Value
        End Set
    End Property
    Public Property LocationType() As String
        Get
            Return _LocationType
        End Get
        Set(ByVal Value As String)
            _LocationType = Value
        End Set
    End Property
    Public Property LocationCategoryID() As Integer
        Get
            Return _LocationCategoryID
        End Get
        Set(ByVal Value As Integer)
            _LocationCategoryID = Value
        End Set
    End Property
    Public Property LocationTitle() As String
        Get
            Return _LocationTitle
        End Get
        Set(ByVal Value As String)
            _LocationTitle = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public Property IsDeleted() As Boolean
        Get
            Return _IsDeleted
        End Get
        Set(ByVal Value As Boolean)
            _IsDeleted = Value
        End Set
    End Property

    ''' <summary>
    ''' There is no parameterless constructor, so a new record is made by loading an unknown key (or
    ''' one whose row is flagged deleted) and then calling Update.
    ''' </summary>
    Public Sub New(ByVal KeyAutoID As String)
        Try
            Dim _strSQL As String = "SELECT TOP 1 * FROM tblLocation WHERE LocationAutoID = '" & Replace(KeyAutoID, "'", "''") & "' AND IsDeleted=0"
            Dim _Reader As SqlClient.SqlDataReader = LiveLineD20.DLLObjects.DB.LoadDataReader(_strSQL)
            If _Reader.Read = True Then
                SetValues(_Reader)
                _Reader.Close()
                _Reader = Nothing
            Else
                _Reader.Close()
                _Reader = Nothing
                ResetValues()
            End If
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
            ' On a load failure the requested key is kept, so a later Update takes the UPDATE path
            ' for that key instead of inserting a duplicate under a new GUID.
            _LocationAutoID = KeyAutoID
        End Try
    End Sub
    ''' <summary>
    ''' As in the other entities, text becomes "" for DBNull and apostrophes become ´, and Val reads
    ''' only a leading number for the category.
    ''' </summary>
    Private Sub SetValues(ByVal _Reader As SqlClient.SqlDataReader)
        Try
            With _Reader
                _LocationAutoID = .Item("LocationAutoID").ToString.Replace("'", "´")
                _LocationType = .Item("LocationType").ToString.Replace("'", "´")
                _LocationCategoryID = Val(.Item("LocationCategoryID"))
                _LocationTitle = .Item("LocationTitle").ToString.Replace("'", "´")
                _Description = .Item("Description").ToString.Replace("'", "´")
                _IsDeleted = CBool(.Item("IsDeleted"))
            End With
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' A Nothing key is what later sends Update down the INSERT branch.
    ''' </summary>
    Private Sub ResetValues()
        Try
            _LocationAutoID = Nothing
            _LocationType = Nothing
            _LocationCategoryID = 0
            _LocationTitle = Nothing
            _Description = Nothing
            _IsDeleted = False
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Public Sub Update()
        ' Declared outside Try so the Catch block can tell whether this call assigned the key.
        Dim blnInsert As Boolean = False
        Try
            If _LocationAutoID <> vbNullString Then _LocationAutoID = _LocationAutoID.ToString.Replace("'", "´")
            If _LocationType <> vbNullString Then _LocationType = _LocationType.ToString.Replace("'", "´")
            If _LocationTitle <> vbNullString Then _LocationTitle = _LocationTitle.ToString.Replace("'", "´")
            If _Description <> vbNullString Then _Description = _Description.ToString.Replace("'", "´")

            Dim _strSQL As String = Nothing

            ' Unlike an empty key in the constructor path, a key cannot be supplied here; a new
            ' GUID is always generated for inserts.
            If _LocationAutoID = vbNullString Then
                blnInsert = True
                _LocationAutoID = System.Guid.NewGuid.ToString
                ' Nothing strings are written as '', and IsDeleted is written as 'True' or
                ' 'False'.
                _strSQL = "INSERT INTO [tblLocation](LocationAutoID,LocationType,LocationCategoryID,LocationTitle,Description,IsDeleted) VALUES('" & _LocationAutoID & "','" & _LocationType & "'," & _LocationCategoryID & ",'" & _LocationTitle & "','" & _Description & "','" & _IsDeleted & "')"
            Else
                ' The key is set to itself and matched in WHERE, with no IsDeleted filter, so
                ' flagged rows can also be rewritten.
                _strSQL = "UPDATE [tblLocation] SET " & _
                        "LocationAutoID='" & _LocationAutoID & "'," & _
                        "LocationType='" & _LocationType & "'," & _
                        "LocationCategoryID=" & _LocationCategoryID & "," & _
                        "LocationTitle='" & _LocationTitle & "'," & _
                        "Description='" & _Description & "'," & _
                        "IsDeleted='" & _IsDeleted & "' WHERE LocationAutoID = '" & _LocationAutoID & "'"
            End If
            LiveLineD20.DLLObjects.DB.Execute(_strSQL, True)
        Catch ex As Exception
            ' If the insert fails, the key is cleared again so that a retry inserts under a fresh
            ' GUID instead of updating a row that was never written. Throw rethrows the original
            ' exception with its stack.
            If blnInsert Then _LocationAutoID = Nothing
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Uses the argument rather than this object's key and does not change the object. Afterwards
    ''' the constructor no longer finds the row, and exceptions reach the caller.
    ''' </summary>
    Public Sub Delete(ByVal KeyAutoID As String)
        Dim _strSQL As String = "UPDATE tblLocation SET IsDeleted=1 WHERE LocationAutoID = '" & Replace(KeyAutoID, "'", "''") & "'"
        LiveLineD20.DLLObjects.DB.Execute(_strSQL, True)
    End Sub

End Class
