' Stand-in for Microsoft SQL Server: answers the program's SqlClient over TDS and hands the work to
' PostgreSQL. This file serves one client connection: login, batches, sp_executesql and transactions.
Imports System.Data
Imports System.Net.Sockets
Imports Npgsql
Imports NpgsqlTypes

Public Class Session
    Private ReadOnly _client As TcpClient
    Private ReadOnly _io As TdsStream
    Private ReadOnly _pgBase As String
    Private _pg As NpgsqlConnection
    Private _tx As NpgsqlTransaction
    Private _txId As Long
    Private _names As New Dictionary(Of String, String)
    Private _hasNames As Boolean

    Public Sub New(client As TcpClient, pgBase As String)
        _client = client
        _io = New TdsStream(client.GetStream())
        _pgBase = pgBase
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte, status As Byte
                Dim body = _io.ReadMessage(type, status)
                If body Is Nothing Then Exit Do
                ' Either reset bit only rolls back the open transaction here. SQL Server also
                ' clears session state such as temporary tables and SET options, and with the
                ' skip-transaction bit it keeps the transaction.
                If (status And &H18) <> 0 Then Reset()
                Select Case type
                    Case &H12 : Prelogin()
                    Case &H10 : If Not Login(body) Then Exit Do
                    Case &H1 : SqlBatch(body)
                    Case &H3 : Rpc(body)
                    Case &HE : TransactionRequest(body)
                    Case &H6
                        Dim w As New TokenWriter()
                        w.Done(&HFD, &H20, 0, 0)
                        _io.Send(w.ToArray())
                End Select
            Loop
        Catch ex As Exception
            Console.Error.WriteLine("session ended: " & ex.Message)
        Finally
            Try
                _tx?.Dispose()
                _pg?.Dispose()
            Catch
            End Try
            _client.Close()
        End Try
    End Sub

    ' ---------------------------------------------------------------- login
    Private Sub Prelogin()
        ' Options VERSION, ENCRYPTION (NOT_SUP), INSTOPT, THREADID (empty), MARS, terminator, then the data.
        Dim opts = New Byte()() {
            New Byte() {15, 0, &H7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        ' The reply is the same for every client and never sets up TLS, whereas SQL Server can
        ' encrypt the connection.
        Dim hdr As New List(Of Byte)
        Dim data As New List(Of Byte)
        Dim offset = opts.Length * 5 + 1
        For i = 0 To opts.Length - 1
            hdr.AddRange({CByte(i), CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(opts(i).Length)})
            data.AddRange(opts(i))
            offset += opts(i).Length
        Next
        hdr.Add(&HFF)
        hdr.AddRange(data)
        _io.Send(hdr.ToArray())
    End Sub

    Private Function Login(body As Byte()) As Boolean
        Dim r As New BodyReader(body)
        ' Only the packet size and database name are read from LOGIN7. The user name and password
        ' are never checked, whereas SQL Server authenticates the login.
        Dim packetSize = BitConverter.ToInt32(body, 8)
        Dim db = r.UcsAt(BitConverter.ToUInt16(body, 68), BitConverter.ToUInt16(body, 70))
        If db = "" Then db = "master"
        Dim w As New TokenWriter()
        Try
            _pg = New NpgsqlConnection(Database.ConnString(_pgBase, db))
            _pg.Open()
        Catch ex As Exception
            w.Message(True, 4060, "Cannot open database """ & db & """ requested by the login. The login failed. (" & ex.Message & ")", 11)
            w.Done(&HFD, TokenWriter.DoneError, 0, 0)
            _io.Send(w.ToArray())
            Return False
        End Try
        _names = Database.LoadNames(_pg)
        _hasNames = _names IsNot Nothing
        If Not _hasNames Then _names = New Dictionary(Of String, String)
        w.EnvString(1, db, "master")
        w.EnvBytes(7, TokenWriter.Collation, {})
        w.EnvString(2, "us_english", "")
        w.LoginAck()
        w.EnvString(4, packetSize.ToString(), "4096")
        w.Done(&HFD, 0, 0, 0)
        _io.Send(w.ToArray())
        If packetSize >= 512 AndAlso packetSize <= 32767 Then _io.PacketSize = packetSize
        Return True
    End Function

    ''' <summary>A pooled connection is handed to a new user: drop what the last one left open.</summary>
    Private Sub Reset()
        If _tx IsNot Nothing Then
            Try
                _tx.Rollback()
            Catch
            End Try
            _tx = Nothing
        End If
    End Sub

    ' ---------------------------------------------------------------- requests
    Private Sub SqlBatch(body As Byte())
        Dim r As New BodyReader(body)
        r.SkipAllHeaders()
        Dim w As New TokenWriter()
        Execute(r.Rest(), Nothing, False, w)
        _io.Send(w.ToArray())
    End Sub

    Private Sub Rpc(body As Byte())
        Dim w As New TokenWriter()
        Try
            Dim r As New BodyReader(body)
            r.SkipAllHeaders()
            Dim nameLen = r.U16()
            Dim proc As String
            If nameLen = &HFFFF Then
                ' Of the well-known procedure IDs only 10, sp_executesql, is recognised. Any other
                ' ID, such as sp_prepare or sp_execute, ends in the error below, whereas SQL
                ' Server runs them.
                proc = If(r.U16() = 10, "sp_executesql", "#")
            Else
                proc = r.UcsAt(r.Pos, nameLen) : r.Pos += nameLen * 2
            End If
            r.U16()
            Dim ps As New List(Of RpcParam)
            While Not r.AtEnd
                ps.Add(r.Param())
            End While
            ' A named procedure is refused unless its name ends in sp_executesql, whereas SQL
            ' Server runs any stored procedure by name.
            If Not proc.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse ps.Count = 0 Then
                Throw New NotSupportedException("Only sp_executesql is supported (procedure " & proc & ").")
            End If
            ' The second parameter, the declaration list, is never read. Types come only from each
            ' value's TYPE_INFO, whereas SQL Server binds the values to the declared types.
            Execute(CStr(ps(0).Value), ps.Skip(2).ToList(), True, w)
        Catch ex As Exception
            w.Message(True, 50000, ex.Message, 16)
            w.Done(&HFE, TokenWriter.DoneError, 0, 0)
        End Try
        _io.Send(w.ToArray())
    End Sub

    Private Sub TransactionRequest(body As Byte())
        Dim r As New BodyReader(body)
        r.SkipAllHeaders()
        ' The isolation level and name that follow a begin request are not read, so the
        ' transaction opens at the connection's default level, whereas SQL Server applies the
        ' requested level.
        Dim req = r.U16()
        Dim w As New TokenWriter()
        Dim id = BitConverter.GetBytes(_txId)
        Try
            Select Case req
                Case 5 ' begin
                    Reset()
                    _tx = _pg.BeginTransaction()
                    _txId += 1
                    w.EnvBytes(8, BitConverter.GetBytes(_txId), {})
                Case 7, 8 ' commit, rollback
                    If _tx IsNot Nothing Then
                        If req = 7 Then _tx.Commit() Else _tx.Rollback()
                        _tx = Nothing
                    End If
                    w.EnvBytes(If(req = 7, 9, 10), {}, id)
                ' Other requests, save transaction among them, are refused here, whereas SQL
                ' Server supports them.
                Case Else
                    Throw New NotSupportedException("Transaction request " & req & " is not supported.")
            End Select
            w.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            _tx = Nothing
            w.Message(True, ErrorNumber(ex), ErrorText(ex), 16)
            w.Done(&HFD, TokenWriter.DoneError, 0, 0)
        End Try
        _io.Send(w.ToArray())
    End Sub

    ' ---------------------------------------------------------------- execution
    ''' <summary>Runs a batch statement by statement; the first error ends it.</summary>
    Private Sub Execute(sql As String, ps As List(Of RpcParam), inProc As Boolean, w As TokenWriter)
        Dim doneToken = If(inProc, &HFF, &HFD)
        Dim stmts As List(Of PgStatement)
        Try
            stmts = Translator.Translate(sql)
        Catch ex As Exception
            stmts = Nothing
            w.Message(True, 102, "Could not translate the statement: " & ex.Message, 15)
        End Try
        Dim ok = stmts IsNot Nothing
        If ok Then
            For i = 0 To stmts.Count - 1
                Dim more = i < stmts.Count - 1 OrElse inProc
                If Not RunStatement(stmts(i), ps, w, doneToken, more) Then ok = False : Exit For
            Next
        End If
        If inProc Then
            w.ReturnStatus(If(ok, 0, 1))
            w.Done(&HFE, If(ok, 0, TokenWriter.DoneError), 0, 0)
        ElseIf Not ok Then
            w.Done(&HFD, TokenWriter.DoneError, 0, 0)
        ElseIf stmts.Count = 0 Then
            w.Done(&HFD, 0, 0, 0)
        End If
    End Sub

    Private Function RunStatement(st As PgStatement, ps As List(Of RpcParam), w As TokenWriter, doneToken As Integer, more As Boolean) As Boolean
        Dim moreBit = If(more, TokenWriter.DoneMore, 0)
        If st.Sql = "BEGIN" OrElse st.Sql = "COMMIT" OrElse st.Sql = "ROLLBACK" Then
            If st.Sql = "BEGIN" Then
                If _tx Is Nothing Then _tx = _pg.BeginTransaction()
            ElseIf _tx IsNot Nothing Then
                If st.Sql = "COMMIT" Then _tx.Commit() Else _tx.Rollback()
                _tx = Nothing
            End If
            w.Done(doneToken, moreBit, 0, 0)
            Return True
        End If
        Dim savepoint = _tx IsNot Nothing
        For attempt = 0 To 1
            Dim typedStrings = attempt = 1
            Try
                If _pg.State <> ConnectionState.Open Then _pg.Open()
                If savepoint Then Pg("SAVEPOINT tds_statement")
                Using cmd As New NpgsqlCommand(st.Sql, _pg)
                    If ps IsNot Nothing Then
                        For Each p In ps
                            cmd.Parameters.Add(ToNpgsql(p, typedStrings))
                        Next
                    End If
                    Dim behavior = If(st.KeyInfo, CommandBehavior.KeyInfo, CommandBehavior.Default) Or
                                   If(st.SchemaOnly, CommandBehavior.SchemaOnly, CommandBehavior.Default)
                    Using rd = cmd.ExecuteReader(behavior)
                        If rd.FieldCount > 0 Then
                            Dim rows = WriteResult(rd, st, w)
                            w.Done(doneToken, moreBit Or TokenWriter.DoneCount, &HC1, rows)
                        Else
                            rd.Close()
                            Dim curCmd = 0
                            Select Case st.Verb
                                Case "INSERT" : curCmd = &HC3
                                Case "DELETE" : curCmd = &HC4
                                Case "UPDATE" : curCmd = &HC5
                            End Select
                            If curCmd <> 0 Then
                                w.Done(doneToken, moreBit Or TokenWriter.DoneCount, curCmd, Math.Max(0, rd.RecordsAffected))
                            Else
                                w.Done(doneToken, moreBit, 0, 0)
                            End If
                        End If
                    End Using
                End Using
                If savepoint Then Pg("RELEASE SAVEPOINT tds_statement")
                If st.IsDdl AndAlso _hasNames Then
                    Database.RecordNames(_pg, st)
                    For Each kv In st.Names
                        If Not _names.ContainsKey(kv.Key) Then _names(kv.Key) = kv.Value
                    Next
                End If
                Return True
            Catch ex As Exception
                If savepoint Then
                    Try
                        Pg("ROLLBACK TO SAVEPOINT tds_statement")
                    Catch
                    End Try
                End If
                ' "could not determine data type of parameter": run again with the strings typed.
                Dim state = TryCast(ex, PostgresException)?.SqlState
                If Not typedStrings AndAlso (state = "42P08" OrElse state = "42P18") Then
                    Continue For
                End If
                Console.Error.WriteLine("error: " & ex.Message & " | " & st.Sql)
                w.Message(True, ErrorNumber(ex), ErrorText(ex), 16)
                Return False
            End Try
        Next
        Return False
    End Function

    Private Sub Pg(sql As String)
        Using cmd As New NpgsqlCommand(sql, _pg)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Strings go untyped, so PostgreSQL takes them as the type of what they meet (citext, integer,
    ''' timestamp, boolean), as SQL Server converts them; where nothing gives a type (@s IS NULL) they
    ''' go again as citext. Other values keep the type they came with, NULL included.
    ''' </summary>
    Private Function ToNpgsql(p As RpcParam, typedStrings As Boolean) As NpgsqlParameter
        Dim np As New NpgsqlParameter(p.Name.TrimStart("@"c), p.Value)
        np.NpgsqlDbType = If(p.IsString, If(typedStrings, NpgsqlDbType.Citext, NpgsqlDbType.Unknown), p.PgType)
        Return np
    End Function

    ''' <summary>Buffers a result set, picks the TDS types from the values and writes it.</summary>
    Private Function WriteResult(rd As NpgsqlDataReader, st As PgStatement, w As TokenWriter) As Integer
        Dim n = rd.FieldCount
        Dim kinds(n - 1) As ColKind
        Dim names(n - 1) As String
        Dim notNull(n - 1) As Boolean
        Dim identity(n - 1) As Boolean
        Dim narrow(n - 1) As Boolean
        For i = 0 To n - 1
            names(i) = ColumnName(rd.GetName(i), st)
            Dim t = rd.GetFieldType(i)
            ' Smallint goes out as int and numeric as float. Any type not matched here, such as
            ' uuid, bytea or time, goes out as nvarchar text, so the client sees types other than
            ' those SQL Server would send.
            If t Is GetType(Boolean) Then
                kinds(i) = ColKind.Bit
            ElseIf t Is GetType(Short) OrElse t Is GetType(Integer) Then
                kinds(i) = ColKind.Int4
            ElseIf t Is GetType(Long) Then
                kinds(i) = ColKind.Int8
                narrow(i) = True
            ElseIf t Is GetType(Double) OrElse t Is GetType(Single) OrElse t Is GetType(Decimal) Then
                kinds(i) = ColKind.Float
            ElseIf t Is GetType(Date) OrElse t Is GetType(DateTimeOffset) Then
                kinds(i) = ColKind.DateTime
            Else
                kinds(i) = ColKind.NVarChar
            End If
        Next
        Dim schema = If(st.KeyInfo, rd.GetColumnSchema(), Nothing)
        If schema IsNot Nothing Then
            For i = 0 To n - 1
                notNull(i) = schema(i).AllowDBNull.GetValueOrDefault(True) = False
                identity(i) = schema(i).IsAutoIncrement.GetValueOrDefault()
            Next
        End If
        ' The whole result is buffered before any of it is sent, whereas SQL Server streams rows.
        Dim rows As New List(Of Object())
        While rd.Read()
            Dim vals(n - 1) As Object
            For i = 0 To n - 1
                If rd.IsDBNull(i) Then vals(i) = DBNull.Value : notNull(i) = False : Continue For
                Select Case kinds(i)
                    Case ColKind.Float : vals(i) = rd.GetDouble(i)
                    Case ColKind.DateTime
                        Dim d = rd.GetDateTime(i)
                        vals(i) = If(d.Kind = DateTimeKind.Utc, d.ToLocalTime(), d)
                    Case ColKind.NVarChar, ColKind.NVarCharMax
                        Dim v = rd.GetValue(i)
                        Dim s = If(TypeOf v Is String, CStr(v), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))
                        If s.Length > 4000 Then kinds(i) = ColKind.NVarCharMax
                        vals(i) = s
                    Case Else
                        vals(i) = rd.GetValue(i)
                        If narrow(i) AndAlso (CLng(vals(i)) > Integer.MaxValue OrElse CLng(vals(i)) < Integer.MinValue) Then narrow(i) = False
                End Select
            Next
            rows.Add(vals)
        End While
        ' SQL Server gives COUNT(*) and SUM(int) as int: send bigint results as int when they fit.
        For i = 0 To n - 1
            If narrow(i) Then kinds(i) = ColKind.Int4
        Next
        w.ColMetadata(names, kinds, notNull, identity)
        If schema IsNot Nothing Then WriteBrowseInfo(schema, names, w)
        For Each row In rows
            w.Row(row, kinds, notNull)
        Next
        Return rows.Count
    End Function

    ''' <summary>TABNAME and COLINFO, which SqlCommandBuilder needs to write its UPDATE, INSERT and DELETE.</summary>
    Private Sub WriteBrowseInfo(schema As IReadOnlyList(Of Schema.NpgsqlDbColumn), names As String(), w As TokenWriter)
        Dim tables As New List(Of String)
        Dim tableNums(names.Length - 1) As Integer
        Dim isKey(names.Length - 1) As Boolean
        Dim baseNames(names.Length - 1) As String
        For i = 0 To names.Length - 1
            Dim c = schema(i)
            If String.IsNullOrEmpty(c.BaseTableName) Then Continue For
            Dim table = Spelled(c.BaseTableName)
            If Not tables.Contains(table) Then tables.Add(table)
            tableNums(i) = tables.IndexOf(table) + 1
            isKey(i) = c.IsKey.GetValueOrDefault()
            Dim base = Spelled(c.BaseColumnName)
            If Not base.Equals(names(i), StringComparison.OrdinalIgnoreCase) Then baseNames(i) = base
        Next
        w.TabName(tables)
        w.ColInfo(tableNums, isKey, baseNames)
    End Sub

    Private Function Spelled(pgName As String) As String
        Dim s As String = Nothing
        Return If(_names.TryGetValue(pgName, s), s, pgName)
    End Function

    ''' <summary>Names PostgreSQL gives a result column of a function call without AS; SQL Server gives none.</summary>
    Private Shared ReadOnly FunctionNames As New HashSet(Of String) From {
        "?column?", "count", "sum", "max", "min", "avg", "isnull", "coalesce", "getdate", "to_char", "lastval", "length"}

    ''' <summary>The column name as the T-SQL text or the schema spells it.</summary>
    Private Function ColumnName(pgName As String, st As PgStatement) As String
        If FunctionNames.Contains(pgName) AndAlso Not st.Aliases.Contains(pgName) Then Return ""
        If pgName <> pgName.ToLowerInvariant() Then Return pgName
        Dim spelled As String = Nothing
        If st.Names.TryGetValue(pgName, spelled) OrElse _names.TryGetValue(pgName, spelled) Then Return spelled
        Return pgName
    End Function

    ' ---------------------------------------------------------------- errors
    Private Shared Function ErrorNumber(ex As Exception) As Integer
        Dim pe = TryCast(ex, PostgresException)
        If pe Is Nothing Then Return 50000
        Select Case pe.SqlState
            Case "42P01" : Return 208
            Case "42703" : Return 207
            Case "42601" : Return 102
            Case "23505" : Return 2627
            Case "23503" : Return 547
            Case "23502" : Return 515
            Case "22012" : Return 8134
            Case "22P02" : Return 245
            Case "22007", "22008" : Return 241
            Case "42883" : Return 195
            Case Else : Return 50000
        End Select
    End Function

    Private Shared Function ErrorText(ex As Exception) As String
        Dim pe = TryCast(ex, PostgresException)
        Return If(pe Is Nothing, ex.Message, pe.MessageText & If(pe.Detail Is Nothing, "", " " & pe.Detail))
    End Function
End Class
