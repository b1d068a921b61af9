''' <summary>
''' Maps one row of tblIngredientSetup onto an object. A constructor either loads a non-deleted row
''' by key through a data reader or copies an existing DataRow, and both paths fill the fields
''' through the matching SetValues overload; ResetValues blanks them when there is no key or no
''' match. Callers then change properties and call Update, which inserts when the key field is empty
''' and otherwise rewrites the row with that key, while Delete only flags a row. Apart from Delete,
''' which has no handler, the methods pass exceptions to ShowError instead of throwing.
''' GetInhouseCost does not touch the object's fields and returns its results through ByRef
''' arguments.
''' </summary>
Public Class IngredientSetup
    Private _KeyAutoID As String
    Private _IngredientSetupAutoID As String
    Private _ItemMAutoID As String
    Private _ItemDAutoID As String
    Private _SubItemID As Integer
    Private _ReferenceItemMAutoID As String
    Private _ReferenceSubItemID As Integer
    Private _IngredientQuantity As Double
    Private _UOMID As Integer
    Private _UnitPrice As Double
    Private _AuthenticationSignature As String
    Private _IsDeleted As Boolean

    Public Property IngredientSetupAutoID() As String
        Get
            Return _IngredientSetupAutoID
        End Get
        Set(ByVal Value As String)
            _IngredientSetupAutoID = Value
        End Set
    End Property
    Public Property ItemMAutoID() As String
        Get
            Return _ItemMAutoID
        End Get
        Set(ByVal Value As String)
            _ItemMAutoID = Value
        End Set
    End Property
    Public Property ItemDAutoID() As String
        Get
            Return _ItemDAutoID
        End Get
        Set(ByVal Value As String)
            _ItemDAutoID = Value
        End Set
    End Property
    Public Property SubItemID() As Integer
        Get
            Return _SubItemID
        End Get
        Set(ByVal Value As Integer)
            _SubItemID = Value
        End Set
    End Property
    Public Property ReferenceItemMAutoID() As String
        Get
            Return _ReferenceItemMAutoID
        End Get
        Set(ByVal Value As String)
            _ReferenceItemMAutoID = Value
        End Set
    End Property
    Public Property ReferenceSubItemID() As Integer
        Get
            Return _ReferenceSubItemID
        End Get
        Set(ByVal Value As Integer)
            _ReferenceSubItemID = Value
        End Set
    End Property
    Public Property IngredientQuantity() As Double
        Get
            Return _IngredientQuantity
        End Get
        Set(ByVal Value As Double)
            _IngredientQuantity = Value
        End Set
    End Property
    Public Property UOMID() As Integer
        Get
            Return _UOMID
        End Get
        Set(ByVal Value As Integer)
            _UOMID = Value
        End Set
    End Property
    Public Property UnitPrice() As Double
        Get
            Return _UnitPrice
        End Get
        Set(ByVal Value As Double)
            _UnitPrice = Value
        End Set
    End Property
    Public Property AuthenticationSignature() As String
        Get
            Return _AuthenticationSignature
        End Get
        Set(ByVal Value As String)
            _AuthenticationSignature = Value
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
    ''' VB string equality treats Nothing and "" as equal, so an omitted, Nothing or empty key all
    ''' take the ResetValues path and give a blank object that Update will insert.
    ''' </summary>
    Public Sub New(Optional ByVal KeyAutoID As String = vbNullString)
        Try
            If KeyAutoID = vbNullString Then
                ResetValues()
            Else
                ' Apostrophes in the key are doubled so it stays inside the quoted literal. The
                ' IsDeleted=0 filter means a soft-deleted key behaves like an unknown key and
                ' yields a blank object.
                Dim _strSQL As String = "SELECT TOP 1 * FROM tblIngredientSetup WHERE IngredientSetupAutoID = '" & Replace(KeyAutoID, "'", "''") & "' AND IsDeleted=0"
                Dim _Reader As SqlClient.SqlDataReader = LiveLineD20.DLLObjects.DB.LoadDataReader(_strSQL)
                ' The reader is closed on both branches; SetValues catches its own errors, so a
                ' bad column cannot skip the Close call.
                If _Reader.Read = True Then
                    SetValues(_Reader)
                    _Reader.Close()
                    _Reader = Nothing
                Else
                    _Reader.Close()
                    _Reader = Nothing
                    ResetValues()
                End If
            End If
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' A Nothing row skips SetValues, so the fields keep their type defaults (Nothing, 0, False),
    ''' which matches what ResetValues would set.
    ''' </summary>
    Public Sub New(ByVal drDataRow As DataRow)
        Try
            If Not (drDataRow Is Nothing) Then
                SetValues(drDataRow)
            End If
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Text columns go through ToString, so DBNull becomes "" rather than Nothing, and apostrophes
    ''' become ´ so Update can place the values between quotes unchanged. Numbers go through Val,
    ''' which reads only a leading number ("12abc" gives 12), and the Double result is implicitly
    ''' rounded into the Integer fields. If one column fails, fields assigned before it keep their
    ''' new values and later fields keep their old ones.
    ''' </summary>
    Private Sub SetValues(ByVal _Reader As SqlClient.SqlDataReader)
        Try
            With _Reader
                _IngredientSetupAutoID = .Item("IngredientSetupAutoID").ToString.Replace("'", "´")
                _ItemMAutoID = .Item("ItemMAutoID").ToString.Replace("'", "´")
                _ItemDAutoID = .Item("ItemDAutoID").ToString.Replace("'", "´")
                _SubItemID = Val(.Item("SubItemID"))
                _ReferenceItemMAutoID = .Item("ReferenceItemMAutoID").ToString.Replace("'", "´")
                _ReferenceSubItemID = Val(.Item("ReferenceSubItemID"))
                _IngredientQuantity = Val(.Item("IngredientQuantity"))
                _UOMID = Val(.Item("UOMID"))
                _UnitPrice = Val(.Item("UnitPrice"))
                _AuthenticationSignature = .Item("AuthenticationSignature").ToString.Replace("'", "´")
                _IsDeleted = CBool(.Item("IsDeleted"))
            End With
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' This mirrors the reader overload column by column; a column added to one overload must be
    ''' added to the other.
    ''' </summary>
    Private Sub SetValues(ByVal drDataRow As DataRow)
        Try
            With drDataRow
                _IngredientSetupAutoID = .Item("IngredientSetupAutoID").ToString.Replace("'", "´")
                _ItemMAutoID = .Item("ItemMAutoID").ToString.Replace("'", "´")
                _ItemDAutoID = .Item("ItemDAutoID").ToString.Replace("'", "´")
                _SubItemID = Val(.Item("SubItemID"))
                _ReferenceItemMAutoID = .Item("ReferenceItemMAutoID").ToString.Replace("'", "´")
                _ReferenceSubItemID = Val(.Item("ReferenceSubItemID"))
                _IngredientQuantity = Val(.Item("IngredientQuantity"))
                _UOMID = Val(.Item("UOMID"))
                _UnitPrice = Val(.Item("UnitPrice"))
                _AuthenticationSignature = .Item("AuthenticationSignature").ToString.Replace("'", "´")
                _IsDeleted = CBool(.Item("IsDeleted"))
            End With
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Private Sub ResetValues()
        Try
            Dim _Now As DateTime = LiveLineD20.DLLObjects.DB.GetDateTime
            ' Clearing the key to Nothing is what makes a later Update choose INSERT.
            _IngredientSetupAutoID = Nothing
            _ItemMAutoID = Nothing
            _ItemDAutoID = Nothing
            _SubItemID = 0
            _ReferenceItemMAutoID = Nothing
            _ReferenceSubItemID = 0
            _IngredientQuantity = 0.0
            _UOMID = 0
            _UnitPrice = 0.0
            _AuthenticationSignature = Nothing
            _IsDeleted = False
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Public Sub Update(Optional ByVal NewKeyID As String = vbNullString)
        Try
            ' The replacement is repeated because the property setters accept raw text. The guards
            ' skip Nothing fields, since calling Replace on Nothing would throw.
            If _IngredientSetupAutoID <> vbNullString Then _IngredientSetupAutoID = _IngredientSetupAutoID.ToString.Replace("'", "´")
            If _ItemMAutoID <> vbNullString Then _ItemMAutoID = _ItemMAutoID.ToString.Replace("'", "´")
            If _ItemDAutoID <> vbNullString Then _ItemDAutoID = _ItemDAutoID.ToString.Replace("'", "´")
            If _ReferenceItemMAutoID <> vbNullString Then _ReferenceItemMAutoID = _ReferenceItemMAutoID.ToString.Replace("'", "´")
            If _AuthenticationSignature <> vbNullString Then _AuthenticationSignature = _AuthenticationSignature.ToString.Replace("'", "´")

            Dim _strSQL As String = Nothing

            ' An empty key marks a new record. The caller may supply the key through NewKeyID;
            ' otherwise a new GUID is used. The key stays assigned afterwards, so a second Update
            ' on the same object runs the UPDATE branch.
            If _IngredientSetupAutoID = vbNullString Then
                If NewKeyID = vbNullString Then
                    _IngredientSetupAutoID = System.Guid.NewGuid.ToString
                Else
                    _IngredientSetupAutoID = NewKeyID.Replace("'", "´")
                End If

                ' Doubles use InvariantCulture so 1.5 is written as 1.5 and not 1,5, which would
                ' split into two SQL values. A Nothing string is written as '', and the Boolean is
                ' written as 'True' or 'False', which SQL Server converts to a bit.
                _strSQL = "INSERT INTO [tblIngredientSetup](IngredientSetupAutoID,ItemMAutoID,ItemDAutoID,SubItemID,ReferenceItemMAutoID,ReferenceSubItemID,IngredientQuantity,UOMID,UnitPrice,AuthenticationSignature,IsDeleted) " & _
                  "VALUES('" & _IngredientSetupAutoID & "','" & _ItemMAutoID & "','" & _ItemDAutoID & "'," & _SubItemID & ",'" & _ReferenceItemMAutoID & "'," & _ReferenceSubItemID & "," & _IngredientQuantity.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _UOMID & "," & _UnitPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",'" & _AuthenticationSignature & "','" & _IsDeleted & "')"
            Else
                ' The key column is set to its own value and also used in WHERE, so the key never
                ' changes here. There is no IsDeleted filter, so a flagged row can be rewritten
                ' and restored by setting IsDeleted to False.
                _strSQL = "UPDATE [tblIngredientSetup] SET " & _
                        "IngredientSetupAutoID='" & _IngredientSetupAutoID & "'," & _
                        "ItemMAutoID='" & _ItemMAutoID & "'," & _
                        "ItemDAutoID='" & _ItemDAutoID & "'," & _
                        "SubItemID=" & _SubItemID & "," & _
                        "ReferenceItemMAutoID='" & _ReferenceItemMAutoID & "'," & _
                        "ReferenceSubItemID=" & _ReferenceSubItemID & "," & _
                        "IngredientQuantity=" & _IngredientQuantity.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
                        "UOMID=" & _UOMID & "," & _
                        "UnitPrice=" & _UnitPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
                        "AuthenticationSignature='" & _AuthenticationSignature & "'," & _
                        "IsDeleted='" & _IsDeleted & "' WHERE IngredientSetupAutoID = '" & _IngredientSetupAutoID & "'"
            End If
            LiveLineD20.DLLObjects.DB.Execute(_strSQL, True)
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Works on the key argument, not on this object's fields, and leaves the object as it is.
    ''' Afterwards the key-based constructor no longer finds the row. Exceptions reach the caller.
    ''' </summary>
    Public Sub Delete(ByVal KeyAutoID As String)
        Dim _strSQL As String = "UPDATE tblIngredientSetup SET IsDeleted=1 WHERE IngredientSetupAutoID = '" & Replace(KeyAutoID, "'", "''") & "'"
        LiveLineD20.DLLObjects.DB.Execute(_strSQL, True)
    End Sub
    ''' <summary>
    ''' Fetches stored query 25 and substitutes the escaped id for its varItemDAutoID placeholder.
    ''' If no row comes back, the three ByRef arguments keep whatever the caller passed in.
    ''' </summary>
    Public Sub GetInhouseCost(ByVal sItemAutoID As String, ByRef FoodCost As Double, ByRef Favorite As Boolean, ByRef ShelfLife As Integer)
        Try
            Dim _strSQL As String = LiveLineD20.DLLObjects.LoadQuery.GetQuery(25)
            _strSQL = _strSQL.Replace("varItemDAutoID", sItemAutoID.ToString.Replace("'", "''"))

            Dim _Reader As SqlClient.SqlDataReader = LiveLineD20.DLLObjects.DB.LoadDataReader(_strSQL)
            Try
                If _Reader.Read = True Then
                    ' Val's result is turned into text and implicitly converted back. For
                    ' ShelfLife, that conversion rounds to the nearest integer, so 7.6 becomes 8.
                    FoodCost = Val(_Reader.Item("FoodCost")).ToString
                    Favorite = CBool(_Reader.Item("IsFavorite"))
                    ShelfLife = Val(_Reader.Item("ShelfLife")).ToString
                End If
            Finally
                ' Finally closes the reader even when a column conversion throws; that exception
                ' is then reported by the outer handler.
                _Reader.Close()
            End Try
        Catch ex As Exception
            LiveLineD20.LiveLine20Functions.ShowError(Err)
        End Try
    End Sub

End Class
