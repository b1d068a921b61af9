' Stand-in for the maker's library LiveLineD20 (not available here): the master/detail table buffer.
Namespace LiveLineD20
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
        Public Sub New(Connection As SqlConnection)
        End Sub
        Public Sub AddTable(Type As TableType, TableName As String, KeyField As String, MasterKeyField As String, SortField As String, b As Boolean)
        End Sub
        Public Sub Query(Optional Filter As String = Nothing)
        End Sub
        Public Function GetRow(TableName As String, Optional Key As Object = Nothing) As DataRow
            Return Nothing
        End Function
        Public Function FindRow(TableName As String, Filter As String, Optional CreateIfMissing As Boolean = False) As DataRow
            Return Nothing
        End Function
        Public Sub UpdateRow(TableName As String, Row As DataRow, Optional b As Boolean = False)
        End Sub
        Public Sub DeleteRow(TableName As String, Key As Object)
        End Sub
        Public Sub UpdateTable(TableName As String)
        End Sub
        Public Function BindView(TableName As String, Optional Sort As String = Nothing, Optional RowState As Integer = 0, Optional Filter As String = Nothing) As DataView
            Return Nothing
        End Function
        Public ReadOnly Property KeyValue As String
            Get
                Return Nothing
            End Get
        End Property
    End Class
End Namespace
