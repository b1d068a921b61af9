Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports LiveLineD20.LiveLine20Functions
Imports LiveLineD20.DLLObjects
''' <summary>
''' Represents one row of tblPriceList. The constructor loads it by key, Update inserts or rewrites
''' it, Delete flags it as deleted, and SelectPriceList chooses which price list title applies at
''' the current moment.
''' </summary>
Public Class PriceList

#Region "Defining Properties"
    Private _KeyAutoID As String
    Public Property PriceListAutoID As String
    Public Property PriceListTitleID As Integer
    Public Property PriceListTitle As String
    Public Property ActivationDate As Date
    Public Property ExpiryDate As Date
    Public Property StartTime As Date
    Public Property EndTime As Date
    Public Property WeekDays As String
    Public Property IsDefault As Boolean
    Public Property IsForce As Boolean
    Public Property IsPause As Boolean
    Public Property IsSystemDefined As Boolean
    Public Property IsDeleted As Boolean
#End Region

#Region "New Entry"
    ''' <summary>
    ''' Loads the non-deleted row whose PriceListAutoID matches KeyAutoID, doubling any apostrophes
    ''' so the key stays inside its SQL literal. When no row matches, ResetValues runs instead,
    ''' which leaves PriceListAutoID empty so a later Update inserts a new row. If the query itself
    ''' fails, the error is shown and all properties keep their type defaults.
    ''' </summary>
    Sub New(ByVal KeyAutoID As String)

        Try
            Dim strSQL As String = "SELECT TOP 1 * FROM tblPriceList WHERE PriceListAutoID = '" & Replace(KeyAutoID, "'", "''") & "' AND IsDeleted=0"
            Dim _Reader As SqlDataReader = DB.LoadDataReader(strSQL)
            If _Reader.Read Then
                ' SetValues reports its own errors and does not rethrow them, so the reader is
                ' closed on both branches.
                SetValues(_Reader)
                _Reader.Close()
            Else
                _Reader.Close()
                ResetValues()
            End If

        Catch ex As Exception
            ShowError(Err)

        End Try
    End Sub

    ''' <summary>
    ''' The date and flag columns are assigned without conversion, so a null in any of them throws.
    ''' The catch then reports it, and the properties after that column stay unset.
    ''' </summary>
    Private Sub SetValues(ByVal _Reader As SqlDataReader)
        Try
            With _Reader
                PriceListAutoID = .Item("PriceListAutoID").ToString.Replace("'", "´")
                PriceListTitleID = Val(.Item("PriceListTitleID"))
                PriceListTitle = .Item("PriceListTitle").ToString.Replace("'", "´")
                ActivationDate = .Item("ActivationDate")
                ExpiryDate = .Item("ExpiryDate")
                StartTime = .Item("StartTime")
                EndTime = .Item("EndTime")
                WeekDays = .Item("WeekDays").ToString.Replace("'", "´")
                IsDefault = .Item("IsDefault")
                IsForce = .Item("IsForce")
                IsPause = .Item("IsPause")
                IsSystemDefined = .Item("IsSystemDefined")
                IsDeleted = .Item("IsDeleted")
            End With
        Catch ex As Exception
            ShowError(Err)
        End Try
    End Sub

    ''' <summary>
    ''' The four date properties are set to the current time instead of the default date, so a new
    ''' list saved without edits starts and expires now.
    ''' </summary>
    Private Sub ResetValues()
        Try
            PriceListAutoID = Nothing
            PriceListTitleID = Nothing
            PriceListTitle = Nothing
            ActivationDate = Now
            ExpiryDate = Now
            StartTime = Now
            EndTime = Now
            WeekDays = Nothing
            IsDefault = Nothing
            IsForce = Nothing
            IsPause = Nothing
            IsSystemDefined = Nothing
            IsDeleted = Nothing

        Catch ex As Exception
            ShowError(Err)
        End Try

    End Sub
#End Region

#Region "Update and Delete Records"
    ''' <summary>
    ''' Chooses between INSERT and UPDATE by whether PriceListAutoID is empty, and creates a new
    ''' GUID for inserts. Apostrophes in text fields become ´ so that each value stays within its
    ''' single-quoted literal. Dates are written in the invariant "dd-MMM-yyyy HH:mm:ss" pattern,
    ''' and Booleans are written as the text True or False. PriceListTitleID is not written by
    ''' either statement.
    ''' </summary>
    Public Sub Update()
        Dim blnInsert As Boolean = False
        Try
            ' In Visual Basic, comparing a String with Nothing treats Nothing as an empty string,
            ' so an empty ID also counts as missing and leads to an insert.
            If PriceListAutoID <> Nothing Then
                PriceListAutoID = PriceListAutoID.ToString.Replace("'", "´")
            End If
            If PriceListTitle <> Nothing Then
                PriceListTitle = PriceListTitle.ToString.Replace("'", "´")
            End If
            If WeekDays <> Nothing Then
                WeekDays = WeekDays.ToString.Replace("'", "´")
            End If

            Dim strSQL As String = Nothing
            If PriceListAutoID = Nothing Then

                blnInsert = True
                PriceListAutoID = Guid.NewGuid.ToString
                strSQL = "INSERT INTO [tblPriceList](PriceListAutoID,PriceListTitle,ActivationDate,ExpiryDate,StartTime,EndTime,WeekDays,IsDefault,IsForce,IsPause,IsSystemDefined,IsDeleted) VALUES('" & PriceListAutoID & "','" & PriceListTitle & "','" & ActivationDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','" & ExpiryDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','" & StartTime.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','" & EndTime.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','" & WeekDays & "','" & IsDefault & "','" & IsForce & "','" & IsPause & "','" & IsSystemDefined & "','" & IsDeleted & "')"

            Else
                strSQL = "UPDATE [tblPriceList] SET PriceListAutoID='" & PriceListAutoID & "',PriceListTitle='" & PriceListTitle & "',ActivationDate='" & ActivationDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "',ExpiryDate='" & ExpiryDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "',StartTime='" & StartTime.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "',EndTime='" & EndTime.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "',WeekDays='" & WeekDays & "',IsDefault='" & IsDefault & "',IsForce='" & IsForce & "',IsPause='" & IsPause & "',IsSystemDefined='" & IsSystemDefined & "',IsDeleted='" & IsDeleted & "' WHERE PriceListAutoID = '" & PriceListAutoID & "'"
            End If

            DB.Execute(strSQL, True)

        Catch ex As Exception
            ' After a failed insert the generated ID is cleared, so a retry inserts again instead
            ' of updating a row that was never written. The exception is then rethrown to the
            ' caller.
            If blnInsert Then PriceListAutoID = Nothing
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only sets the IsDeleted flag. The constructor and SelectPriceList skip flagged rows, but
    ''' this instance's properties are left unchanged.
    ''' </summary>
    Public Sub Delete(ByVal KeyAutoID As String)
        Dim strSQL As String = "UPDATE tblPriceList SET IsDeleted=1 WHERE PriceListAutoID = '" & Replace(KeyAutoID, "'", "''") & "'"
        DB.Execute(strSQL, True)
    End Sub
#End Region

#Region "Select Price List"
    ''' <summary>
    ''' Keeps only lists that are active now: the current HH:mm lies between the times of day of
    ''' StartTime and EndTime (SQL Server style 8 is hh:mi:ss), expiry is after today, activation is
    ''' at or before now, and the row is not deleted. The first check that matches wins: a forced,
    ''' unpaused list; then the requested title if it is unpaused; then a default list. It returns 0
    ''' when nothing matches or an error occurs.
    ''' </summary>
    Public Function SelectPriceList(ByVal PriceListTitleID As Integer) As Integer
        Dim _Return As Integer
        Try
            Dim _Rows As DataRow()
            Dim dtTable As DataTable = DB.ExecuteQuery("SELECT * FROM tblPriceList WHERE ('" & Now.ToString("HH:mm") & "' BETWEEN Convert(varchar,StartTime,8) AND Convert(varchar,EndTime,8)) AND ExpiryDate>'" & Format(Date.Now, "dd MMM yyyy") & "' AND ActivationDate<='" & Format(Date.Now, "dd MMM yyyy HH:mm:ss") & "' AND IsDeleted=0", True)
            Dim ForceRows() As DataRow = dtTable.Select("IsForce=1 AND IsPause=0")
            If ForceRows.Length > 0 Then
                ' WeekDays is read by position using DayOfWeek (Sunday 0 to Saturday 6), so it
                ' needs seven characters. For example, with "0111110" on a Sunday the character is
                ' "0", so the list is skipped. Only the first forced row is tested before falling
                ' through.
                If ForceRows(0).Item("WeekDays").ToString.Substring(Date.Now.DayOfWeek, 1) <> 0 Then
                    _Return = Val(ForceRows(0).Item("PriceListTitleID").ToString)
                    Exit Try
                End If
            End If

            _Rows = dtTable.Select("IsPause=0 AND PriceListTitleID=" & PriceListTitleID & "")
            If _Rows.Length > 0 Then
                If _Rows(0).Item("WeekDays").ToString.Substring(Date.Now.DayOfWeek, 1) <> 0 Then
                    _Return = Val(_Rows(0).Item("PriceListTitleID").ToString)
                    Exit Try
                End If
            End If
            ' The default fallback checks neither WeekDays nor IsPause.
            Dim DefaultRows() As DataRow = dtTable.Select("IsDefault=1")
            If DefaultRows.Length > 0 Then
                _Return = Val(DefaultRows(0).Item("PriceListTitleID").ToString)
                Exit Try
            End If

        Catch ex As Exception
            ShowError(Err)
        End Try

        Return _Return
    End Function
#End Region

End Class
