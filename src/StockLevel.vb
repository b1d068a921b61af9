' Holds one row of tblStockLevel in memory and moves it between the database and its fields. A
' constructor does one of three things: it loads a live (not soft-deleted) row by key through a
' data reader, copies the values from a DataRow, or resets everything to defaults. Both SetValues
' overloads map the same columns in the same way. Update chooses between INSERT and UPDATE by
' whether the key field is empty, builds the SQL text from the fields using SqlNum and SqlDate,
' and runs it; Delete only flags a row as deleted. Load, reset and save send their errors to
' ShowError instead of raising them, so a caller may receive a partly filled object rather than an
' exception.
Imports System.Globalization
Imports LiveLineD20
Imports LiveLineD20.LiveLine20Functions

Public Class StockLevel
#Region " Variables "

    Private _KeyAutoID As String
    ''' <summary>
    ''' Primary key of the row. Nothing or empty means the object has not been saved, and Update
    ''' turns that into an INSERT.
    ''' </summary>
    Private _StockLevelAutoID As String
    Private _ItemDAutoID As String
    Private _ItemMAutoID As String
    Private _ItemName As String
    Private _ItemCategoryID As Integer
    Private _ItemGroupID As Integer
    Private _ItemSubGroupID As Integer
    Private _SubItemID As Integer
    Private _DepartmentAutoID As String
    ''' <summary>
    ''' The balance and level fields are read through Val, so text such as "12.5kg" in a column
    ''' becomes 12.5.
    ''' </summary>
    Private _OpeningBalance As Double
    Private _ReorderLevel As Double
    Private _BufferLevel As Double
    Private _MaximumLevel As Double
    Private _MinimumLevel As Double
    Private _ClosingBalance As Double
    Private _IsAvailable As Boolean
    Private _LastUpdatedDate As Date
    Private _RackReference As String
    ''' <summary>
    ''' ResetValues fills this with a fixed early date, whereas the DataRow constructor with Nothing
    ''' leaves it at Date.MinValue.
    ''' </summary>
    Private _LastAuditDate As Date
    Private _YearID As String
    Private _UserAutoID As String
    ''' <summary>
    ''' Soft-delete flag. The key constructor only loads rows where this is 0, so a row flagged by
    ''' Delete loads as a blank new object.
    ''' </summary>
    Private _IsDeleted As Boolean

#End Region

#Region " Properties "


    Public Property StockLevelAutoID() As String
        Get
            Return _StockLevelAutoID
        End Get
        Set(ByVal Value As String)
            _StockLevelAutoID = Value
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

    Public Property ItemMAutoID() As String
        Get
            Return _ItemMAutoID
        End Get
        Set(ByVal Value As String)
            _ItemMAutoID = Value
        End Set
    End Property

    Public Property ItemName() As String
        Get
            Return _ItemName
        End Get
        Set(ByVal Value As String)
            _ItemName = Value
        End Set
    End Property

    Public Property ItemCategoryID() As Integer
        Get
            Return _ItemCategoryID
        End Get
        Set(ByVal Value As Integer)
            _ItemCategoryID = Value
        End Set
    End Property

    Public Property ItemGroupID() As Integer
        Get
            Return _ItemGroupID
        End Get
        Set(ByVal Value As Integer)
            _ItemGroupID = Value
        End Set
    End Property

    Public Property ItemSubGroupID() As Integer
        Get
            Return _ItemSubGroupID
        End Get
        Set(ByVal Value As Integer)
            _ItemSubGroupID = Value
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

    Public Property DepartmentAutoID() As String
        Get
            Return _DepartmentAutoID
        End Get
        Set(ByVal Value As String)
            _DepartmentAutoID = Value
        End Set
    End Property

    Public Property OpeningBalance() As Double
        Get
            Return _OpeningBalance
        End Get
        Set(ByVal Value As Double)
            _OpeningBalance = Value
        End Set
    End Property

    Public Property ReorderLevel() As Double
        Get
            Return _ReorderLevel
        End Get
        Set(ByVal Value As Double)
            _ReorderLevel = Value
        End Set
    End Property

    Public Property BufferLevel() As Double
        Get
            Return _BufferLevel
        End Get
        Set(ByVal Value As Double)
            _BufferLevel = Value
        End Set
    End Property

    Public Property MaximumLevel() As Double
        Get
            Return _MaximumLevel
        End Get
        Set(ByVal Value As Double)
            _MaximumLevel = Value
        End Set
    End Property

    Public Property MinimumLevel() As Double
        Get
            Return _MinimumLevel
        End Get
        Set(ByVal Value As Double)
            _MinimumLevel = Value
        End Set
    End Property

    Public Property ClosingBalance() As Double
        Get
            Return _ClosingBalance
        End Get
        Set(ByVal Value As Double)
            _ClosingBalance = Value
        End Set
    End Property

    Public Property IsAvailable() As Boolean
        Get
            Return _IsAvailable
        End Get
        Set(ByVal Value As Boolean)
            _IsAvailable = Value
        End Set
    End Property

    Public Property LastUpdatedDate() As Date
        Get
            Return _LastUpdatedDate
        End Get
        Set(ByVal Value As Date)
            _LastUpdatedDate = Value
        End Set
    End Property

    Public Property RackReference() As String
        Get
            Return _RackReference
        End Get
        Set(ByVal Value As String)
            _RackReference = Value
        End Set
    End Property

    Public Property LastAuditDate() As Date
        Get
            Return _LastAuditDate
        End Get
        Set(ByVal Value As Date)
            _LastAuditDate = Value
        End Set
    End Property

    Public Property YearID() As String
        Get
            Return _YearID
        End Get
        Set(ByVal Value As String)
            _YearID = Value
        End Set
    End Property

    Public Property UserAutoID() As String
        Get
            Return _UserAutoID
        End Get
        Set(ByVal Value As String)
            _UserAutoID = Value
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


#End Region


#Region " New "

    ''' <summary>
    ''' With no key, or an empty one, the object starts from ResetValues. Otherwise it loads the
    ''' matching row that is not deleted, or resets if there is none.
    ''' </summary>
    Public Sub New(Optional ByVal KeyAutoID As String = Nothing)
        Try
            ' In Visual Basic an empty string compares equal to Nothing, so "" also takes the
            ' reset path.
            If KeyAutoID = Nothing Then
                Me.ResetValues()
            Else
                Dim dr As SqlClient.SqlDataReader
                Dim strSQL As String
                ' Doubling single quotes lets the key sit inside the SQL literal. TOP 1 keeps only
                ' the first row if the key were ever duplicated.
                strSQL = "SELECT TOP 1 * FROM tblStockLevel WHERE StockLevelAutoID = '" & Replace(KeyAutoID, "'", "''") & "' AND IsDeleted=0"
                dr = DLLObjects.DB.LoadDataReader(strSQL)
                ' When no row matches, the key stays Nothing after the reset, so a later Update
                ' inserts a new row instead of updating.
                If dr.Read Then
                    Me.SetValues(dr)
                    ' SetValues catches its own errors, so the reader is closed in both branches
                    ' even when a column fails to convert.
                    dr.Close()
                Else
                    dr.Close()
                    Me.ResetValues()
                End If
            End If
        Catch ex As Exception
            ' The error is shown and construction still completes, leaving whatever fields were
            ' set before the failure.
            ShowError(Err)
        End Try

    End Sub

    ''' <summary>
    ''' A Nothing row skips both SetValues and ResetValues. The fields then keep type defaults, for
    ''' example LastUpdatedDate is Date.MinValue rather than the current time.
    ''' </summary>
    Public Sub New(ByVal drDataRow As DataRow)
        Try
            If Not drDataRow Is Nothing Then Me.SetValues(drDataRow)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

#End Region


#Region " Methods "
    ''' <summary>
    ''' Text columns have straight single quotes swapped for ´ so the values can later go inside
    ''' quoted SQL without breaking it. A database null becomes an empty string through ToString.
    ''' </summary>
    Private Sub SetValues(ByVal _Reader As SqlClient.SqlDataReader)
        Try
            With _Reader
                _StockLevelAutoID = .Item("StockLevelAutoID").ToString.Replace("'", "´")
                _ItemDAutoID = .Item("ItemDAutoID").ToString.Replace("'", "´")
                _ItemMAutoID = .Item("ItemMAutoID").ToString.Replace("'", "´")
                _ItemName = .Item("ItemName").ToString.Replace("'", "´")
                ' Val returns a Double, and the assignment to an Integer rounds any fraction.
                _ItemCategoryID = Val(.Item("ItemCategoryID"))
                _ItemGroupID = Val(.Item("ItemGroupID"))
                _ItemSubGroupID = Val(.Item("ItemSubGroupID"))
                _SubItemID = Val(.Item("SubItemID"))
                _DepartmentAutoID = .Item("DepartmentAutoID").ToString.Replace("'", "´")
                _OpeningBalance = Val(.Item("OpeningBalance"))
                _ReorderLevel = Val(.Item("ReorderLevel"))
                _BufferLevel = Val(.Item("BufferLevel"))
                _MaximumLevel = Val(.Item("MaximumLevel"))
                _MinimumLevel = Val(.Item("MinimumLevel"))
                _ClosingBalance = Val(.Item("ClosingBalance"))
                ' Boolean and Date columns are cast directly. A null here throws, the catch shows
                ' it, and the fields after this point keep their previous values.
                _IsAvailable = .Item("IsAvailable")
                _LastUpdatedDate = .Item("LastUpdatedDate")
                _RackReference = .Item("RackReference").ToString.Replace("'", "´")
                _LastAuditDate = .Item("LastAuditDate")
                _YearID = .Item("YearID").ToString.Replace("'", "´")
                _UserAutoID = .Item("UserAutoID").ToString.Replace("'", "´")
                _IsDeleted = .Item("IsDeleted")
            End With
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Set class values from Datarow of dataset.
    ''' </summary>
    Private Sub SetValues(ByVal drDataRow As DataRow)
        ' Same column mapping as the data reader overload. A column added to one overload must be
        ' added to the other, or objects built from a DataRow will differ from those loaded by
        ' key.
        Try
            With drDataRow
                _StockLevelAutoID = .Item("StockLevelAutoID").ToString.Replace("'", "´")
                _ItemDAutoID = .Item("ItemDAutoID").ToString.Replace("'", "´")
                _ItemMAutoID = .Item("ItemMAutoID").ToString.Replace("'", "´")
                _ItemName = .Item("ItemName").ToString.Replace("'", "´")
                _ItemCategoryID = Val(.Item("ItemCategoryID"))
                _ItemGroupID = Val(.Item("ItemGroupID"))
                _ItemSubGroupID = Val(.Item("ItemSubGroupID"))
                _SubItemID = Val(.Item("SubItemID"))
                _DepartmentAutoID = .Item("DepartmentAutoID").ToString.Replace("'", "´")
                _OpeningBalance = Val(.Item("OpeningBalance"))
                _ReorderLevel = Val(.Item("ReorderLevel"))
                _BufferLevel = Val(.Item("BufferLevel"))
                _MaximumLevel = Val(.Item("MaximumLevel"))
                _MinimumLevel = Val(.Item("MinimumLevel"))
                _ClosingBalance = Val(.Item("ClosingBalance"))
                _IsAvailable = .Item("IsAvailable")
                _LastUpdatedDate = .Item("LastUpdatedDate")
                _RackReference = .Item("RackReference").ToString.Replace("'", "´")
                _LastAuditDate = .Item("LastAuditDate")
                _YearID = .Item("YearID").ToString.Replace("'", "´")
                _UserAutoID = .Item("UserAutoID").ToString.Replace("'", "´")
                _IsDeleted = .Item("IsDeleted")
            End With
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Set class values to default (mostly nulls or Zeros)
    ''' </summary>
    Private Sub ResetValues()

        Try
            ' The timestamp comes from DLLObjects.DB.GetDateTime, not the local clock, so a new
            ' object is stamped with that source's time.
            Dim _Date As Date = DLLObjects.DB.GetDateTime
            ' A Nothing key is what marks the object as unsaved for Update.
            _StockLevelAutoID = Nothing
            _ItemDAutoID = Nothing
            _ItemMAutoID = Nothing
            _ItemName = Nothing
            _ItemCategoryID = 0
            _ItemGroupID = 0
            _ItemSubGroupID = 0
            _SubItemID = 0
            _DepartmentAutoID = Nothing
            _OpeningBalance = 0.0
            _ReorderLevel = 0.0
            _BufferLevel = 0.0
            _MaximumLevel = 0.0
            _MinimumLevel = 0.0
            _ClosingBalance = 0.0
            _IsAvailable = False
            _LastUpdatedDate = _Date
            _RackReference = Nothing
            ' The text is converted to a Date at run time using the current culture's parsing
            ' rules.
            _LastAuditDate = "01 Jan 1800"
            _YearID = Nothing
            _UserAutoID = Nothing
            _IsDeleted = False
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Insert or Update Values into database
    ''' </summary>
    Public Sub Update(Optional ByVal NewKeyID As String = Nothing)

        Dim strSQL As String
        Dim blnInsert As Boolean = False
        Try
            ' The same quote-to-´ swap as in SetValues is applied to every string field before the
            ' SQL is built. This changes the fields themselves, so reading a property after Update
            ' returns ´ where a quote was set.
            If _StockLevelAutoID <> Nothing Then _StockLevelAutoID = _StockLevelAutoID.ToString.Replace("'", "´")
            If _ItemDAutoID <> Nothing Then _ItemDAutoID = _ItemDAutoID.ToString.Replace("'", "´")
            If _ItemMAutoID <> Nothing Then _ItemMAutoID = _ItemMAutoID.ToString.Replace("'", "´")
            If _ItemName <> Nothing Then _ItemName = _ItemName.ToString.Replace("'", "´")
            If _DepartmentAutoID <> Nothing Then _DepartmentAutoID = _DepartmentAutoID.ToString.Replace("'", "´")
            If _RackReference <> Nothing Then _RackReference = _RackReference.ToString.Replace("'", "´")
            If _YearID <> Nothing Then _YearID = _YearID.ToString.Replace("'", "´")
            If _UserAutoID <> Nothing Then _UserAutoID = _UserAutoID.ToString.Replace("'", "´")
            strSQL = Nothing
            ' An empty or Nothing key selects INSERT. Any other key selects an UPDATE of the row
            ' with that key.
            If _StockLevelAutoID = Nothing Then
                blnInsert = True
                If NewKeyID = Nothing Then
                    ' With no key supplied, a new GUID string becomes the key.
                    _StockLevelAutoID = Guid.NewGuid.ToString
                Else
                    ' A caller-supplied key has its quotes doubled rather than turned into ´, and
                    ' the doubled form is what is kept in the field.
                    _StockLevelAutoID = Replace(NewKeyID, "'", "''")
                End If
                ' Numbers go through SqlNum and dates through SqlDate so the text does not depend
                ' on the machine culture. Booleans are written as quoted True or False, and
                ' Integers are concatenated directly.
                strSQL = "INSERT INTO [tblStockLevel](StockLevelAutoID,ItemDAutoID,ItemMAutoID,ItemName,ItemCategoryID,ItemGroupID,ItemSubGroupID,SubItemID,DepartmentAutoID,OpeningBalance,ReorderLevel,BufferLevel,MaximumLevel,MinimumLevel,ClosingBalance,IsAvailable,LastUpdatedDate,RackReference,LastAuditDate,YearID,UserAutoID,IsDeleted) " & _
                                                         "VALUES('" & _StockLevelAutoID & "','" & _ItemDAutoID & "','" & _ItemMAutoID & "','" & _ItemName & "'," & _ItemCategoryID & "," & _ItemGroupID & "," & _ItemSubGroupID & "," & _SubItemID & ",'" & _DepartmentAutoID & "'," & SqlNum(_OpeningBalance) & "," & SqlNum(_ReorderLevel) & "," & SqlNum(_BufferLevel) & "," & SqlNum(_MaximumLevel) & "," & SqlNum(_MinimumLevel) & "," & SqlNum(_ClosingBalance) & ",'" & _IsAvailable & "','" & SqlDate(_LastUpdatedDate) & "','" & _RackReference & "','" & SqlDate(_LastAuditDate) & "','" & _YearID & "','" & _UserAutoID & "','" & _IsDeleted & "')"
            Else
                ' Every column is rewritten, the key included (with the same value). This happens
                ' even if only one property changed.
                strSQL = "UPDATE [tblStockLevel] SET StockLevelAutoID='" & _StockLevelAutoID & "',ItemDAutoID='" & _ItemDAutoID & "',ItemMAutoID='" & _ItemMAutoID & "',ItemName='" & _ItemName & "',ItemCategoryID=" & _ItemCategoryID & ",ItemGroupID=" & _ItemGroupID & ",ItemSubGroupID=" & _ItemSubGroupID & ",SubItemID=" & _SubItemID & ",DepartmentAutoID='" & _DepartmentAutoID & "',OpeningBalance=" & SqlNum(_OpeningBalance) & ",ReorderLevel=" & SqlNum(_ReorderLevel) & ",BufferLevel=" & SqlNum(_BufferLevel) & ",MaximumLevel=" & SqlNum(_MaximumLevel) & ",MinimumLevel=" & SqlNum(_MinimumLevel) & ",ClosingBalance=" & SqlNum(_ClosingBalance) & ",IsAvailable='" & _IsAvailable & "',LastUpdatedDate='" & SqlDate(_LastUpdatedDate) & "',RackReference='" & _RackReference & "',LastAuditDate='" & SqlDate(_LastAuditDate) & "',YearID='" & _YearID & "',UserAutoID='" & _UserAutoID & "',IsDeleted='" & _IsDeleted & "' WHERE StockLevelAutoID = '" & _StockLevelAutoID & "'"
            End If
            DLLObjects.DB.Execute(strSQL, True)
        Catch ex As Exception
            ' If the insert fails, the key goes back to Nothing so a retry inserts again. Without
            ' this, a retry with a generated key would issue an UPDATE that matches no row.
            If blnInsert Then _StockLevelAutoID = Nothing
            ShowError(Err)
        End Try

    End Sub

    ''' <summary>
    ''' Invariant culture keeps the decimal point as '.', so 12.5 becomes "12.5" even where the
    ''' local culture would write "12,5".
    ''' </summary>
    Private Shared Function SqlNum(ByVal Value As Double) As String
        Return Value.ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Writes a two-digit day, a three-letter English month name, a four-digit year and 24-hour
    ''' time. The month is spelled out so day and month cannot be swapped when the text is read
    ''' back.
    ''' </summary>
    Private Shared Function SqlDate(ByVal Value As Date) As String
        Return Value.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Mark a row as deleted
    ''' </summary>
    Public Sub Delete(ByVal KeyAutoID As String)
        ' Soft delete of any row by key, not necessarily this object's own. The object's fields,
        ' including IsDeleted, are left unchanged. There is no Try block, so database errors reach
        ' the caller, unlike the other methods.
        Dim strSQL As String
        strSQL = "UPDATE tblStockLevel SET IsDeleted=1 WHERE StockLevelAutoID = '" & Replace(KeyAutoID, "'", "''") & "'"
        DLLObjects.DB.Execute(strSQL, True)
    End Sub

#End Region


End Class
