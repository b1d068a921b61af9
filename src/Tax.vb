' Loads one row of the ST_Tax table by its text key, holds the columns in private fields behind
' plain properties, and writes them back or soft-deletes the row. The constructor fills the fields
' through SetValues when a row not marked deleted is found, and otherwise clears them through
' ResetValues. Update relies on that state: a missing key means insert under a fresh Guid, and a
' present key means an UPDATE of that row. Errors in the constructor, SetValues, ResetValues and
' Update go to ShowError instead of the caller, but errors in Delete reach the caller.
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions

Public Class Tax

    Private _KeyAutoID As String

#Region "Properties"
    Private _TaxAutoID As String
    Private _TaxID As Int32
    Private _TaxGroupID As Int32
    Private _TaxTitle As String
    Private _TaxValue As Double
    Private _IsDeleted As Boolean
#End Region

    Public Property TaxAutoID() As String
        Get
            Return Me._TaxAutoID
        End Get
        Set(ByVal Value As String)
            Me._TaxAutoID = Value
        End Set
    End Property

    Public Property TaxID() As Int32
        Get
            Return Me._TaxID
        End Get
        Set(ByVal Value As Int32)
            Me._TaxID = Value
        End Set
    End Property

    Public Property TaxGroupID() As Int32
        Get
            Return Me._TaxGroupID
        End Get
        Set(ByVal Value As Int32)
            Me._TaxGroupID = Value
        End Set
    End Property

    Public Property TaxTitle() As String
        Get
            Return Me._TaxTitle
        End Get
        Set(ByVal Value As String)
            Me._TaxTitle = Value
        End Set
    End Property

    Public Property TaxValue() As Double
        Get
            Return Me._TaxValue
        End Get
        Set(ByVal Value As Double)
            Me._TaxValue = Value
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


    Public Sub New(ByVal KeyAutoID As String)
        Try
            Dim Reader As SqlClient.SqlDataReader
            ' Single quotes in the key are doubled so it stays one SQL string literal. Only rows
            ' with IsDeleted=0 match, so a soft-deleted key yields a cleared object.
            Dim QueryStr As String = "SELECT TOP 1 * FROM ST_Tax WHERE TaxAutoID = '" & Replace(KeyAutoID, "'", "''") & "' AND IsDeleted=0"
            Reader = DB.LoadDataReader(QueryStr)

            ' SetValues runs before Close because it reads the current row. The reader is closed
            ' on both branches.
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

                ' Apostrophes become ´ on load, so text later joined into Update's SQL holds no
                ' quote. For example, "Men's" becomes "Men´s".
                _TaxAutoID = .Item("TaxAutoID").ToString.Replace("'", "´")
                _TaxID = Val(.Item("TaxID"))
                _TaxGroupID = Val(.Item("TaxGroupID"))
                _TaxTitle = .Item("TaxTitle").ToString.Replace("'", "´")
                _TaxValue = Val(.Item("TaxValue"))
                ' Assigned straight from the column object, relying on implicit conversion to
                ' Boolean.
                _IsDeleted = .Item("IsDeleted")

            End With
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Private Sub ResetValues()
        Try
            ' Nothing gives the numeric and Boolean fields 0 and False and the strings null. A
            ' null key is what sends a later Update down the insert branch.
            _TaxAutoID = Nothing
            _TaxID = Nothing
            _TaxGroupID = Nothing
            _TaxTitle = Nothing
            _TaxValue = Nothing
            _IsDeleted = Nothing

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Public Sub Update()
        Try

            ' In VB, a string compared with Nothing also matches "", so an empty key is treated
            ' like a missing one and gets a new Guid below.
            If _TaxAutoID <> Nothing Then _TaxAutoID = _TaxAutoID.ToString.Replace("'", "´")
            If _TaxTitle <> Nothing Then _TaxTitle = _TaxTitle.ToString.Replace("'", "´")

            Dim QueryStr As String = Nothing
            If _TaxAutoID = Nothing Then
                ' The new key is stored in the field before the SQL is built, so the object keeps
                ' it and a second Update takes the UPDATE branch.
                _TaxAutoID = Guid.NewGuid.ToString
                ' InvariantCulture keeps the decimal point a period whatever the current culture,
                ' so 7.5 is written as 7.5, not 7,5. The Boolean is written as the text True or
                ' False inside quotes, which SQL Server converts to a bit.
                QueryStr = "INSERT INTO [ST_Tax](TaxAutoID,TaxID,TaxGroupID,TaxTitle,TaxValue,IsDeleted) VALUES('" & _TaxAutoID & "'," & _TaxID & "," & _TaxGroupID & ",'" & _TaxTitle & "'," & _TaxValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",'" & _IsDeleted & "')"
            Else
                QueryStr = "UPDATE [ST_Tax] SET TaxAutoID='" & _TaxAutoID & "',TaxID=" & _TaxID & ",TaxGroupID=" & _TaxGroupID & ",TaxTitle='" & _TaxTitle & "',TaxValue=" & _TaxValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",IsDeleted='" & _IsDeleted & "' WHERE TaxAutoID = '" & _TaxAutoID & "'"
            End If

            DB.Execute(QueryStr, True)

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    Public Sub Delete(ByVal KeyAutoID As String)
        ' Acts on the key passed in, not on this object's key, and leaves the fields untouched.
        ' The row stays in the table but can no longer be loaded by the constructor.
        Dim QueryStr As String = "UPDATE ST_Tax SET IsDeleted=1 WHERE TaxAutoID = '" & Replace(KeyAutoID, "'", "''") & "'"
        DB.Execute(QueryStr, True)
    End Sub
End Class
