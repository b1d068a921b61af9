' Stand-in for the maker's library LiveLineD20 (not available here): data access to the program's SQL Server.
Imports System.Configuration
Imports System.IO

Namespace LiveLineD20
    ''' <summary>SQL Server access; the connection string is the "SqlServer" setting of the program's App.config.</summary>
    Public Class clsDB
        Private _Connection As SqlConnection

        Public Property ConnectionString As String = ConfigurationManager.AppSettings("SqlServer")

        ''' <summary>The shared open connection handed to MyTables30 and Report30.</summary>
        Public ReadOnly Property SqlConnection As SqlConnection
            Get
                If _Connection Is Nothing Then _Connection = New SqlConnection(ConnectionString)
                If _Connection.State <> ConnectionState.Open Then _Connection.Open()
                Return _Connection
            End Get
        End Property

        Private Function NewCommand(sql As String, ParamArray values() As Object) As SqlCommand
            Dim cn As New SqlConnection(ConnectionString)
            cn.Open()
            Dim cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Public Function ExecuteQuery(sql As String, Optional ShowErrors As Boolean = False) As DataTable
            Return Fill(sql)
        End Function

        Public Function LoadDataTable(sql As String) As DataTable
            Return Fill(sql)
        End Function

        Friend Function Fill(sql As String, ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using cmd = NewCommand(sql, values), cn = cmd.Connection
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

        ''' <summary>A forward reader on a connection of its own, closed with the reader.</summary>
        Public Function LoadDataReader(sql As String) As SqlDataReader
            Return NewCommand(sql).ExecuteReader(CommandBehavior.CloseConnection)
        End Function

        Public Sub Execute(sql As String, Optional ShowErrors As Boolean = False)
            ExecuteNonQuery(sql)
        End Sub

        Friend Function ExecuteNonQuery(sql As String, ParamArray values() As Object) As Integer
            Using cmd = NewCommand(sql, values), cn = cmd.Connection
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Friend Function ExecuteScalar(sql As String, ParamArray values() As Object) As Object
            Using cmd = NewCommand(sql, values), cn = cmd.Connection
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>The server's clock.</summary>
        Public Function GetDateTime(Optional Mode As Integer = 0) As Date
            Return CDate(ExecuteScalar("SELECT GETDATE()"))
        End Function

        Public Function GetRowCount(TableName As String, Condition As String) As Integer
            Dim sql As String = "SELECT COUNT(*) FROM " & TableName
            If Not String.IsNullOrEmpty(Condition) Then sql &= " WHERE " & Condition
            Return CInt(ExecuteScalar(sql))
        End Function

        ''' <summary>True when another live row (key not KeyValue, not soft-deleted) already holds Value in FieldName.</summary>
        Public Function CheckUnique(TableName As String, KeyField As String, KeyValue As Object, FieldName As String, Value As String, Optional Condition As String = Nothing) As Boolean
            Dim sql As String = "SELECT COUNT(*) FROM " & TableName & " WHERE " & FieldName & "=@p0 AND " & KeyField & "<>@p1 AND IsDeleted=0"
            If Not String.IsNullOrEmpty(Condition) Then sql &= " AND " & Condition
            Return CInt(ExecuteScalar(sql, Value, If(KeyValue Is Nothing, "", KeyValue.ToString))) > 0
        End Function

        ''' <summary>A new table holding the rows of Table that pass Filter, in Sort order.</summary>
        Public Function FilterDataTable(Table As DataTable, Optional Filter As String = "", Optional Sort As String = "") As DataTable
            Dim dt As DataTable = Table.Clone
            For Each dr As DataRow In Table.Select(Filter, Sort)
                dt.ImportRow(dr)
            Next
            Return dt
        End Function

        Public Sub PopulateCombo(Combo As ComboBox, TableName As String, TextField As String, ValueField As String, Condition As String)
            Dim sql As String = "SELECT " & TextField & "," & ValueField & " FROM " & TableName
            If Not String.IsNullOrEmpty(Condition) Then sql &= " WHERE " & Condition
            Combo.DataSource = Nothing
            Combo.DisplayMember = TextField
            Combo.ValueMember = ValueField
            Combo.DataSource = Fill(sql & " ORDER BY " & TextField)
        End Sub

        ''' <summary>Records the program's version when it differs from the last one recorded.</summary>
        Public Sub UpdateVersion(Version As String)
            If Convert.ToString(ExecuteScalar("SELECT TOP 1 ApplicationVersion FROM tblVersion ORDER BY VersionAutoID DESC")) <> Version Then
                ExecuteNonQuery("INSERT INTO tblVersion (ApplicationVersion, UpdatedOn) VALUES (@p0, GETDATE())", Version)
            End If
        End Sub

        ''' <summary>
        ''' Writes the table to a CSV file: the title lines, the column names (ColumnHeaders), then the rows.
        ''' A file name without a folder goes beside the program. ShowMessage tells the user where it went.
        ''' </summary>
        Public Sub ExportCSV(Table As DataTable, FileName As String, Title As String, Optional SubTitle As String = "", Optional ColumnHeaders As Boolean = True, Optional ShowMessage As Boolean = True, Optional Overwrite As Boolean = True)
            Dim path As String = FileName.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If Not IO.Path.IsPathRooted(path) Then path = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, path)
            Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine(Title.TrimEnd(ControlChars.Cr, ControlChars.Lf))
            If Not String.IsNullOrEmpty(SubTitle) Then sb.AppendLine(SubTitle.TrimEnd(ControlChars.Cr, ControlChars.Lf))
            If ColumnHeaders Then sb.AppendLine(String.Join(",", Table.Columns.Cast(Of DataColumn).Select(Function(c) CsvField(c.ColumnName))))
            For Each dr As DataRow In Table.Rows
                If dr.RowState = DataRowState.Deleted Then Continue For
                sb.AppendLine(String.Join(",", dr.ItemArray.Select(Function(v) CsvField(v))))
            Next
            If Overwrite Then File.WriteAllText(path, sb.ToString) Else File.AppendAllText(path, sb.ToString)
            If ShowMessage Then
                Dim msg As New MessageBox2("Saved to " & path, "Export to CSV", MessageBox2.MessageIcons.Information)
                msg.ShowDialog()
            End If
        End Sub

        Private Shared Function CsvField(v As Object) As String
            Dim s As String = If(IsDBNull(v) OrElse v Is Nothing, "", Convert.ToString(v))
            If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then s = """" & s.Replace("""", """""") & """"
            Return s
        End Function
    End Class
End Namespace
