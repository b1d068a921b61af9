' Loads one row of per-computer settings from tblSettingsL into private fields, exposes them
' through plain properties, and writes them back. The constructor looks up the given key among
' rows not marked deleted and copies the row in through SetValues. If no row is found, or the load
' fails, ResetValues fills in defaults instead. The constructor key is kept in _MACAddress. Update
' uses it as the new row key when nothing was loaded, so it inserts the first time and updates
' afterwards. Delete only flags a row as deleted.
Imports System.Data.SqlClient
Imports LiveLineD20
Imports LiveLineD20.DLLObjects
Public Class LocalSettings
#Region "Declarations"
    Private _KeyAutoID As String
    Private _SettingLAutoID As String
    Private _ComputerName As String
    Private _Sound As Boolean
    Private _TouchScreenMode As Boolean
    Private _ShowCategory As Boolean
    Private _QuickPrint As Boolean
    Private _StartUpID As Integer
    Private _DefaultItemQuantity As Double
    Private _DefaultLocationAutoID As String
    Private _MyCheckSum As String
    ''' <summary>
    ''' Holds the key passed to the constructor and has no property. Update copies it into
    ''' _SettingLAutoID when no row was loaded.
    ''' </summary>
    Private _MACAddress As String = Nothing
    Private _BrowserPrinting As Boolean = False
    Private _ClassicSectionAutoID As String = Nothing
    Private _POSModeID As AppEnums.ITEMPOSMODE
    Private _IsDeleted As Boolean
#End Region
#Region "Definitions"
    Property SettingLAutoID As String
        Set(value As String)
            _SettingLAutoID = value
        End Set
        Get
            Return _SettingLAutoID
        End Get
    End Property
    Property ComputerName As String
        Set(value As String)
            _ComputerName = value
        End Set
        Get
            Return _ComputerName
        End Get
    End Property
    Property Sound As Boolean
        Set(value As Boolean)
            _Sound = value
        End Set
        Get
            Return _Sound
        End Get
    End Property
    Property TouchScreenMode As Boolean
        Set(value As Boolean)
            _TouchScreenMode = value
        End Set
        Get
            Return _TouchScreenMode
        End Get
    End Property
    Property ShowCategory As Boolean
        Set(value As Boolean)
            _ShowCategory = value
        End Set
        Get
            Return _ShowCategory
        End Get
    End Property
    Property QuickPrint As Boolean
        Set(value As Boolean)
            _QuickPrint = value
        End Set
        Get
            Return _QuickPrint
        End Get
    End Property
    Property StartUpID As Integer
        Set(value As Integer)
            _StartUpID = value
        End Set
        Get
            Return _StartUpID
        End Get
    End Property
    Property DefaultItemQuantity As Double
        Set(value As Double)
            _DefaultItemQuantity = value
        End Set
        Get
            Return _DefaultItemQuantity
        End Get
    End Property
    Property DefaultLocationAutoID As String
        Set(value As String)
            _DefaultLocationAutoID = value
        End Set
        Get
            Return _DefaultLocationAutoID
        End Get
    End Property
    Property MyCheckSum As String
        Set(value As String)
            _MyCheckSum = value
        End Set
        Get
            Return _MyCheckSum
        End Get
    End Property
    Property BrowserPrinting() As Boolean
        Set(value As Boolean)
            _BrowserPrinting = value
        End Set
        Get
            Return _BrowserPrinting
        End Get
    End Property
    Property ClassicSectionAutoID As String
        Set(value As String)
            _ClassicSectionAutoID = value
        End Set
        Get
            Return _ClassicSectionAutoID
        End Get
    End Property

    Property POSModeID() As AppEnums.ITEMPOSMODE
        Set(value As AppEnums.ITEMPOSMODE)
            _POSModeID = value
        End Set
        Get
            Return _POSModeID
        End Get
    End Property

    Property IsDeleted As Boolean
        Set(value As Boolean)
            _IsDeleted = value
        End Set
        Get
            Return _IsDeleted
        End Get
    End Property
#End Region
#Region "Constructor"
    ''' <summary>
    ''' The key's single quotes are doubled for the SQL literal. TOP 1 together with IsDeleted=0
    ''' means at most one live row is read, and a soft-deleted row behaves as if it were missing.
    ''' </summary>
    Public Sub New(ByVal KeyAutoID As String)
        Try
            'Get the data from db
            Dim Sql As String = "SELECT TOP 1 * FROM tblSettingsL WHERE SettingLAutoID = '" + Replace(KeyAutoID, "'", "''") + "' AND IsDeleted=0"
            Dim _Reader As SqlDataReader
            _Reader = DB.LoadDataReader(Sql)
            ' Read is true only when a matching row exists. The reader is closed on both branches
            ' before the object is filled.
            If _Reader.Read Then
                'Set values from db
                SetValues(_Reader)
                _Reader.Close()
            Else
                _Reader.Close()
                ResetValues()
            End If
            ' This is set on the success path and in the Catch block, so Update has a key to
            ' insert under either way.
            _MACAddress = KeyAutoID
        Catch ex As Exception
            ResetValues()
            _MACAddress = KeyAutoID
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
#End Region
#Region "Methods"
    ''' <summary>
    ''' Columns are read by name. If a conversion throws partway through, fields assigned before
    ''' that point keep their new values and the rest keep whatever they held before.
    ''' </summary>
    Private Sub SetValues(ByVal _Reader As SqlDataReader)
        Try
            With _Reader
                ' A stored single quote comes back as the acute accent ´ in the string key
                ' columns, so a row key containing ' is held here in a different form.
                _SettingLAutoID = CStr(.Item("SettingLAutoID").ToString.Replace("'", "´"))
                _ComputerName = CStr(.Item("ComputerName").ToString)
                _Sound = CBool(.Item("Sound"))
                _TouchScreenMode = CBool(.Item("TouchScreenMode"))
                _ShowCategory = CBool(.Item("ShowCategory"))
                _QuickPrint = CBool(.Item("QuickPrint"))
                ' Val parses only the leading numeric part and gives 0 for text that does not
                ' start with a number. For example, "12abc" becomes 12 and "abc" becomes 0.
                _StartUpID = CInt(Val(.Item("StartUpID")))
                _DefaultItemQuantity = CDbl(Val(.Item("DefaultItemQuantity")))
                _DefaultLocationAutoID = CStr(.Item("DefaultLocationAutoID").ToString.Replace("'", "´"))
                _MyCheckSum = CStr(.Item("MyCheckSum").ToString.Replace("'", "´"))
                _ClassicSectionAutoID = CStr(.Item("ClassicSectionAutoID").ToString.Replace("'", "´"))
                ' The value goes through its text form and Val before the cast. CType does not
                ' check that the integer is a defined member, so any number is stored as it is.
                _POSModeID = CType(CInt(Val(.Item("POSModeID").ToString)), AppEnums.ITEMPOSMODE)
                _IsDeleted = CBool(.Item("IsDeleted"))
                _BrowserPrinting = CBool(.Item("BrowserPrinting"))
            End With
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Leaving _SettingLAutoID as Nothing is what sends the next Update down the INSERT branch.
    ''' </summary>
    Private Sub ResetValues()
        Try
            _SettingLAutoID = Nothing
            ' SystemInformation comes from Windows Forms and gives the local machine's name.
            _ComputerName = SystemInformation.ComputerName.ToString
            _Sound = False
            _TouchScreenMode = False
            _ShowCategory = False
            _QuickPrint = True
            _StartUpID = 1
            _DefaultItemQuantity = 1
            _DefaultLocationAutoID = "PS"
            _MyCheckSum = Nothing
            _ClassicSectionAutoID = Nothing
            _POSModeID = AppEnums.ITEMPOSMODE.DORDERO
            _IsDeleted = False
            _BrowserPrinting = False
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    Public Sub Update()
        Try
            ' In Visual Basic a string compared with Nothing is treated as the empty string. So an
            ' empty key also counts as Nothing, here and in the branch below.
            If _SettingLAutoID <> Nothing Then _SettingLAutoID = _SettingLAutoID.ToString.Replace("'", "´")
            If _DefaultLocationAutoID <> Nothing Then _DefaultLocationAutoID = _DefaultLocationAutoID.ToString.Replace("'", "´")
            If _MyCheckSum <> Nothing Then _MyCheckSum = _MyCheckSum.ToString.Replace("'", "´")
            If _ClassicSectionAutoID <> Nothing Then _ClassicSectionAutoID = _ClassicSectionAutoID.ToString.Replace("'", "´")


            Dim Sql As String = Nothing
            ' For example, New("AB-01") finds no row, so this key is Nothing. Update then sets it
            ' to "AB-01" and inserts. Later calls on the same object take the UPDATE branch.
            If _SettingLAutoID = Nothing Then
                _SettingLAutoID = _MACAddress
                ' Booleans are written as the quoted text 'True' or 'False', which SQL Server
                ' converts to bit. The quantity uses the invariant culture, so 1.5 is written as
                ' 1.5 and not 1,5 on comma-decimal systems.
                Sql = "INSERT INTO [tblSettingsL](" &
                "SettingLAutoID,ComputerName,Sound,TouchScreenMode,ShowCategory,QuickPrint,StartUpID,DefaultItemQuantity,DefaultLocationAutoID,MyCheckSum,BrowserPrinting,ClassicSectionAutoID,POSModeID,IsDeleted" &
                ") VALUES('" &
                 Replace(_SettingLAutoID, "'", "''") + "','" + Replace(_ComputerName, "'", "''") + "','" + CStr(_Sound) + "','" + CStr(_TouchScreenMode) + "','" + CStr(_ShowCategory) + "','" + CStr(_QuickPrint) + "'," + CStr(_StartUpID) + "," + _DefaultItemQuantity.ToString(Globalization.CultureInfo.InvariantCulture) + ",'" + _DefaultLocationAutoID + "','" + _MyCheckSum + "','" + CStr(_BrowserPrinting) + "','" + CStr(_ClassicSectionAutoID) + "'," + CStr(_POSModeID) + ",'" + CStr(_IsDeleted) +
                "')"
            Else
                ' The WHERE clause matches on the same _SettingLAutoID it assigns, so the key
                ' column is rewritten with its own value. If no row has that key, nothing changes.
                Sql = "UPDATE [tblSettingsL] SET " +
                "SettingLAutoID='" + _SettingLAutoID + "',ComputerName='" + Replace(_ComputerName, "'", "''") + "',Sound='" + CStr(_Sound) + "',TouchScreenMode='" + CStr(_TouchScreenMode) + "',ShowCategory='" + CStr(_ShowCategory) + "',QuickPrint='" + CStr(_QuickPrint) + "',StartUpID=" + CStr(_StartUpID) + ",DefaultItemQuantity=" + _DefaultItemQuantity.ToString(Globalization.CultureInfo.InvariantCulture) + ",DefaultLocationAutoID='" + _DefaultLocationAutoID + "',MyCheckSum='" + _MyCheckSum + "',BrowserPrinting='" + CStr(_BrowserPrinting) + "',ClassicSectionAutoID='" + _ClassicSectionAutoID + "',POSModeID=" + CStr(_POSModeID) + ",IsDeleted='" + CStr(_IsDeleted) +
                "' WHERE SettingLAutoID = '" + _SettingLAutoID + "'"
            End If

            DB.Execute(Sql, True)
        Catch ex As Exception
            LiveLine20Functions.ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' This is a soft delete that only flags the row. The constructor's IsDeleted=0 filter then
    ''' skips it, so a new instance built with the same key gets the defaults. This instance's
    ''' fields are left untouched. Unlike the other methods it has no Try, so database errors reach
    ''' the caller.
    ''' </summary>
    Public Sub Delete(ByVal KeyAutoID As String)
        Dim Sql As String = "UPDATE tblSettingsL SET IsDeleted=1 WHERE SettingLAutoID = '" + Replace(KeyAutoID, "'", "''") + "'"
        DB.Execute(Sql, True)
    End Sub
#End Region
End Class
