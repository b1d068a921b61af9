''' <summary>
''' Loads one non-deleted tblOccasion row by key in the constructor, copying its columns into
''' private fields through SetValues, or clearing them through ResetValues when no row matches. The
''' properties expose those fields for editing. Update writes them back: with an empty key it
''' inserts a new row under a freshly generated GUID, otherwise it updates the row with that key.
''' Delete marks a row by setting IsDeleted, so the constructor no longer finds it. The constructor,
''' SetValues, ResetValues and Update pass exceptions to ShowError instead of throwing them, so a
''' caller still gets an object.
''' </summary>
Public Class Occasion
    Dim _KeyAutoID As String
    Public Property OccasionAutoID() As String
        Get
            Return _OccasionAutoID
        End Get
        Set(ByVal value As String)
            _OccasionAutoID = value
        End Set
    End Property
    Private _OccasionAutoID As String
    Public Property ContactManagerAutoID() As String
        Get
            Return _ContactManagerAutoID
        End Get
        Set(ByVal value As String)
            _ContactManagerAutoID = value
        End Set
    End Property
    Private _ContactManagerAutoID As String
    Public Property OccasionTypeID() As Integer
        Get
            Return _OccasionTypeID
        End Get
        Set(ByVal value As Integer)
            _OccasionTypeID = value
        End Set
    End Property
    Private _OccasionTypeID As Integer
    Public Property OccasionTitle() As String
        Get
            Return _OccasionTitle
        End Get
        Set(ByVal value As String)
            _OccasionTitle = value
        End Set
    End Property
    Private _OccasionTitle As String
    Public Property OccasionDescription() As String
        Get
            Return _OccasionDescription
        End Get
        Set(ByVal value As String)
            _OccasionDescription = value
        End Set
    End Property
    Private _OccasionDescription As String
    Public Property OccasionDateAndTime() As Date
        Get
            Return _OccasionDateAndTime
        End Get
        Set(ByVal value As Date)
            _OccasionDateAndTime = value
        End Set
    End Property
    Private _OccasionDateAndTime As Date
    Public Property OccasionTime() As Date
        Get
            Return _OccasionTime
        End Get
        Set(ByVal value As Date)
            _OccasionTime = value
        End Set
    End Property
    Private _OccasionTime As Date
    Public Property IsDeleted() As Boolean
        Get
            Return _IsDeleted
        End Get
        Set(ByVal value As Boolean)
            _IsDeleted = value
        End Set
    End Property
    Private _IsDeleted As Boolean

    Public Sub New(ByVal KeyAutoID As String)
        Try
            ' Single quotes in the key are doubled so it stays inside the SQL literal, e.g. A'1 is
            ' sent as 'A''1'; TOP 1 keeps only the first match.
            Dim cmdText As String = "SELECT TOP 1 * FROM tblOccasion WHERE OccasionAutoID = '" & Replace(KeyAutoID, "'", "''") & "' AND IsDeleted=0"
            Dim _Reader As SqlClient.SqlDataReader
            _Reader = LiveLineD20.DLLObjects.DB.LoadDataReader(cmdText)
            ' The reader is closed on both branches; SetValues catches its own errors, so Close
            ' still runs after a failed copy.
            If _Reader.Read Then
                SetValues(_Reader)
                _Reader.Close()
            Else
                _Reader.Close()
                ' The key stays Nothing after a miss, so a later Update inserts a new row instead
                ' of updating.
                ResetValues()
            End If
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Private Sub SetValues(ByVal _Reader As SqlClient.SqlDataReader)
        Try
            With _Reader
                ' Single quotes become an acute accent, e.g. O'Neil reads back as O´Neil, the same
                ' form Update stores.
                _OccasionAutoID = .Item("OccasionAutoID").ToString.Replace("'", "´")
                _ContactManagerAutoID = .Item("ContactManagerAutoID").ToString.Replace("'", "´")
                ' Val reads the leading number, e.g. "7" gives 7, and the result is narrowed to
                ' Integer.
                _OccasionTypeID = Val(.Item("OccasionTypeID"))
                _OccasionTitle = .Item("OccasionTitle").ToString.Replace("'", "´")
                _OccasionDescription = .Item("OccasionDescription").ToString.Replace("'", "´")
                ' A DBNull here cannot convert to Date; the exception goes to the Catch, leaving
                ' the fields after it unset.
                _OccasionDateAndTime = .Item("OccasionDateAndTime")
                _OccasionTime = .Item("OccasionTime")
                _IsDeleted = .Item("IsDeleted")
            End With
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub ResetValues()
        Try
            _OccasionAutoID = Nothing
            _ContactManagerAutoID = Nothing
            _OccasionTypeID = Nothing
            _OccasionTitle = Nothing
            _OccasionDescription = Nothing
            ' Both dates default to the current time, so an unedited new record is saved with the
            ' moment it was reset.
            _OccasionDateAndTime = Now
            _OccasionTime = Now
            _IsDeleted = Nothing
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

    Public Sub Update()
        Try
            ' String <> Nothing is False for empty text, so only non-empty values get the
            ' quote-to-accent replacement before they are embedded in SQL.
            If _OccasionAutoID <> Nothing Then _OccasionAutoID = _OccasionAutoID.ToString.Replace("'", "´")
            If _ContactManagerAutoID <> Nothing Then _ContactManagerAutoID = _ContactManagerAutoID.ToString.Replace("'", "´")
            If _OccasionTitle <> Nothing Then _OccasionTitle = _OccasionTitle.ToString.Replace("'", "´")
            If _OccasionDescription <> Nothing Then _OccasionDescription = _OccasionDescription.ToString.Replace("'", "´")
            Dim cmdText As String = Nothing
            If _OccasionAutoID = Nothing Then
                ' The generated key is kept in the field, so a second Update on the same object
                ' issues an UPDATE for the inserted row.
                _OccasionAutoID = Guid.NewGuid.ToString
                ' Dates use invariant-culture dd-MMM-yyyy HH:mm:ss text, so month names do not
                ' depend on the machine's language; the Boolean concatenates as True or False.
                cmdText = "INSERT INTO [tblOccasion](OccasionAutoID,ContactManagerAutoID,OccasionTypeID,OccasionTitle,OccasionDescription,OccasionDateAndTime,OccasionTime,IsDeleted) VALUES('" & _OccasionAutoID & "','" & _ContactManagerAutoID & "'," & _OccasionTypeID & ",'" & _OccasionTitle & "','" & _OccasionDescription & "','" & _OccasionDateAndTime.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "','" & _OccasionTime.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "','" & _IsDeleted & "')"
            Else
                ' Format here uses the current culture, and OccasionTime is written as hours,
                ' minutes and seconds only.
                cmdText = "UPDATE [tblOccasion]" & " SET OccasionAutoID='" & _OccasionAutoID & "',ContactManagerAutoID='" & _ContactManagerAutoID & "',OccasionTypeID=" & _OccasionTypeID & ",OccasionTitle='" & _OccasionTitle & "',OccasionDescription='" & _OccasionDescription & "',OccasionDateAndTime='" & Format(_OccasionDateAndTime, "dd-MMM-yyyy HH:mm:ss") & "',OccasionTime='" & Format(_OccasionTime, "HH:mm:ss") & "',IsDeleted='" & _IsDeleted & "' WHERE OccasionAutoID = '" & _OccasionAutoID & "'"
            End If
            LiveLineD20.DLLObjects.DB.Execute(cmdText, True)
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Public Sub Delete(ByVal KeyAutoID As String)
        ' Works on the key passed in, not on this object's fields, and leaves _IsDeleted
        ' unchanged; quotes are doubled as in the constructor.
        Dim cmd As String = "UPDATE tblOccasion SET IsDeleted=1 WHERE OccasionAutoID = '" & Replace(KeyAutoID, "'", "''") & "'"
        LiveLineD20.DLLObjects.DB.Execute(cmd, True)
    End Sub
End Class
