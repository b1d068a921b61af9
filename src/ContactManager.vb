Imports System.Data.SqlClient
Imports LiveLineD20.DLLObjects
Imports LiveLineD20.LiveLine20Functions

''' <summary>
''' Loads, edits and saves one row of tblContactManager, keyed by the string ContactManagerAutoID.
''' The constructor reads only rows not flagged deleted: a hit fills the fields through SetValues,
''' and a miss blanks them through ResetValues. Callers then change the properties and call Update,
''' which inserts a new row when the id is empty and otherwise rewrites the row with that id. Delete
''' only sets the IsDeleted flag, so later constructor lookups stop finding the row. Each statement
''' is built as a SQL string, with apostrophes in text replaced by ´ before concatenation, and
''' errors are reported through ShowError rather than thrown, except in Delete.
''' </summary>
Public Class ContactManager

#Region "Declarations & Constructor"
    Private _KeyAutoID As String
    Private _ContactManagerAutoID As String
    Private _MemberName As String
    Private _Company As String
    ''' <summary>
    ''' Both integer fields go into the SQL without quotes, so they must stay numeric; Nothing or a
    ''' null column ends up as 0.
    ''' </summary>
    Private _ContactTypeID As Int32
    Private _Gender As Int32
    Private _ResidenceAddress As String
    Private _ResidenceCity As String
    Private _ResidenceState As String
    Private _ResidenceZip As String
    Private _ResidenceCountry As String
    Private _ResidencePhone As String
    Private _ResidenceFax As String
    Private _ResidenceMobile As String
    Private _ResidenceEmail As String
    Private _MembershipNumber As String
    ''' <summary>
    ''' Saved as text in the invariant form dd-MMM-yyyy HH:mm:ss, e.g. 05-Mar-2021 14:07:00, so
    ''' month names are always English whatever the machine culture.
    ''' </summary>
    Private _ContactRegistrationDate As Date
    Private _MembershipExpiryDate As Date
    Private _MembershipNarration As String
    ''' <summary>
    ''' Written with the invariant culture so the decimal separator is always a dot; 1234.5 becomes
    ''' 1234.5, never 1234,5.
    ''' </summary>
    Private _OpeningBalance As Double
    Private _ClosingBalance As Double
    Private _CreditLimit As Double
    Private _StatusID As Integer
    ''' <summary>
    ''' When concatenated into SQL this becomes the quoted text 'True' or 'False', which SQL Server
    ''' converts to a bit value of 1 or 0.
    ''' </summary>
    Private _IsDeleted As Boolean

    ''' <summary>
    ''' This value decides what Update does: Nothing or an empty string means insert under a fresh
    ''' GUID. Anything else means an UPDATE whose WHERE clause matches this value, so assigning an
    ''' id that has no row makes Update change zero rows.
    ''' </summary>
    Public Property [ContactManagerAutoID]() As String
        Get
            Return _ContactManagerAutoID
        End Get
        Set(value As String)
            _ContactManagerAutoID = value
        End Set
    End Property


    Public Property [MemberName]() As String
        Get
            Return _MemberName
        End Get
        Set(value As String)
            _MemberName = value
        End Set
    End Property

    Public Property [Company]() As String
        Get
            Return _Company
        End Get
        Set(value As String)
            _Company = value
        End Set
    End Property

    Public Property [ContactTypeID]() As Int32
        Get
            Return _ContactTypeID
        End Get
        Set(value As Int32)
            _ContactTypeID = value
        End Set
    End Property

    Public Property [Gender]() As Int32
        Get
            Return _Gender
        End Get
        Set(value As Int32)
            _Gender = value
        End Set
    End Property

    Public Property [ResidenceAddress]() As String
        Get
            Return _ResidenceAddress
        End Get
        Set(value As String)
            _ResidenceAddress = value
        End Set
    End Property

    Public Property [ResidenceCity]() As String
        Get
            Return _ResidenceCity
        End Get
        Set(value As String)
            _ResidenceCity = value
        End Set
    End Property

    Public Property [ResidenceState]() As String
        Get
            Return _ResidenceState
        End Get
        Set(value As String)
            _ResidenceState = value
        End Set
    End Property

    Public Property [ResidenceZip]() As String
        Get
            Return _ResidenceZip
        End Get
        Set(value As String)
            _ResidenceZip = value
        End Set
    End Property

    Public Property [ResidenceCountry]() As String
        Get
            Return _ResidenceCountry
        End Get
        Set(value As String)
            _ResidenceCountry = value
        End Set
    End Property

    Public Property [ResidencePhone]() As String
        Get
            Return _ResidencePhone
        End Get
        Set(value As String)
            _ResidencePhone = value
        End Set
    End Property

    Public Property [ResidenceFax]() As String
        Get
            Return _ResidenceFax
        End Get
        Set(value As String)
            _ResidenceFax = value
        End Set
    End Property

    Public Property [ResidenceMobile]() As String
        Get
            Return _ResidenceMobile
        End Get
        Set(value As String)
            _ResidenceMobile = value
        End Set
    End Property

    Public Property [ResidenceEmail]() As String
        Get
            Return _ResidenceEmail
        End Get
        Set(value As String)
            _ResidenceEmail = value
        End Set
    End Property

    Public Property [MembershipNumber]() As String
        Get
            Return _MembershipNumber
        End Get
        Set(value As String)
            _MembershipNumber = value
        End Set
    End Property

    Public Property [ContactRegistrationDate]() As Date
        Get
            Return _ContactRegistrationDate
        End Get
        Set(value As Date)
            _ContactRegistrationDate = value
        End Set
    End Property

    Public Property [MembershipExpiryDate]() As Date
        Get
            Return _MembershipExpiryDate
        End Get
        Set(value As Date)
            _MembershipExpiryDate = value
        End Set
    End Property

    Public Property [MembershipNarration]() As String
        Get
            Return _MembershipNarration
        End Get
        Set(value As String)
            _MembershipNarration = value
        End Set
    End Property

    Public Property [OpeningBalance]() As Double
        Get
            Return _OpeningBalance
        End Get
        Set(value As Double)
            _OpeningBalance = value
        End Set
    End Property

    Public Property [ClosingBalance]() As Double
        Get
            Return _ClosingBalance
        End Get
        Set(value As Double)
            _ClosingBalance = value
        End Set
    End Property

    Public Property [CreditLimit]() As Double
        Get
            Return _CreditLimit
        End Get
        Set(value As Double)
            _CreditLimit = value
        End Set
    End Property

    Public Property [StatusID]() As Integer
        Get
            Return _StatusID
        End Get
        Set(value As Integer)
            _StatusID = value
        End Set
    End Property

    Public Property [IsDeleted]() As Boolean
        Get
            Return _IsDeleted
        End Get
        Set(value As Boolean)
            _IsDeleted = value
        End Set
    End Property

    ''' <summary>
    ''' Apostrophes in the key are doubled inside the literal, e.g. a'b becomes 'a''b', and the
    ''' lookup ignores soft-deleted rows. If nothing matches, the object starts blank and a later
    ''' Update inserts instead of updating. If the query throws, the error goes to ShowError and the
    ''' fields keep their type defaults.
    ''' </summary>
    Public Sub New(ByVal KeyAutoID As String)
        Try
            Dim SQLReader As SqlDataReader
            Dim SQL As String = "SELECT TOP 1 * FROM tblContactManager WHERE ContactManagerAutoID = '" & Replace(KeyAutoID, "'", "''") & "' AND IsDeleted=0"
            SQLReader = DB.LoadDataReader(SQL)

            ' The reader is closed on both branches. SetValues handles its own errors, so the
            ' Close after it still runs when a column fails to convert.
            If SQLReader.Read = True Then
                SetValues(SQLReader)
                SQLReader.Close()
            Else
                SQLReader.Close()
                ResetValues()
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Copies one reader row into the fields. Every text column has ' swapped for ´ so the values
    ''' can later be placed between quotes in Update's SQL; "O'Brien" is held and shown as
    ''' "O´Brien". Numeric columns go through Val, which reads the leading number of the text and
    ''' returns a Double that is narrowed to the field type, e.g. "12" gives 12.
    ''' </summary>
    Private Sub SetValues(ByVal _Reader As SqlDataReader)
        Try
            With _Reader
                _ContactManagerAutoID = .Item("ContactManagerAutoID").ToString.Replace("'", "´")
                _MemberName = .Item("MemberName").ToString.Replace("'", "´")
                _Company = .Item("Company").ToString.Replace("'", "´")
                _ContactTypeID = Val(.Item("ContactTypeID"))
                _Gender = Val(.Item("Gender"))
                _ResidenceAddress = .Item("ResidenceAddress").ToString.Replace("'", "´")
                _ResidenceCity = .Item("ResidenceCity").ToString.Replace("'", "´")
                _ResidenceState = .Item("ResidenceState").ToString.Replace("'", "´")
                _ResidenceZip = .Item("ResidenceZip").ToString.Replace("'", "´")
                _ResidenceCountry = .Item("ResidenceCountry").ToString.Replace("'", "´")
                _ResidencePhone = .Item("ResidencePhone").ToString.Replace("'", "´")
                _ResidenceFax = .Item("ResidenceFax").ToString.Replace("'", "´")
                _ResidenceMobile = .Item("ResidenceMobile").ToString.Replace("'", "´")
                _ResidenceEmail = .Item("ResidenceEmail").ToString.Replace("'", "´")
                _MembershipNumber = .Item("MembershipNumber").ToString.Replace("'", "´")
                ' Assigned without conversion, so the column value must convert to Date. If any
                ' step here throws, the Catch reports it and every field after the failing column
                ' keeps whatever value it had before.
                _ContactRegistrationDate = .Item("ContactRegistrationDate")
                _MembershipExpiryDate = .Item("MembershipExpiryDate")
                _MembershipNarration = .Item("MembershipNarration").ToString.Replace("'", "´")
                _OpeningBalance = Val(.Item("OpeningBalance"))
                _ClosingBalance = Val(.Item("ClosingBalance"))
                _CreditLimit = Val(.Item("CreditLimit"))
                ' ToString first turns a database null into an empty string, and Val of an empty
                ' string is 0, so a null status reads as 0.
                _StatusID = Val(.Item("StatusID").ToString)
                _IsDeleted = .Item("IsDeleted")
            End With
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Nothing on each field, which gives empty references for strings, 0 for the integers and
    ''' False for the flag. The two dates get the current time, so an insert from a blank object
    ''' stores now instead of the Date default.
    ''' </summary>
    Private Sub ResetValues()
        Try
            _ContactManagerAutoID = Nothing
            _MemberName = Nothing
            _Company = Nothing
            _ContactTypeID = Nothing
            _Gender = Nothing
            _ResidenceAddress = Nothing
            _ResidenceCity = Nothing
            _ResidenceState = Nothing
            _ResidenceZip = Nothing
            _ResidenceCountry = Nothing
            _ResidencePhone = Nothing
            _ResidenceFax = Nothing
            _ResidenceMobile = Nothing
            _ResidenceEmail = Nothing
            _MembershipNumber = Nothing
            _ContactRegistrationDate = DateTime.Now
            _MembershipExpiryDate = DateTime.Now
            _MembershipNarration = Nothing
            _OpeningBalance = 0
            _ClosingBalance = 0
            _CreditLimit = 0
            _StatusID = Nothing
            _IsDeleted = Nothing
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Saves the object. The key is checked after the text cleanup, then a GUID is assigned if
    ''' needed and exactly one INSERT or UPDATE is sent to DB.Execute.
    ''' </summary>
    Public Sub Update()
        Try

            ' Against Nothing, VB treats a string as equal when it is Nothing or empty, so only
            ' non-empty values are rewritten. Running this again on already cleaned text changes
            ' nothing, because ´ is not touched.
            If _ContactManagerAutoID <> Nothing Then _ContactManagerAutoID = _ContactManagerAutoID.ToString.Replace("'", "´")
            If _MemberName <> Nothing Then _MemberName = _MemberName.ToString.Replace("'", "´")
            If _Company <> Nothing Then _Company = _Company.ToString.Replace("'", "´")
            If _ResidenceAddress <> Nothing Then _ResidenceAddress = _ResidenceAddress.ToString.Replace("'", "´")
            If _ResidenceCity <> Nothing Then _ResidenceCity = _ResidenceCity.ToString.Replace("'", "´")
            If _ResidenceState <> Nothing Then _ResidenceState = _ResidenceState.ToString.Replace("'", "´")
            If _ResidenceZip <> Nothing Then _ResidenceZip = _ResidenceZip.ToString.Replace("'", "´")
            If _ResidenceCountry <> Nothing Then _ResidenceCountry = _ResidenceCountry.ToString.Replace("'", "´")
            If _ResidencePhone <> Nothing Then _ResidencePhone = _ResidencePhone.ToString.Replace("'", "´")
            If _ResidenceFax <> Nothing Then _ResidenceFax = _ResidenceFax.ToString.Replace("'", "´")
            If _ResidenceMobile <> Nothing Then _ResidenceMobile = _ResidenceMobile.ToString.Replace("'", "´")
            If _ResidenceEmail <> Nothing Then _ResidenceEmail = _ResidenceEmail.ToString.Replace("'", "´")
            If _MembershipNumber <> Nothing Then _MembershipNumber = _MembershipNumber.ToString.Replace("'", "´")
            If _MembershipNarration <> Nothing Then _MembershipNarration = _MembershipNarration.ToString.Replace("'", "´")

            Dim SQL As String = Nothing
            ' True for both Nothing and "" (same VB string comparison rule). A new GUID in its
            ' default 36-character hyphenated form is stored in the field before the INSERT is
            ' built, so after a successful save the object holds the new key and a second Update
            ' becomes an UPDATE.
            If _ContactManagerAutoID = Nothing Then
                _ContactManagerAutoID = Guid.NewGuid.ToString
                ' Text fields that are Nothing concatenate as nothing, so those columns receive ''
                ' rather than NULL. The integer and status values are inserted unquoted and the
                ' flag quoted, as described at their fields.
                SQL = "INSERT INTO [tblContactManager](ContactManagerAutoID,MemberName,Company,ContactTypeID,Gender,ResidenceAddress,ResidenceCity,ResidenceState,ResidenceZip,ResidenceCountry,ResidencePhone,ResidenceFax,ResidenceMobile,ResidenceEmail,MembershipNumber,ContactRegistrationDate,MembershipExpiryDate,MembershipNarration,OpeningBalance,ClosingBalance,CreditLimit,StatusID,IsDeleted) " & _
                "VALUES('" & _ContactManagerAutoID & "','" & _MemberName & "','" & _Company & "'," & _ContactTypeID & "," & _Gender & ",'" & _ResidenceAddress & "','" & _ResidenceCity & "','" & _ResidenceState & "','" & _ResidenceZip & "','" & _ResidenceCountry & "','" & _ResidencePhone & "','" & _ResidenceFax & "','" & _ResidenceMobile & "','" & _ResidenceEmail & "','" & _MembershipNumber & "','" & _ContactRegistrationDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','" & _MembershipExpiryDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','" & _MembershipNarration & "'," & _OpeningBalance.ToString(Globalization.CultureInfo.InvariantCulture) & "," & _ClosingBalance.ToString(Globalization.CultureInfo.InvariantCulture) & "," & _CreditLimit.ToString(Globalization.CultureInfo.InvariantCulture) & "," & _StatusID & ",'" & _IsDeleted & "')"
            Else
                ' Rewrites every column, the key included (set to itself), so any property left
                ' blank overwrites the stored value with '' or 0.
                SQL = "UPDATE [tblContactManager] SET ContactManagerAutoID='" & _ContactManagerAutoID & "',MemberName='" & _MemberName & "',Company='" & _Company & "',ContactTypeID=" & _ContactTypeID & ",Gender=" & _Gender & ",ResidenceAddress='" & _ResidenceAddress & "',ResidenceCity='" & _ResidenceCity & "',ResidenceState='" & _ResidenceState & "',ResidenceZip='" & _ResidenceZip & "',ResidenceCountry='" & _ResidenceCountry & "',ResidencePhone='" & _ResidencePhone & "',ResidenceFax='" & _ResidenceFax & "',ResidenceMobile='" & _ResidenceMobile & "',ResidenceEmail='" & _ResidenceEmail & "',MembershipNumber='" & _MembershipNumber & "',ContactRegistrationDate='" & _ContactRegistrationDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "',MembershipExpiryDate='" & _MembershipExpiryDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "',MembershipNarration='" & _MembershipNarration & "',OpeningBalance=" & _OpeningBalance.ToString(Globalization.CultureInfo.InvariantCulture) & ",ClosingBalance=" & _ClosingBalance.ToString(Globalization.CultureInfo.InvariantCulture) & ",CreditLimit=" & _CreditLimit.ToString(Globalization.CultureInfo.InvariantCulture) & ",StatusID=" & _StatusID & ",IsDeleted='" & _IsDeleted & "' WHERE ContactManagerAutoID = '" & _ContactManagerAutoID & "'"
            End If
            ' The insert and update paths both end here. A failure is passed to ShowError and does
            ' not reach the caller.
            DB.Execute(SQL, True)
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub
    ''' <summary>
    ''' Soft delete: the row stays in the table with IsDeleted=1, and the constructor query no
    ''' longer returns it. The key's apostrophes are doubled as in the constructor. This object's
    ''' own fields, including _IsDeleted, are not changed. With no Try block here, any database
    ''' exception propagates to the caller.
    ''' </summary>
    Public Sub Delete(ByVal KeyAutoID As String)
        Dim SQL As String = "UPDATE tblContactManager SET IsDeleted=1 WHERE ContactManagerAutoID = '" & Replace(KeyAutoID, "'", "''") & "'"
        DB.Execute(SQL, True)
    End Sub
End Class
