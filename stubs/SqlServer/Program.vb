' Stand-in for Microsoft SQL Server: answers the program's SqlClient over TDS and hands the work to
' PostgreSQL. This file holds the command line, the listener and the database set-up.
'   SqlServer [--port 14330] [--pg "Host=127.0.0.1;Port=55432;Username=postgres;Database=postgres"]
'   SqlServer [--pg ...] --load DATABASE FILE.sql [FILE2.sql ...]   (creates the database if new)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Npgsql

Public Module Program
    Public Function Main(args As String()) As Integer
        Dim port = 14330
        Dim pg = "Host=127.0.0.1;Port=55432;Username=postgres;Database=postgres"
        Dim load As List(Of String) = Nothing
        Dim i = 0
        While i < args.Length
            Select Case args(i)
                Case "--port" : i += 1 : port = Integer.Parse(args(i))
                Case "--pg" : i += 1 : pg = args(i)
                Case "--load" : load = args.Skip(i + 1).ToList() : i = args.Length
                Case Else
                    Console.Error.WriteLine("unknown argument " & args(i)) : Return 2
            End Select
            i += 1
        End While
        If load IsNot Nothing Then Return If(Database.Load(pg, load(0), load.Skip(1)), 0, 1)

        ' Accepts connections only on the loopback address, and by default on port 14330, whereas
        ' a default SQL Server instance listens on TCP port 1433.
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & port)
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim s As New Session(client, pg)
            Dim t As New Thread(AddressOf s.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Function
End Module

Public Module Database
    ''' <summary>What a new database gets so that PostgreSQL takes the program's T-SQL.</summary>
    Private Const Prelude As String = "
CREATE EXTENSION IF NOT EXISTS citext;
CREATE SCHEMA dbo;
ALTER DATABASE {0} SET search_path = dbo, public;
ALTER DATABASE {0} SET datestyle = 'ISO, MDY';
CREATE TABLE public.tsql_names (lname text PRIMARY KEY, name text NOT NULL);
CREATE FUNCTION public.tsql_textcat(text, text) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT ($1 || $2)::citext';
CREATE OPERATOR public.+ (LEFTARG = text, RIGHTARG = text, FUNCTION = public.tsql_textcat);
CREATE FUNCTION public.isnull(anycompatible, anycompatible) RETURNS anycompatible LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2)';
CREATE FUNCTION public.isnull(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2 <> 0)';
CREATE FUNCTION public.getdate() RETURNS timestamp(3) LANGUAGE sql STABLE AS 'SELECT localtimestamp(3)';
CREATE DOMAIN public.datetime AS timestamp(3);
UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'int4'::regtype AND casttarget = 'bool'::regtype;
CREATE FUNCTION public.bool_eq_int(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $1 = ($2 <> 0)';
CREATE FUNCTION public.bool_ne_int(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $1 <> ($2 <> 0)';
CREATE FUNCTION public.int_eq_bool(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT ($1 <> 0) = $2';
CREATE FUNCTION public.int_ne_bool(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT ($1 <> 0) <> $2';
CREATE FUNCTION public.bool_eq_text(boolean, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $1 = $2::boolean';
CREATE FUNCTION public.bool_ne_text(boolean, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $1 <> $2::boolean';
CREATE OPERATOR public.= (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = public.bool_eq_int);
CREATE OPERATOR public.<> (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = public.bool_ne_int);
CREATE OPERATOR public.= (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = public.int_eq_bool);
CREATE OPERATOR public.<> (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = public.int_ne_bool);
CREATE OPERATOR public.= (LEFTARG = boolean, RIGHTARG = text, FUNCTION = public.bool_eq_text);
CREATE OPERATOR public.<> (LEFTARG = boolean, RIGHTARG = text, FUNCTION = public.bool_ne_text);
"

    ''' <summary>The PostgreSQL connection string for a T-SQL database name (master is postgres).</summary>
    Public Function ConnString(pgBase As String, db As String) As String
        Dim b As New NpgsqlConnectionStringBuilder(pgBase)
        ' The T-SQL system database master has no database of its own here: it opens the
        ' PostgreSQL postgres database, and every other name is lowercased.
        b.Database = If(db.Equals("master", StringComparison.OrdinalIgnoreCase), "postgres", db.ToLowerInvariant())
        b.Timezone = TimeZoneInfo.Local.Id
        b.IncludeErrorDetail = True
        Return b.ConnectionString
    End Function

    ''' <summary>Creates the database with the prelude when it does not exist yet.</summary>
    Private Sub Create(pgBase As String, db As String)
        Dim name = db.ToLowerInvariant()
        Using c As New NpgsqlConnection(ConnString(pgBase, "master"))
            c.Open()
            Using cmd As New NpgsqlCommand("SELECT 1 FROM pg_database WHERE datname = @n", c)
                cmd.Parameters.AddWithValue("n", name)
                If cmd.ExecuteScalar() IsNot Nothing Then Return
            End Using
            Using cmd As New NpgsqlCommand("CREATE DATABASE """ & name & """", c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Using c As New NpgsqlConnection(ConnString(pgBase, db))
            c.Open()
            Using cmd As New NpgsqlCommand(String.Format(Prelude, """" & name & """"), c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Console.WriteLine("created database " & name)
    End Sub

    ''' <summary>Runs T-SQL scripts (GO separates batches) through the translator into the database.</summary>
    Public Function Load(pgBase As String, db As String, files As IEnumerable(Of String)) As Boolean
        Create(pgBase, db)
        Using c As New NpgsqlConnection(ConnString(pgBase, db))
            c.Open()
            For Each f In files
                Dim n = 0
                For Each part In Translator.SplitGo(File.ReadAllText(f))
                    For Each st In Translator.Translate(part)
                        Try
                            Using cmd As New NpgsqlCommand(st.Sql, c)
                                cmd.ExecuteNonQuery()
                            End Using
                        Catch ex As Exception
                            Console.Error.WriteLine(f & ": " & ex.Message & Environment.NewLine & st.Sql)
                            Return False
                        End Try
                        If st.IsDdl Then RecordNames(c, st)
                        n += 1
                    Next
                Next
                Console.WriteLine("loaded " & f & " (" & n & " statements)")
            Next
        End Using
        Return True
    End Function

    ''' <summary>Keeps the spelling of the names a CREATE or ALTER used, for the column names sent back.</summary>
    Public Sub RecordNames(c As NpgsqlConnection, st As PgStatement)
        If st.Names.Count = 0 Then Return
        Using cmd As New NpgsqlCommand("INSERT INTO public.tsql_names SELECT * FROM unnest(@l, @n) ON CONFLICT DO NOTHING", c)
            cmd.Parameters.AddWithValue("l", st.Names.Keys.ToArray())
            cmd.Parameters.AddWithValue("n", st.Names.Values.ToArray())
            Try
                cmd.ExecuteNonQuery()
            Catch ex As PostgresException
            End Try
        End Using
    End Sub

    Public Function LoadNames(c As NpgsqlConnection) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        Try
            Using cmd As New NpgsqlCommand("SELECT lname, name FROM public.tsql_names", c)
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        d(rd.GetString(0)) = rd.GetString(1)
                    End While
                End Using
            End Using
        Catch ex As PostgresException
            Return Nothing
        End Try
        Return d
    End Function
End Module
