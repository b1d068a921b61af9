' Holds one row of the tblSettingsG table in memory as plain fields behind read/write properties.
' The constructor loads the first row that is not flagged deleted, using SetValues to copy its
' columns into the fields. If no such row exists, ResetValues fills in built-in defaults instead.
' Property setters change only memory; nothing reaches the database until Update runs, which
' inserts a new row when SettingGAutoID is empty or otherwise updates the row with that key.
' Delete works separately from the loaded fields and only flags a row, chosen by the key it is
' given, as deleted.
Imports LiveLineD20
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions

Public Class GlobalSettings
    Private _KeyAutoID, _SettingGAutoID, _OutletID, _OutletTitle As String
    Private _OutletAddress, _FooterNote, _LicenseInfo As String
    Private _DwellInnDatabase As String
    ''' <summary>
    ''' Integer settings are filled through Val and implicit conversion from Double in SetValues, so
    ''' fractional or text values in the table are coerced rather than rejected.
    ''' </summary>
    Private _InvoiceNumberStrategyID As Integer
    Private _NetAmountRoundTypeID As Integer
    Private _NetAmountRoundingDigits As Integer
    Private _TaxAmountRoundingDigits As Integer
    Private _CheckPermit As Boolean
    Private _PermitRequiredGroupID As Integer
    Private _AutoPermit As Boolean
    Private _VATOnDiscountedAmount As Boolean
    Private _ServiceTaxOnDiscountedAmount As Boolean
    Private _ServiceChargeOnDiscountedAmount As Boolean
    Private _PrintTotallingSlip As Boolean
    Private _StopClockAtMidnight As Boolean
    ''' <summary>
    ''' The five TimeUptoID fields default to the ascending sequence 7, 10, 13, 20, 24 in
    ''' ResetValues and are stored as independent integers; nothing here keeps them ordered.
    ''' </summary>
    Private _TimeUptoID1 As Integer
    Private _TimeUptoID2 As Integer
    Private _TimeUptoID3 As Integer
    Private _TimeUptoID4 As Integer
    Private _TimeUptoID5 As Integer
    ''' <summary>
    ''' Val always returns Double, so IconSize keeps any fractional part that the integer settings
    ''' lose.
    ''' </summary>
    Private _IconSize As Double
    Private _ReportToEmailAddress As String
    Private _ReportToMobileNumber As String
    Private _ReportToServer As String
    Private _PrintNCOrderTicket As Boolean
    Private _CancelBatchOrderTicket As Boolean
    Private _SectionWiseMIS As Boolean
    Private _AddItemOnEnter As Boolean
    Private _IsDeleted As Boolean
    ''' <summary>
    ''' Every property below is a direct pass-through to its field with no validation, so
    ''' out-of-range values are stored and written as given.
    ''' </summary>
    Public Property SettingGAutoID() As String
        Get
            Return _SettingGAutoID
        End Get
        Set(ByVal Value As String)
            _SettingGAutoID = Value
        End Set
    End Property
    Public Property OutletID() As String
        Get
            Return _OutletID
        End Get
        Set(ByVal Value As String)
            _OutletID = Value
        End Set
    End Property
    Public Property OutletTitle() As String
        Get
            Return _OutletTitle
        End Get
        Set(ByVal Value As String)
            _OutletTitle = Value
        End Set
    End Property
    Public Property OutletAddress() As String
        Get
            Return _OutletAddress
        End Get
        Set(ByVal Value As String)
            _OutletAddress = Value
        End Set
    End Property
    Public Property FooterNote() As String
        Get
            Return _FooterNote
        End Get
        Set(ByVal Value As String)
            _FooterNote = Value
        End Set
    End Property
    Public Property LicenseInfo() As String
        Get
            Return _LicenseInfo
        End Get
        Set(ByVal Value As String)
            _LicenseInfo = Value
        End Set
    End Property
    Public Property DwellInnDatabase() As String
        Get
            Return _DwellInnDatabase
        End Get
        Set(ByVal Value As String)
            _DwellInnDatabase = Value
        End Set
    End Property
    Public Property InvoiceNumberStrategyID() As Integer
        Get
            Return _InvoiceNumberStrategyID
        End Get
        Set(ByVal Value As Integer)
            _InvoiceNumberStrategyID = Value
        End Set
    End Property
    Public Property NetAmountRoundTypeID() As Integer
        Get
            Return _NetAmountRoundTypeID
        End Get
        Set(ByVal Value As Integer)
            _NetAmountRoundTypeID = Value
        End Set
    End Property
    Public Property NetAmountRoundingDigits() As Integer
        Get
            Return _NetAmountRoundingDigits
        End Get
        Set(ByVal Value As Integer)
            _NetAmountRoundingDigits = Value
        End Set
    End Property
    Public Property TaxAmountRoundingDigits() As Integer
        Get
            Return _TaxAmountRoundingDigits
        End Get
        Set(ByVal Value As Integer)
            _TaxAmountRoundingDigits = Value
        End Set
    End Property
    Public Property CheckPermit() As Boolean
        Get
            Return _CheckPermit
        End Get
        Set(ByVal Value As Boolean)
            _CheckPermit = Value
        End Set
    End Property
    Public Property PermitRequiredGroupID() As Integer
        Get
            Return _PermitRequiredGroupID
        End Get
        Set(ByVal Value As Integer)
            _PermitRequiredGroupID = Value
        End Set
    End Property
    Public Property AutoPermit() As Boolean
        Get
            Return _AutoPermit
        End Get
        Set(ByVal Value As Boolean)
            _AutoPermit = Value
        End Set
    End Property
    Public Property VATOnDiscountedAmount() As Boolean
        Get
            Return _VATOnDiscountedAmount
        End Get
        Set(ByVal Value As Boolean)
            _VATOnDiscountedAmount = Value
        End Set
    End Property
    Public Property ServiceTaxOnDiscountedAmount() As Boolean
        Get
            Return _ServiceTaxOnDiscountedAmount
        End Get
        Set(ByVal Value As Boolean)
            _ServiceTaxOnDiscountedAmount = Value
        End Set
    End Property
    Public Property ServiceChargeOnDiscountedAmount() As Boolean
        Get
            Return _ServiceChargeOnDiscountedAmount
        End Get
        Set(ByVal Value As Boolean)
            _ServiceChargeOnDiscountedAmount = Value
        End Set
    End Property
    Public Property PrintTotallingSlip() As Boolean
        Get
            Return _PrintTotallingSlip
        End Get
        Set(ByVal Value As Boolean)
            _PrintTotallingSlip = Value
        End Set
    End Property
    Public Property StopClockAtMidnight() As Boolean
        Get
            Return _StopClockAtMidnight
        End Get
        Set(ByVal Value As Boolean)
            _StopClockAtMidnight = Value
        End Set
    End Property
    Public Property TimeUptoID1() As Integer
        Get
            Return _TimeUptoID1
        End Get
        Set(ByVal Value As Integer)
            _TimeUptoID1 = Value
        End Set
    End Property
    Public Property TimeUptoID2() As Integer
        Get
            Return _TimeUptoID2
        End Get
        Set(ByVal Value As Integer)
            _TimeUptoID2 = Value
        End Set
    End Property
    Public Property TimeUptoID3() As Integer
        Get
            Return _TimeUptoID3
        End Get
        Set(ByVal Value As Integer)
            _TimeUptoID3 = Value
        End Set
    End Property
    Public Property TimeUptoID4() As Integer
        Get
            Return _TimeUptoID4
        End Get
        Set(ByVal Value As Integer)
            _TimeUptoID4 = Value
        End Set
    End Property
    Public Property TimeUptoID5() As Integer
        Get
            Return _TimeUptoID5
        End Get
        Set(ByVal Value As Integer)
            _TimeUptoID5 = Value
        End Set
    End Property
    Public Property IconSize() As Double
        Get
            Return _IconSize
        End Get
        Set(ByVal Value As Double)
            _IconSize = Value
        End Set
    End Property
    Public Property ReportToEmailAddress() As String
        Get
            Return _ReportToEmailAddress
        End Get
        Set(ByVal Value As String)
            _ReportToEmailAddress = Value
        End Set
    End Property
    Public Property ReportToMobileNumber() As String
        Get
            Return _ReportToMobileNumber
        End Get
        Set(ByVal Value As String)
            _ReportToMobileNumber = Value
        End Set
    End Property
    Public Property ReportToServer() As String
        Get
            Return _ReportToServer
        End Get
        Set(ByVal Value As String)
            _ReportToServer = Value
        End Set
    End Property
    Public Property PrintNCOrderTicket() As Boolean
        Get
            Return _PrintNCOrderTicket
        End Get
        Set(ByVal Value As Boolean)
            _PrintNCOrderTicket = Value
        End Set
    End Property
    Public Property AddItemOnEnter() As Boolean
        Get
            Return _AddItemOnEnter
        End Get
        Set(ByVal Value As Boolean)
            _AddItemOnEnter = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting this to True and then calling Update writes IsDeleted as true, after which the
    ''' constructor's query no longer picks that row.
    ''' </summary>
    Public Property IsDeleted() As Boolean
        Get
            Return _IsDeleted
        End Get
        Set(ByVal Value As Boolean)
            _IsDeleted = Value
        End Set
    End Property
    Public Property CancelBatchOrderTicket() As Boolean
        Get
            Return _CancelBatchOrderTicket
        End Get
        Set(ByVal Value As Boolean)
            _CancelBatchOrderTicket = Value
        End Set
    End Property
    Public Property SectionWiseMIS() As Boolean
        Get
            Return _SectionWiseMIS
        End Get
        Set(ByVal Value As Boolean)
            _SectionWiseMIS = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds the object from the database at once; a caller never sees a half-loaded instance
    ''' unless an error was reported through ShowError.
    ''' </summary>
    Public Sub New()
        Try
            Dim SQL As String
            Dim Reader As SqlClient.SqlDataReader
            ' TOP 1 has no ORDER BY, so if several non-deleted rows exist, which one is loaded is
            ' left to the server.
            SQL = "SELECT TOP 1 * FROM tblSettingsG WHERE IsDeleted=0"
            Reader = DB.LoadDataReader(SQL)
            ' The reader is closed in both branches before defaults are applied, so ResetValues
            ' never runs while the reader is still open.
            If Reader.Read = True Then
                SetValues(Reader)
                Reader.Close()
            Else
                Reader.Close()
                ResetValues()
            End If
        Catch ex As Exception
            ' The error is reported and not rethrown; if the query itself fails, neither SetValues
            ' nor ResetValues runs, and every field keeps its type default (Nothing, 0 or False).
            ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Copies one reader row into the fields in column order; the caller must already have called
    ''' Read successfully.
    ''' </summary>
    Private Sub SetValues(ByVal _Reader As SqlClient.SqlDataReader)
        Try
            With _Reader
                ' A DBNull column becomes an empty string through ToString, and straight
                ' apostrophes become acute accents, so later concatenation in Update does not
                ' close a SQL literal.
                _SettingGAutoID = .Item("SettingGAutoID").ToString.Replace("'", "´")
                _OutletID = .Item("OutletID").ToString.Replace("'", "´")
                _OutletTitle = .Item("OutletTitle").ToString.Replace("'", "´")
                _OutletAddress = .Item("OutletAddress").ToString.Replace("'", "´")
                _FooterNote = .Item("FooterNote").ToString.Replace("'", "´")
                _LicenseInfo = .Item("LicenseInfo").ToString.Replace("'", "´")
                _DwellInnDatabase = .Item("DwellInnDatabase").ToString.Replace("'", "´")
                ' Val parses leading numeric text and then converts it to Integer with banker's
                ' rounding, so a stored 2.5 becomes 2 and "12abc" becomes 12.
                _InvoiceNumberStrategyID = Val(.Item("InvoiceNumberStrategyID"))
                _NetAmountRoundTypeID = Val(.Item("NetAmountRoundTypeID"))
                _NetAmountRoundingDigits = Val(.Item("NetAmountRoundingDigits"))
                _TaxAmountRoundingDigits = Val(.Item("TaxAmountRoundingDigits"))
                ' Boolean columns are assigned directly; a DBNull here raises a cast error, and
                ' the catch then leaves this and every later field unset for this row.
                _CheckPermit = .Item("CheckPermit")
                _PermitRequiredGroupID = Val(.Item("PermitRequiredGroupID"))
                _AutoPermit = .Item("AutoPermit")
                _VATOnDiscountedAmount = .Item("VATOnDiscountedAmount")
                _ServiceTaxOnDiscountedAmount = .Item("ServiceTaxOnDiscountedAmount")
                _ServiceChargeOnDiscountedAmount = .Item("ServiceChargeOnDiscountedAmount")
                _PrintTotallingSlip = .Item("PrintTotallingSlip")
                _StopClockAtMidnight = .Item("StopClockAtMidnight")
                _TimeUptoID1 = Val(.Item("TimeUptoID1"))
                _TimeUptoID2 = Val(.Item("TimeUptoID2"))
                _TimeUptoID3 = Val(.Item("TimeUptoID3"))
                _TimeUptoID4 = Val(.Item("TimeUptoID4"))
                _TimeUptoID5 = Val(.Item("TimeUptoID5"))
                _IconSize = Val(.Item("IconSize"))
                _ReportToEmailAddress = .Item("ReportToEmailAddress").ToString.Replace("'", "´")
                _ReportToMobileNumber = .Item("ReportToMobileNumber").ToString.Replace("'", "´")
                _ReportToServer = .Item("ReportToServer").ToString.Replace("'", "´")
                _PrintNCOrderTicket = .Item("PrintNCOrderTicket")
                _CancelBatchOrderTicket = .Item("CancelBatchOrderTicket")
                _SectionWiseMIS = .Item("SectionWiseMIS")
                _AddItemOnEnter = .Item("AddItemOnEnter")
                _IsDeleted = .Item("IsDeleted")
            End With
        Catch ex As Exception
            ' Errors are reported and swallowed, so a partially copied row still produces a usable
            ' object with some fields at their prior values.
            ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Supplies defaults when tblSettingsG has no live row; leaving SettingGAutoID as Nothing makes
    ''' the next Update take the INSERT path.
    ''' </summary>
    Private Sub ResetValues()
        Try
            _SettingGAutoID = Nothing
            ' Unlike the other text fields, the outlet ID is seeded from the license information
            ' rather than left empty.
            _OutletID = DLLObjects.License.Info.DiskSerialNumber
            _OutletTitle = Nothing
            _OutletAddress = Nothing
            _FooterNote = Nothing
            _LicenseInfo = Nothing
            _DwellInnDatabase = Nothing
            ' Default rounding keeps 0 decimal places on net amounts and 2 on tax amounts; the
            ' type IDs are passed through as numbers and not interpreted here.
            _InvoiceNumberStrategyID = 1
            _NetAmountRoundTypeID = 2
            _NetAmountRoundingDigits = 0
            _TaxAmountRoundingDigits = 2
            _CheckPermit = False
            ' PermitRequiredGroupID defaults to 999 while CheckPermit defaults to False.
            _PermitRequiredGroupID = 999
            _AutoPermit = False
            _VATOnDiscountedAmount = True
            _ServiceTaxOnDiscountedAmount = True
            _ServiceChargeOnDiscountedAmount = True
            _PrintTotallingSlip = False
            _StopClockAtMidnight = True
            ' Defaults form five ascending cut-offs, the last being 24.
            _TimeUptoID1 = 7
            _TimeUptoID2 = 10
            _TimeUptoID3 = 13
            _TimeUptoID4 = 20
            _TimeUptoID5 = 24
            ' IconSize defaults to 36 when no settings row exists.
            _IconSize = 36
            _ReportToEmailAddress = Nothing
            _ReportToMobileNumber = Nothing
            _ReportToServer = Nothing
            _PrintNCOrderTicket = True
            _CancelBatchOrderTicket = True
            _SectionWiseMIS = False
            _AddItemOnEnter = True
            _IsDeleted = False
        Catch ex As Exception
            ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Persists all fields in a single statement; calling it twice on a new object inserts once and
    ''' then updates, because the first call stores the generated key.
    ''' </summary>
    Public Sub Update()
        Try
            Dim SQL As String
            ' For strings in VB, comparing with Nothing treats Nothing and "" alike, so only
            ' non-empty values are touched. The replacement rewrites the fields themselves, so
            ' properties read after Update return accents in place of apostrophes.
            If _SettingGAutoID <> Nothing Then _SettingGAutoID = _SettingGAutoID.ToString.Replace("'", "´")
            If _OutletID <> Nothing Then _OutletID = _OutletID.ToString.Replace("'", "´")
            If _OutletTitle <> Nothing Then _OutletTitle = _OutletTitle.ToString.Replace("'", "´")
            If _OutletAddress <> Nothing Then _OutletAddress = _OutletAddress.ToString.Replace("'", "´")
            If _FooterNote <> Nothing Then _FooterNote = _FooterNote.ToString.Replace("'", "´")
            ' LicenseInfo is left out of this pass; it is escaped inline below by doubling
            ' apostrophes, so its field keeps straight apostrophes and the database receives them
            ' unchanged.
            If _DwellInnDatabase <> Nothing Then _DwellInnDatabase = _DwellInnDatabase.ToString.Replace("'", "´")
            If _ReportToEmailAddress <> Nothing Then _ReportToEmailAddress = _ReportToEmailAddress.ToString.Replace("'", "´")
            If _ReportToMobileNumber <> Nothing Then _ReportToMobileNumber = _ReportToMobileNumber.ToString.Replace("'", "´")
            If _ReportToServer <> Nothing Then _ReportToServer = _ReportToServer.ToString.Replace("'", "´")
            SQL = Nothing
            ' An ID that is Nothing or "" counts as new: a GUID is assigned to the field first, so
            ' the INSERT and any later UPDATE use the same key.
            If _SettingGAutoID = Nothing Then
                _SettingGAutoID = System.Guid.NewGuid.ToString()
                ' Boolean fields concatenate as the text True or False inside quotes, and strings
                ' that are Nothing concatenate as empty quotes. The column list and VALUES list
                ' must stay in the same order, including AddItemOnEnter coming before
                ' CancelBatchOrderTicket.
                SQL = "INSERT INTO [tblSettingsG](SettingGAutoID,OutletID,OutletTitle,OutletAddress,FooterNote,LicenseInfo,DwellInnDatabase,InvoiceNumberStrategyID,NetAmountRoundTypeID,NetAmountRoundingDigits,TaxAmountRoundingDigits,CheckPermit,PermitRequiredGroupID,AutoPermit,VATOnDiscountedAmount,ServiceTaxOnDiscountedAmount,ServiceChargeOnDiscountedAmount,PrintTotallingSlip,StopClockAtMidnight,TimeUptoID1,TimeUptoID2,TimeUptoID3,TimeUptoID4,TimeUptoID5,IconSize,ReportToEmailAddress,ReportToMobileNumber,ReportToServer,PrintNCOrderTicket,AddItemOnEnter,CancelBatchOrderTicket,SectionWiseMIS,IsDeleted) VALUES('" & _SettingGAutoID & "','" & _OutletID & "','" & _OutletTitle & "','" & _OutletAddress & "','" & _FooterNote & "','" & Replace(_LicenseInfo, "'", "''") & "','" & _DwellInnDatabase & "'," & _InvoiceNumberStrategyID & "," & _NetAmountRoundTypeID & "," & _NetAmountRoundingDigits & "," & _TaxAmountRoundingDigits & ",'" & _CheckPermit & "'," & _PermitRequiredGroupID & ",'" & _AutoPermit & "','" & _VATOnDiscountedAmount & "','" & _ServiceTaxOnDiscountedAmount & "','" & _ServiceChargeOnDiscountedAmount & "','" & _PrintTotallingSlip & "','" & _StopClockAtMidnight & "'," & _TimeUptoID1 & "," & _TimeUptoID2 & "," & _TimeUptoID3 & "," & _TimeUptoID4 & "," & _TimeUptoID5 & "," & _IconSize & ",'" & _ReportToEmailAddress & "','" & _ReportToMobileNumber & "','" & _ReportToServer & "','" & _PrintNCOrderTicket & "','" & _AddItemOnEnter & "','" & _CancelBatchOrderTicket & "','" & _SectionWiseMIS & "','" & _IsDeleted & "')"
            Else
                ' The WHERE clause matches on the key, so if that row no longer exists the
                ' statement affects no rows and no new row is created. SettingGAutoID is assigned
                ' its own value, so the key never changes.
                SQL = "UPDATE [tblSettingsG] SET SettingGAutoID='" & _SettingGAutoID & "',OutletID='" & _OutletID & "',OutletTitle='" & _OutletTitle & "',OutletAddress='" & _OutletAddress & "',FooterNote='" & _FooterNote & "',LicenseInfo='" & Replace(_LicenseInfo, "'", "''") & "',DwellInnDatabase='" & _DwellInnDatabase & "',InvoiceNumberStrategyID=" & _InvoiceNumberStrategyID & ",NetAmountRoundTypeID=" & _NetAmountRoundTypeID & ",NetAmountRoundingDigits=" & _NetAmountRoundingDigits & ",TaxAmountRoundingDigits=" & _TaxAmountRoundingDigits & ",CheckPermit='" & _CheckPermit & "',PermitRequiredGroupID=" & _PermitRequiredGroupID & ",AutoPermit='" & _AutoPermit & "',VATOnDiscountedAmount='" & _VATOnDiscountedAmount & "',ServiceTaxOnDiscountedAmount='" & _ServiceTaxOnDiscountedAmount & "',ServiceChargeOnDiscountedAmount='" & _ServiceChargeOnDiscountedAmount & "',PrintTotallingSlip='" & _PrintTotallingSlip & "',StopClockAtMidnight='" & _StopClockAtMidnight & "',TimeUptoID1=" & _TimeUptoID1 & ",TimeUptoID2=" & _TimeUptoID2 & ",TimeUptoID3=" & _TimeUptoID3 & ",TimeUptoID4=" & _TimeUptoID4 & ",TimeUptoID5=" & _TimeUptoID5 & ",IconSize=" & _IconSize & ",ReportToEmailAddress='" & _ReportToEmailAddress & "',ReportToMobileNumber='" & _ReportToMobileNumber & "',ReportToServer='" & _ReportToServer & "',PrintNCOrderTicket='" & _PrintNCOrderTicket & "',AddItemOnEnter='" & _AddItemOnEnter & "',CancelBatchOrderTicket='" & _CancelBatchOrderTicket & "',SectionWiseMIS='" & _SectionWiseMIS & "',IsDeleted='" & _IsDeleted & "' WHERE SettingGAutoID = '" & _SettingGAutoID & "'"
            End If
            DB.Execute(SQL, True)
        Catch ex As Exception
            ' Any failure, including one from DB.Execute, is reported through ShowError and not
            ' passed back, so callers cannot tell from the return whether the save happened.
            ShowError(Err())
        End Try
    End Sub
    ''' <summary>
    ''' Flags the row with the given key as deleted instead of removing it, and leaves this object's
    ''' fields, including _IsDeleted, unchanged. There is no Try here, so errors reach the caller.
    ''' After this runs, a new instance skips the row and falls back to ResetValues defaults if no
    ''' live row is left.
    ''' </summary>
    Public Sub Delete(ByVal KeyAutoID As String)
        ' Apostrophes in the key are doubled so the literal stays closed; this differs from
        ' Update, which replaces them with accents.
        Dim SQL As String = "UPDATE tblSettingsG SET IsDeleted=1 WHERE SettingGAutoID = '" & Replace(KeyAutoID, "'", "''") & "'"
        DB.Execute(SQL, True)
    End Sub
End Class
