' Stand-in for the maker's library LiveLineD20 (not available here): the master/detail table buffer.
Namespace LiveLineD20
    ''' <summary>
    ''' A buffer of one master table and its detail tables. Query loads a master record (or several)
    ''' with its detail rows; GetRow/FindRow/UpdateRow/DeleteRow change the buffer; UpdateTable writes
    ''' the changes to the database (INSERT, UPDATE, and for a deleted row IsDeleted=1 or DELETE)
    ''' in one transaction and accepts them, so a saved row is never written twice.
    ''' </summary>
    Public Class MyTables30
        Public Enum TableType
            Main = -1
            Parent = -1
            TransactionMaster = -1
            Transactional = -1
            None = 0
            Child = 0
            TransactionDetails = 0
            Detail = 0
        End Enum

        Private Class BufferTable
            Public Type As TableType
            Public Name As String
            Public KeyField As String
            Public LinkField As String
            Public SortField As String
            Public Table As DataTable
            ''' <summary>Columns the database fills itself (IDENTITY): never written.</summary>
            Public Identity As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            ''' <summary>Rows made by GetRow/FindRow and not yet handed to UpdateRow, by key.</summary>
            Public Pending As New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase)

            Public ReadOnly Property HasIsDeleted As Boolean
                Get
                    Return Table.Columns.Contains("IsDeleted")
                End Get
            End Property
        End Class

        Private ReadOnly _Connection As SqlConnection
        Private ReadOnly _Tables As New List(Of BufferTable)
        Private _KeyValue As String

        Public Sub New(Connection As SqlConnection)
            _Connection = Connection
        End Sub

        ''' <summary>Key of the current master record (Nothing when none is loaded or made).</summary>
        Public ReadOnly Property KeyValue As String
            Get
                Return _KeyValue
            End Get
        End Property

        ''' <summary>
        ''' Registers a table: Type -1 (Main) for the master, 0 (Detail) for a detail. KeyField is the
        ''' table's own key; LinkField is the master key column (for the master, its own key).
        ''' The columns are read from the database.
        ''' </summary>
        Public Sub AddTable(Type As TableType, TableName As String, KeyField As String, MasterKeyField As String, SortField As String, b As Boolean)
            Dim t As New BufferTable With {.Type = Type, .Name = TableName, .KeyField = KeyField, .LinkField = MasterKeyField, .SortField = SortField}
            Dim schema As New DataTable(TableName)
            Using cmd = NewCommand("SELECT * FROM " & TableName & " WHERE 1=0", Nothing), da As New SqlDataAdapter(cmd)
                da.FillSchema(schema, SchemaType.Source)
            End Using
            For Each c As DataColumn In schema.Columns
                If c.AutoIncrement Then t.Identity.Add(c.ColumnName)
                ' The database decides what it takes; the buffer only holds the values.
                c.AutoIncrement = False
                c.AllowDBNull = True
                c.ReadOnly = False
                If c.DataType Is GetType(String) Then c.MaxLength = -1
            Next
            schema.PrimaryKey = {schema.Columns(KeyField)}
            t.Table = schema
            If Type = TableType.Main Then _Tables.Insert(0, t) Else _Tables.Add(t)
        End Sub

        Private ReadOnly Property Master As BufferTable
            Get
                Return _Tables.FirstOrDefault(Function(x) x.Type = TableType.Main)
            End Get
        End Property

        Private Function GetTable(TableName As String) As BufferTable
            Dim t = _Tables.FirstOrDefault(Function(x) String.Equals(x.Name, TableName, StringComparison.OrdinalIgnoreCase))
            If t Is Nothing Then Throw New ArgumentException("Table '" & TableName & "' is not registered in this MyTables30.")
            Return t
        End Function

        ''' <summary>
        ''' Loads the master rows that match Filter (a T-SQL WHERE condition) and their detail rows;
        ''' rows marked IsDeleted are left out. Nothing or "" empties the buffer for a new record.
        ''' KeyValue becomes the key of the first master row loaded (Nothing when none matched).
        ''' </summary>
        Public Sub Query(Optional Filter As String = Nothing)
            For Each t In _Tables
                t.Table.Clear()
                t.Table.AcceptChanges()
                t.Pending.Clear()
            Next
            _KeyValue = Nothing
            Dim m = Master
            If m Is Nothing OrElse String.IsNullOrWhiteSpace(Filter) Then Exit Sub

            Dim sql As String = "SELECT * FROM " & m.Name & " WHERE (" & Filter & ")"
            If m.HasIsDeleted Then sql &= " AND IsDeleted=0"
            Load(m, sql & OrderBy(m))
            If m.Table.Rows.Count = 0 Then Exit Sub
            _KeyValue = Convert.ToString(m.Table.Rows(0)(m.KeyField))

            Dim keys As New List(Of Object)
            For Each dr As DataRow In m.Table.Rows
                keys.Add(dr(m.KeyField))
            Next
            Dim marks As String = String.Join(",", Enumerable.Range(0, keys.Count).Select(Function(i) "@p" & i))
            For Each t In _Tables
                If t Is m Then Continue For
                sql = "SELECT * FROM " & t.Name & " WHERE " & t.LinkField & " IN (" & marks & ")"
                If t.HasIsDeleted Then sql &= " AND IsDeleted=0"
                Load(t, sql & OrderBy(t), keys.ToArray)
            Next
        End Sub

        Private Function OrderBy(t As BufferTable) As String
            If String.IsNullOrEmpty(t.SortField) OrElse Not t.Table.Columns.Contains(t.SortField) Then Return ""
            Return " ORDER BY " & t.SortField
        End Function

        Private Sub Load(t As BufferTable, sql As String, ParamArray values() As Object)
            Using cmd = NewCommand(sql, Nothing, values), da As New SqlDataAdapter(cmd)
                da.Fill(t.Table)
            End Using
            t.Table.AcceptChanges()
        End Sub

        ''' <summary>
        ''' The buffered row with that key. A Key of Nothing (or a key not in the buffer) gives a new
        ''' row with a new GUID key; on the master table the new or found key becomes KeyValue. A new
        ''' row is kept aside, and found again by its key, until UpdateRow puts it in the buffer.
        ''' </summary>
        Public Function GetRow(TableName As String, Optional Key As Object = Nothing) As DataRow
            Dim t = GetTable(TableName)
            Dim dr As DataRow = Nothing
            Dim k As String = If(Key Is Nothing OrElse IsDBNull(Key), "", Key.ToString)
            If k <> "" Then dr = Find(t, k)
            If dr Is Nothing Then dr = NewRow(t)
            If t.Type = TableType.Main Then _KeyValue = Convert.ToString(dr(t.KeyField))
            Return dr
        End Function

        Private Function Find(t As BufferTable, Key As String) As DataRow
            Dim dr As DataRow = t.Table.Rows.Find(Key)
            If dr IsNot Nothing AndAlso dr.RowState <> DataRowState.Deleted Then Return dr
            If t.Pending.TryGetValue(Key, dr) Then Return dr
            Return Nothing
        End Function

        Private Function NewRow(t As BufferTable) As DataRow
            Dim dr As DataRow = t.Table.NewRow
            For Each c As DataColumn In t.Table.Columns
                ' Numbers and flags start at 0 and False, as the schema's defaults do; text and dates stay empty.
                If Not t.Identity.Contains(c.ColumnName) Then dr(c) = ZeroOf(c.DataType)
            Next
            Dim key As String = Guid.NewGuid.ToString
            dr(t.KeyField) = key
            If t.Type <> TableType.Main AndAlso _KeyValue IsNot Nothing AndAlso t.Table.Columns.Contains(t.LinkField) Then dr(t.LinkField) = _KeyValue
            t.Pending(key) = dr
            Return dr
        End Function

        Private Shared Function ZeroOf(type As Type) As Object
            If type Is GetType(Boolean) Then Return False
            If type Is GetType(String) OrElse type Is GetType(Date) OrElse type Is GetType(Guid) OrElse type Is GetType(Byte()) Then Return DBNull.Value
            Return Convert.ChangeType(0, type)
        End Function

        ''' <summary>
        ''' The first buffered row that matches Filter (a DataTable filter). When none matches,
        ''' CreateIfMissing gives a new row (as GetRow(table, Nothing)); otherwise Nothing.
        ''' </summary>
        Public Function FindRow(TableName As String, Filter As String, Optional CreateIfMissing As Boolean = False) As DataRow
            Dim t = GetTable(TableName)
            Dim found() As DataRow = t.Table.Select(Filter)
            If found.Length > 0 Then
                If t.Type = TableType.Main Then _KeyValue = Convert.ToString(found(0)(t.KeyField))
                Return found(0)
            End If
            If CreateIfMissing Then Return GetRow(TableName, Nothing)
            Return Nothing
        End Function

        ''' <summary>
        ''' Puts a new row (from GetRow/FindRow, or any row with the table's columns) into the buffer.
        ''' A row already in the buffer keeps its edits; a row from elsewhere overwrites the buffered
        ''' row with the same key.
        ''' </summary>
        Public Sub UpdateRow(TableName As String, Row As DataRow, Optional b As Boolean = False)
            If Row Is Nothing Then Exit Sub
            Dim t = GetTable(TableName)
            Dim key As String = Convert.ToString(Row(t.KeyField))
            If Row.Table Is t.Table AndAlso Row.RowState <> DataRowState.Detached Then Exit Sub
            t.Pending.Remove(key)
            Dim existing As DataRow = t.Table.Rows.Find(key)
            If existing IsNot Nothing AndAlso existing.RowState = DataRowState.Deleted Then existing.RejectChanges()
            If existing IsNot Nothing Then
                CopyValues(Row, existing)
            ElseIf Row.Table Is t.Table Then
                t.Table.Rows.Add(Row)
            Else
                Dim dr As DataRow = NewRow(t)
                t.Pending.Remove(Convert.ToString(dr(t.KeyField)))
                CopyValues(Row, dr)
                t.Table.Rows.Add(dr)
            End If
        End Sub

        Private Shared Sub CopyValues(Source As DataRow, Target As DataRow)
            For Each c As DataColumn In Target.Table.Columns
                If Source.Table.Columns.Contains(c.ColumnName) Then Target(c) = Source(c.ColumnName)
            Next
        End Sub

        ''' <summary>
        ''' Removes the row with that key from the buffer. On UpdateTable a saved row is then marked
        ''' IsDeleted=1 (or deleted, when the table has no IsDeleted column).
        ''' </summary>
        Public Sub DeleteRow(TableName As String, Key As Object)
            Dim t = GetTable(TableName)
            Dim k As String = Convert.ToString(Key)
            t.Pending.Remove(k)
            Dim dr As DataRow = t.Table.Rows.Find(k)
            If dr IsNot Nothing AndAlso dr.RowState <> DataRowState.Deleted Then dr.Delete()
            If t.Type = TableType.Main AndAlso String.Equals(_KeyValue, k, StringComparison.OrdinalIgnoreCase) Then _KeyValue = Nothing
        End Sub

        ''' <summary>
        ''' The live rows of a table (not deleted, not marked IsDeleted), sorted by Sort (default: the
        ''' table's sort column) and filtered by Filter. RowState 0 means the current rows.
        ''' </summary>
        Public Function BindView(TableName As String, Optional Sort As String = Nothing, Optional RowState As Integer = 0, Optional Filter As String = Nothing) As DataView
            Dim t = GetTable(TableName)
            Dim conditions As New List(Of String)
            If Not String.IsNullOrWhiteSpace(Filter) Then conditions.Add("(" & Filter & ")")
            If t.HasIsDeleted Then conditions.Add("ISNULL(IsDeleted,0)=0")
            If String.IsNullOrEmpty(Sort) AndAlso Not String.IsNullOrEmpty(t.SortField) AndAlso t.Table.Columns.Contains(t.SortField) Then Sort = t.SortField
            Dim state As DataViewRowState = If(RowState = 0, DataViewRowState.CurrentRows, CType(RowState, DataViewRowState))
            Return New DataView(t.Table, String.Join(" AND ", conditions), If(Sort, ""), state)
        End Function

        ''' <summary>
        ''' Writes the buffered changes of one table (or of all tables for Nothing) to the database in
        ''' one transaction: new rows are inserted (with the values the database then gives them read
        ''' back), changed rows updated, removed rows marked IsDeleted=1 or deleted. Then the changes
        ''' are accepted, so the next call writes only what changed after this one.
        ''' </summary>
        Public Sub UpdateTable(TableName As String)
            Dim tables As List(Of BufferTable) = If(String.IsNullOrEmpty(TableName), _Tables.ToList, New List(Of BufferTable) From {GetTable(TableName)})
            Dim cn As SqlConnection = Connection()
            Using tx As SqlTransaction = cn.BeginTransaction
                Try
                    For Each t In tables
                        For Each dr As DataRow In t.Table.Rows.Cast(Of DataRow).ToList
                            Select Case dr.RowState
                                Case DataRowState.Added : Insert(t, dr, tx)
                                Case DataRowState.Modified : Update(t, dr, tx)
                            End Select
                        Next
                    Next
                    For i As Integer = tables.Count - 1 To 0 Step -1
                        Dim t = tables(i)
                        For Each dr As DataRow In t.Table.Rows.Cast(Of DataRow).Where(Function(x) x.RowState = DataRowState.Deleted).ToList
                            Dim key As Object = dr(t.KeyField, DataRowVersion.Original)
                            If t.HasIsDeleted Then
                                Execute("UPDATE " & t.Name & " SET IsDeleted=1 WHERE " & t.KeyField & "=@p0", tx, key)
                            Else
                                Execute("DELETE FROM " & t.Name & " WHERE " & t.KeyField & "=@p0", tx, key)
                            End If
                        Next
                    Next
                    tx.Commit()
                Catch
                    tx.Rollback()
                    Throw
                End Try
            End Using
            For Each t In tables
                t.Table.AcceptChanges()
            Next
        End Sub

        Private Function Writable(t As BufferTable) As IEnumerable(Of DataColumn)
            Return t.Table.Columns.Cast(Of DataColumn).Where(Function(c) Not t.Identity.Contains(c.ColumnName))
        End Function

        Private Sub Insert(t As BufferTable, dr As DataRow, tx As SqlTransaction)
            ' A column left empty takes the database's default.
            Dim cols = Writable(t).Where(Function(c) Not IsDBNull(dr(c))).ToList
            Dim sql As String = "INSERT INTO " & t.Name & " (" & String.Join(",", cols.Select(Function(c) "[" & c.ColumnName & "]")) &
                ") VALUES (" & String.Join(",", Enumerable.Range(0, cols.Count).Select(Function(i) "@p" & i)) & ")"
            Execute(sql, tx, cols.Select(Function(c) dr(c)).ToArray)
            ' Read back what the database filled in (identity, defaults).
            Dim saved As New DataTable
            Using cmd = NewCommand("SELECT * FROM " & t.Name & " WHERE " & t.KeyField & "=@p0", tx, dr(t.KeyField)), da As New SqlDataAdapter(cmd)
                da.Fill(saved)
            End Using
            If saved.Rows.Count = 1 Then
                For Each c As DataColumn In saved.Columns
                    If t.Table.Columns.Contains(c.ColumnName) AndAlso Not Equals(dr(c.ColumnName), saved.Rows(0)(c)) Then dr(c.ColumnName) = saved.Rows(0)(c)
                Next
            End If
        End Sub

        Private Sub Update(t As BufferTable, dr As DataRow, tx As SqlTransaction)
            Dim cols = Writable(t).Where(Function(c) c.ColumnName <> t.KeyField AndAlso
                                            Not Equals(dr(c, DataRowVersion.Original), dr(c, DataRowVersion.Current))).ToList
            If cols.Count = 0 Then Exit Sub
            Dim sql As String = "UPDATE " & t.Name & " SET " & String.Join(",", cols.Select(Function(c, i) "[" & c.ColumnName & "]=@p" & i)) &
                " WHERE " & t.KeyField & "=@p" & cols.Count
            Using cmd = NewCommand(sql, tx)
                For i As Integer = 0 To cols.Count - 1
                    Dim p As SqlParameter = cmd.Parameters.AddWithValue("@p" & i, dr(cols(i)))
                    ' A NULL is sent with the column's type, so the server takes it for any column.
                    If IsDBNull(dr(cols(i))) Then p.SqlDbType = SqlTypeOf(cols(i).DataType)
                Next
                cmd.Parameters.AddWithValue("@p" & cols.Count, dr(t.KeyField, DataRowVersion.Original))
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Private Shared Function SqlTypeOf(ColumnType As Type) As SqlDbType
            Select Case System.Type.GetTypeCode(ColumnType)
                Case TypeCode.Boolean : Return SqlDbType.Bit
                Case TypeCode.Byte : Return SqlDbType.TinyInt
                Case TypeCode.Int16 : Return SqlDbType.SmallInt
                Case TypeCode.Int32 : Return SqlDbType.Int
                Case TypeCode.Int64 : Return SqlDbType.BigInt
                Case TypeCode.Single : Return SqlDbType.Real
                Case TypeCode.Double : Return SqlDbType.Float
                Case TypeCode.Decimal : Return SqlDbType.Decimal
                Case TypeCode.DateTime : Return SqlDbType.DateTime
                Case Else : Return SqlDbType.NVarChar
            End Select
        End Function

        Private Function Connection() As SqlConnection
            Dim cn As SqlConnection = If(_Connection, DB.SqlConnection)
            If cn.State <> ConnectionState.Open Then cn.Open()
            Return cn
        End Function

        Private Function NewCommand(sql As String, tx As SqlTransaction, ParamArray values() As Object) As SqlCommand
            Dim cmd As New SqlCommand(sql, Connection(), tx)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Private Sub Execute(sql As String, tx As SqlTransaction, ParamArray values() As Object)
            Using cmd = NewCommand(sql, tx, values)
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class
End Namespace
