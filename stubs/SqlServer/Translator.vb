' Stand-in for Microsoft SQL Server: answers the program's SqlClient over TDS and hands the work to
' PostgreSQL. This file turns a T-SQL batch into PostgreSQL statements.
Imports System.Text

''' <summary>One PostgreSQL statement made from a T-SQL statement.</summary>
Public Class PgStatement
    Public Sql As String
    ''' <summary>First keyword, upper case (SELECT, INSERT, UPDATE, DELETE, CREATE, ...).</summary>
    Public Verb As String
    ''' <summary>Spelling of every identifier in the T-SQL text, keyed by its lower case.</summary>
    Public Names As New Dictionary(Of String, String)
    ''' <summary>SET NO_BROWSETABLE ON before it: the client wants key columns (DataAdapter builders).</summary>
    Public KeyInfo As Boolean
    ''' <summary>SET FMTONLY ON before it: columns only, no rows.</summary>
    Public SchemaOnly As Boolean
    ''' <summary>Names given with AS, in lower case.</summary>
    Public Aliases As New HashSet(Of String)
    Public ReadOnly Property IsDdl As Boolean
        Get
            Return Verb = "CREATE" OrElse Verb = "ALTER" OrElse Verb = "DROP"
        End Get
    End Property
End Class

Public Module Translator
    Private Enum TK
        Space
        Word
        Ident       ' [name] or "name", Text holds the bare name
        Str         ' 'text' with its quotes
        Num
        Var         ' @name or @@name
        Punct
    End Enum

    Private Structure Tok
        Public Kind As TK
        Public Text As String
        Public Sub New(k As TK, t As String)
            Kind = k : Text = t
        End Sub
        Public Function IsWord(w As String) As Boolean
            Return Kind = TK.Word AndAlso String.Equals(Text, w, StringComparison.OrdinalIgnoreCase)
        End Function
        Public Function IsP(p As String) As Boolean
            Return Kind = TK.Punct AndAlso Text = p
        End Function
    End Structure

    ''' <summary>SET options the session ignores; these take ON or OFF (IDENTITY_INSERT also a table).</summary>
    Private ReadOnly OnOffOptions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "NOCOUNT", "ANSI_NULLS", "QUOTED_IDENTIFIER", "ANSI_WARNINGS", "ANSI_PADDING", "ARITHABORT",
        "CONCAT_NULL_YIELDS_NULL", "XACT_ABORT", "FMTONLY", "NO_BROWSETABLE", "IMPLICIT_TRANSACTIONS",
        "IDENTITY_INSERT", "NUMERIC_ROUNDABORT", "ANSI_NULL_DFLT_ON", "CURSOR_CLOSE_ON_COMMIT", "ANSI_DEFAULTS"}
    ''' <summary>SET options the session ignores up to the end of the statement.</summary>
    Private ReadOnly ValueOptions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "DATEFORMAT", "LANGUAGE", "TEXTSIZE", "LOCK_TIMEOUT", "DEADLOCK_PRIORITY", "DATEFIRST", "TRANSACTION", "ROWCOUNT"}

    ''' <summary>Words that are never column names, kept out of the case map.</summary>
    Private ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "NULL", "AS", "ON", "IN", "IS", "BY", "ORDER", "GROUP",
        "INSERT", "INTO", "VALUES", "UPDATE", "SET", "DELETE", "CREATE", "TABLE", "VIEW", "PRIMARY", "KEY",
        "DEFAULT", "IDENTITY", "INNER", "LEFT", "RIGHT", "OUTER", "JOIN", "TOP", "DISTINCT", "DESC", "ASC",
        "BETWEEN", "LIKE", "CASE", "WHEN", "THEN", "ELSE", "END", "HAVING", "UNION", "ALL", "EXISTS", "DBO",
        "INT", "INTEGER", "BIGINT", "SMALLINT", "TINYINT", "BIT", "FLOAT", "REAL", "DECIMAL", "NUMERIC", "MONEY",
        "NVARCHAR", "VARCHAR", "NCHAR", "CHAR", "NTEXT", "TEXT", "DATETIME", "DATE", "MAX", "CONVERT", "CAST",
        "ISNULL", "GETDATE", "SUM", "COUNT", "MIN", "AVG", "GO"}

    Private ReadOnly SimpleName As New RegularExpressions.Regex("^[A-Za-z_][A-Za-z0-9_]*$")

    ' ---------------------------------------------------------------- tokenizer
    Private Function Tokenize(s As String) As List(Of Tok)
        Dim toks As New List(Of Tok)
        Dim i = 0
        While i < s.Length
            Dim c = s(i)
            Dim st = i
            If Char.IsWhiteSpace(c) Then
                While i < s.Length AndAlso Char.IsWhiteSpace(s(i)) : i += 1 : End While
                toks.Add(New Tok(TK.Space, " "))
            ElseIf c = "-"c AndAlso At(s, i + 1) = "-"c Then
                While i < s.Length AndAlso s(i) <> vbLf(0) : i += 1 : End While
                toks.Add(New Tok(TK.Space, " "))
            ElseIf c = "/"c AndAlso At(s, i + 1) = "*"c Then
                Dim e = s.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(e < 0, s.Length, e + 2)
                toks.Add(New Tok(TK.Space, " "))
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso At(s, i + 1) = "'"c) Then
                If c <> "'"c Then i += 1 : st = i
                i += 1
                While i < s.Length
                    If s(i) = "'"c Then
                        If At(s, i + 1) = "'"c Then i += 2 : Continue While
                        i += 1 : Exit While
                    End If
                    i += 1
                End While
                toks.Add(New Tok(TK.Str, s.Substring(st, i - st)))
            ElseIf c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                Dim sb As New StringBuilder()
                i += 1
                While i < s.Length
                    If s(i) = close Then
                        If At(s, i + 1) = close Then sb.Append(close) : i += 2 : Continue While
                        i += 1 : Exit While
                    End If
                    sb.Append(s(i)) : i += 1
                End While
                toks.Add(New Tok(TK.Ident, sb.ToString()))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c OrElse c = "@"c Then
                i += 1
                While i < s.Length AndAlso (Char.IsLetterOrDigit(s(i)) OrElse s(i) = "_"c OrElse s(i) = "$"c OrElse s(i) = "#"c OrElse s(i) = "@"c)
                    i += 1
                End While
                toks.Add(New Tok(If(c = "@"c, TK.Var, TK.Word), s.Substring(st, i - st)))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(At(s, i + 1))) Then
                While i < s.Length AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c) : i += 1 : End While
                If i < s.Length AndAlso (s(i) = "e"c OrElse s(i) = "E"c) AndAlso (Char.IsDigit(At(s, i + 1)) OrElse
                        ((At(s, i + 1) = "-"c OrElse At(s, i + 1) = "+"c) AndAlso Char.IsDigit(At(s, i + 2)))) Then
                    i += 2
                    While i < s.Length AndAlso Char.IsDigit(s(i)) : i += 1 : End While
                End If
                toks.Add(New Tok(TK.Num, s.Substring(st, i - st)))
            ElseIf c = "<"c OrElse c = ">"c OrElse c = "!"c Then
                ' T-SQL allows blanks inside a comparison operator: "< =" is "<=".
                i += 1
                Dim j = i
                While j < s.Length AndAlso (s(j) = " "c OrElse s(j) = vbTab(0)) : j += 1 : End While
                Dim n = At(s, j)
                If n = "="c OrElse (c = "<"c AndAlso n = ">"c) Then
                    toks.Add(New Tok(TK.Punct, c & n)) : i = j + 1
                Else
                    toks.Add(New Tok(TK.Punct, c.ToString()))
                End If
            Else
                toks.Add(New Tok(TK.Punct, c.ToString())) : i += 1
            End If
        End While
        Return toks
    End Function

    Private Function At(s As String, i As Integer) As Char
        Return If(i < s.Length, s(i), ChrW(0))
    End Function

    ' ---------------------------------------------------------------- batch
    ''' <summary>Splits a T-SQL batch at top-level semicolons and translates each statement.</summary>
    Public Function Translate(batch As String) As List(Of PgStatement)
        Dim result As New List(Of PgStatement)
        Dim toks = Tokenize(batch)
        Dim cur As New List(Of Tok)
        Dim depth = 0
        Dim modes As New PgStatement()
        For Each t In toks
            If t.IsP("(") Then depth += 1
            If t.IsP(")") Then depth -= 1
            If t.IsP(";") AndAlso depth <= 0 Then
                AddStatement(cur, modes, result) : cur = New List(Of Tok) : depth = 0
            Else
                cur.Add(t)
            End If
        Next
        AddStatement(cur, modes, result)
        Return result
    End Function

    Private Sub AddStatement(toks As List(Of Tok), modes As PgStatement, result As List(Of PgStatement))
        Dim p As New PgStatement()
        DropSetOptions(toks, modes, p)
        Dim words = toks.Where(Function(t) t.Kind <> TK.Space).ToList()
        If words.Count = 0 Then Return
        p.Verb = words(0).Text.ToUpperInvariant()
        For Each t In words
            If (t.Kind = TK.Word AndAlso Not Keywords.Contains(t.Text)) OrElse t.Kind = TK.Ident Then
                Dim k = t.Text.ToLowerInvariant()
                If Not p.Names.ContainsKey(k) Then p.Names(k) = t.Text
            End If
        Next
        For k = 1 To words.Count - 1
            If words(k - 1).IsWord("AS") AndAlso (words(k).Kind = TK.Word OrElse words(k).Kind = TK.Ident) Then
                p.Aliases.Add(words(k).Text.ToLowerInvariant())
                p.Names(words(k).Text.ToLowerInvariant()) = words(k).Text
            End If
        Next
        ' T-SQL transaction words: BEGIN TRAN / COMMIT TRAN.
        If (p.Verb = "BEGIN" OrElse p.Verb = "COMMIT" OrElse p.Verb = "ROLLBACK") AndAlso words.Count <= 3 Then
            ' BEGIN, COMMIT or ROLLBACK of up to three words reaches PostgreSQL as the bare verb,
            ' so ROLLBACK TRAN with a savepoint name undoes the whole transaction here, where SQL
            ' Server rolls back only to that savepoint.
            p.Sql = p.Verb
            result.Add(p)
            Return
        End If
        MoveTop(toks)
        Dim ddl = p.Verb = "CREATE" AndAlso words.Count > 1 AndAlso words(1).IsWord("TABLE") OrElse
                  p.Verb = "ALTER" AndAlso words.Count > 1 AndAlso words(1).IsWord("TABLE")
        Dim sb As New StringBuilder()
        Emit(toks, 0, toks.Count, ddl, sb)
        p.Sql = sb.ToString().Trim()
        result.Add(p)
    End Sub

    ''' <summary>
    ''' Removes SET options that PostgreSQL has no use for, wherever they stand. NO_BROWSETABLE and
    ''' FMTONLY are kept in modes; those set before the statement's first word apply to it.
    ''' </summary>
    Private Sub DropSetOptions(toks As List(Of Tok), modes As PgStatement, p As PgStatement)
        Dim i = 0
        Dim leading = True
        p.KeyInfo = modes.KeyInfo : p.SchemaOnly = modes.SchemaOnly
        While i < toks.Count
            If toks(i).IsWord("SET") Then
                Dim j = NextTok(toks, i + 1)
                If j < toks.Count AndAlso toks(j).Kind = TK.Word Then
                    Dim e = -1
                    ' Apart from FMTONLY and NO_BROWSETABLE, which only set flags on the
                    ' statement, these options are removed with no effect, unlike SQL Server,
                    ' where SET NOCOUNT ON stops row-count messages and SET XACT_ABORT ON rolls
                    ' back the transaction on a run-time error.
                    If OnOffOptions.Contains(toks(j).Text) Then
                        e = j
                        While e < toks.Count AndAlso Not (toks(e).IsWord("ON") OrElse toks(e).IsWord("OFF")) : e += 1 : End While
                        Dim isOn = e < toks.Count AndAlso toks(e).IsWord("ON")
                        If toks(j).IsWord("NO_BROWSETABLE") Then modes.KeyInfo = isOn
                        If toks(j).IsWord("FMTONLY") Then modes.SchemaOnly = isOn
                        If leading Then p.KeyInfo = modes.KeyInfo : p.SchemaOnly = modes.SchemaOnly
                    ElseIf ValueOptions.Contains(toks(j).Text) Then
                        ' SET ROWCOUNT, SET TRANSACTION ISOLATION LEVEL and the other value
                        ' options are cut to the statement's end and have no effect, whereas SQL
                        ' Server applies them to the session, with ROWCOUNT capping the rows later
                        ' statements return or change.
                        e = toks.Count - 1
                    End If
                    If e >= 0 Then
                        toks.RemoveRange(i, Math.Min(e, toks.Count - 1) - i + 1)
                        Continue While
                    End If
                End If
            End If
            If toks(i).Kind <> TK.Space Then leading = False
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' "SELECT [DISTINCT] TOP n ..." becomes "SELECT ... LIMIT n", the LIMIT at the end of that
    ''' SELECT: the statement's end, or the bracket that closes a subquery.
    ''' </summary>
    Private Sub MoveTop(toks As List(Of Tok))
        For s = toks.Count - 1 To 0 Step -1
            If Not toks(s).IsWord("SELECT") Then Continue For
            Dim j = NextTok(toks, s + 1)
            If j < toks.Count AndAlso (toks(j).IsWord("DISTINCT") OrElse toks(j).IsWord("ALL")) Then j = NextTok(toks, j + 1)
            If j >= toks.Count OrElse Not toks(j).IsWord("TOP") Then Continue For
            Dim k = NextTok(toks, j + 1)
            Dim paren = k < toks.Count AndAlso toks(k).IsP("(")
            If paren Then k = NextTok(toks, k + 1)
            If k >= toks.Count OrElse (toks(k).Kind <> TK.Num AndAlso toks(k).Kind <> TK.Var) Then Continue For
            Dim n = toks(k).Text
            If paren Then k = NextTok(toks, k + 1)
            toks.RemoveRange(j, k - j + 1)
            Dim e = j, depth = 0
            While e < toks.Count AndAlso Not (depth = 0 AndAlso toks(e).IsP(")"))
                If toks(e).IsP("(") Then depth += 1
                If toks(e).IsP(")") Then depth -= 1
                e += 1
            End While
            toks.Insert(e, New Tok(TK.Space, " LIMIT " & n & " "))   ' a blank, so no later rewrite touches it
        Next
    End Sub

    Private Function NextTok(toks As List(Of Tok), i As Integer) As Integer
        While i < toks.Count AndAlso toks(i).Kind = TK.Space : i += 1 : End While
        Return i
    End Function

    ''' <summary>Index of the ")" that closes the "(" at open.</summary>
    Private Function Closing(toks As List(Of Tok), open As Integer, stopAt As Integer) As Integer
        Dim depth = 0
        For i = open To stopAt - 1
            If toks(i).IsP("(") Then depth += 1
            If toks(i).IsP(")") Then
                depth -= 1
                If depth = 0 Then Return i
            End If
        Next
        Return stopAt
    End Function

    ''' <summary>Splits toks(from..to) at top-level commas.</summary>
    Private Function Args(toks As List(Of Tok), from As Integer, [to] As Integer) As List(Of (Integer, Integer))
        Dim r As New List(Of (Integer, Integer))
        Dim depth = 0, st = from
        For i = from To [to] - 1
            If toks(i).IsP("(") Then depth += 1
            If toks(i).IsP(")") Then depth -= 1
            If toks(i).IsP(",") AndAlso depth = 0 Then r.Add((st, i)) : st = i + 1
        Next
        r.Add((st, [to]))
        Return r
    End Function

    Private Function Text(toks As List(Of Tok), from As Integer, [to] As Integer) As String
        Dim sb As New StringBuilder()
        For i = from To [to] - 1
            sb.Append(toks(i).Text)
        Next
        Return sb.ToString().Trim()
    End Function

    ' ---------------------------------------------------------------- rewriting
    Private Sub Emit(toks As List(Of Tok), from As Integer, [to] As Integer, ddl As Boolean, sb As StringBuilder)
        Dim i = from
        While i < [to]
            Dim t = toks(i)
            Dim nx = NextTok(toks, i + 1)
            Dim callOpen = nx < [to] AndAlso toks(nx).IsP("(")
            If t.Kind = TK.Word AndAlso callOpen AndAlso (t.IsWord("CONVERT") OrElse t.IsWord("CAST")) Then
                Dim close = Closing(toks, nx, [to])
                If t.IsWord("CONVERT") Then
                    EmitConvert(toks, Args(toks, nx + 1, close), ddl, sb)
                Else
                    EmitCast(toks, nx + 1, close, ddl, sb)
                End If
                i = close + 1
                Continue While
            ElseIf t.IsWord("SCOPE_IDENTITY") AndAlso callOpen Then
                ' SCOPE_IDENTITY() and @@IDENTITY both become lastval(), the value most recently
                ' taken from any sequence in the PostgreSQL session, so this stub does not tell
                ' them apart as SQL Server does, where only @@IDENTITY sees identity values made
                ' by triggers.
                sb.Append("lastval()") : i = Closing(toks, nx, [to]) + 1 : Continue While
            ElseIf t.Kind = TK.Var AndAlso (t.Text.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase)) Then
                sb.Append("lastval()")
            ElseIf t.IsWord("LEN") AndAlso callOpen Then
                sb.Append("length")
            ElseIf t.IsWord("WITH") AndAlso callOpen AndAlso toks(NextTok(toks, nx + 1)).IsWord("NOLOCK") Then
                ' The whole WITH (NOLOCK ...) hint is removed, so the read keeps PostgreSQL's
                ' read-committed behavior instead of SQL Server's dirty reads.
                i = Closing(toks, nx, [to]) + 1 : Continue While
            ElseIf t.Kind = TK.Ident Then
                sb.Append(QuoteName(t.Text))
            ElseIf ddl AndAlso t.Kind = TK.Word Then
                i = EmitDdlWord(toks, i, [to], sb) : Continue While
            Else
                sb.Append(t.Text)
            End If
            i += 1
        End While
    End Sub

    ''' <summary>[Name] or "Name": a plain name in lower case (as PostgreSQL folds it), any other exactly.</summary>
    Private Function QuoteName(n As String) As String
        If SimpleName.IsMatch(n) Then n = n.ToLowerInvariant()
        Return """" & n.Replace("""", """""") & """"
    End Function

    ''' <summary>CONVERT(type, x[, style]) as CAST or to_char.</summary>
    Private Sub EmitConvert(toks As List(Of Tok), a As List(Of (Integer, Integer)), ddl As Boolean, sb As StringBuilder)
        Dim typ = MapType(Text(toks, a(0).Item1, a(0).Item2))
        Dim expr As New StringBuilder()
        Emit(toks, a(1).Item1, a(1).Item2, ddl, expr)
        Dim style = If(a.Count > 2, Text(toks, a(2).Item1, a(2).Item2), "")
        Dim fmt As String = Nothing
        Select Case style
            Case "106" : fmt = "DD Mon YYYY"
            Case "8", "108" : fmt = "HH24:MI:SS"
            Case "103" : fmt = "DD/MM/YYYY"
            Case "101" : fmt = "MM/DD/YYYY"
            Case "112" : fmt = "YYYYMMDD"
            Case "23" : fmt = "YYYY-MM-DD"
            Case "120" : fmt = "YYYY-MM-DD HH24:MI:SS"
            Case "121" : fmt = "YYYY-MM-DD HH24:MI:SS.MS"
        End Select
        ' Only the styles listed above are known; with any other style, or a target that is not
        ' varchar, the style is ignored and a plain CAST is made, so text is parsed and dates
        ' printed in PostgreSQL's formats, whereas SQL Server applies the style in either
        ' direction.
        If fmt IsNot Nothing AndAlso typ.StartsWith("varchar") Then
            sb.Append("to_char(").Append(expr.ToString().Trim()).Append(",'").Append(fmt).Append("')")
        Else
            sb.Append("CAST(").Append(expr.ToString().Trim()).Append(" AS ").Append(typ).Append(")")
        End If
    End Sub

    ''' <summary>CAST(x AS type) with the T-SQL type name mapped.</summary>
    Private Sub EmitCast(toks As List(Of Tok), from As Integer, [to] As Integer, ddl As Boolean, sb As StringBuilder)
        Dim asAt = -1, depth = 0
        For i = from To [to] - 1
            If toks(i).IsP("(") Then depth += 1
            If toks(i).IsP(")") Then depth -= 1
            If depth = 0 AndAlso toks(i).IsWord("AS") Then asAt = i
        Next
        If asAt < 0 Then
            sb.Append("CAST(") : Emit(toks, from, [to], ddl, sb) : sb.Append(")")
            Return
        End If
        sb.Append("CAST(")
        Emit(toks, from, asAt, ddl, sb)
        sb.Append(" AS ").Append(MapType(Text(toks, asAt + 1, [to]))).Append(")")
    End Sub

    ''' <summary>T-SQL type name (with its length) to a PostgreSQL type for CAST.</summary>
    Private Function MapType(t As String) As String
        Dim name = t, suffix = ""
        Dim p = t.IndexOf("("c)
        If p >= 0 Then name = t.Substring(0, p).Trim() : suffix = t.Substring(p).Replace(" ", "")
        If suffix.Equals("(max)", StringComparison.OrdinalIgnoreCase) Then suffix = ""
        Select Case name.ToLowerInvariant()
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname" : Return "varchar" & suffix
            Case "int", "integer" : Return "integer"
            Case "tinyint", "smallint" : Return "smallint"
            Case "bit" : Return "boolean"
            Case "float", "real" : Return "float8"
            Case "money", "smallmoney" : Return "numeric(19,4)"
            Case "datetime", "smalldatetime", "datetime2" : Return "timestamp"
            Case "uniqueidentifier" : Return "uuid"
            Case Else : Return name & suffix
        End Select
    End Function

    ''' <summary>A word of CREATE/ALTER TABLE: T-SQL column types become their PostgreSQL types.</summary>
    Private Function EmitDdlWord(toks As List(Of Tok), i As Integer, [to] As Integer, sb As StringBuilder) As Integer
        Dim w = toks(i).Text.ToUpperInvariant()
        Dim nx = NextTok(toks, i + 1)
        Dim skipParens = Function() As Integer
                             If nx < [to] AndAlso toks(nx).IsP("(") Then Return Closing(toks, nx, [to]) + 1
                             Return i + 1
                         End Function
        Select Case w
            Case "NVARCHAR", "VARCHAR", "NCHAR", "CHAR", "NTEXT", "TEXT", "SYSNAME"
                ' Text columns become citext with the declared length dropped, so a longer value
                ' is stored whole, where SQL Server rejects it with a truncation error.
                sb.Append("citext") : Return skipParens()
            Case "BIT" : sb.Append("boolean")
            Case "FLOAT", "REAL" : sb.Append("double precision") : Return skipParens()
            Case "DATETIME", "SMALLDATETIME", "DATETIME2" : sb.Append("timestamp(3)") : Return skipParens()
            ' smallint takes negatives and values above 255, which a SQL Server tinyint column
            ' refuses.
            Case "TINYINT" : sb.Append("smallint")
            Case "MONEY" : sb.Append("numeric(19,4)")
            Case "UNIQUEIDENTIFIER" : sb.Append("uuid")
            Case "IDENTITY" : sb.Append("GENERATED BY DEFAULT AS IDENTITY") : Return skipParens()
            Case "CLUSTERED", "NONCLUSTERED"
            Case Else : sb.Append(toks(i).Text)
        End Select
        Return i + 1
    End Function

    ''' <summary>Splits a script at lines that hold only GO.</summary>
    Public Function SplitGo(script As String) As List(Of String)
        Dim parts As New List(Of String)
        Dim sb As New StringBuilder()
        For Each line In script.Replace(vbCr, "").Split(ChrW(10))
            If line.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase) Then
                parts.Add(sb.ToString()) : sb.Clear()
            Else
                sb.Append(line).Append(ChrW(10))
            End If
        Next
        parts.Add(sb.ToString())
        Return parts
    End Function
End Module
