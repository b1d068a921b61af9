' Stand-in for Microsoft SQL Server: answers the program's SqlClient over TDS and hands the work to
' PostgreSQL. This file reads request bodies: LOGIN7 fields and the parameters of an RPC request.
Imports System.Text
Imports NpgsqlTypes

''' <summary>One RPC parameter: its name, its value (DBNull when NULL) and the PostgreSQL type to send.</summary>
Public Class RpcParam
    Public Name As String
    Public Value As Object
    Public PgType As NpgsqlDbType
    Public IsString As Boolean
End Class

''' <summary>Little-endian reader over a request body.</summary>
Public Class BodyReader
    Private ReadOnly _b As Byte()
    Public Pos As Integer

    Public Sub New(b As Byte())
        _b = b
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= _b.Length
        End Get
    End Property

    Public Function U8() As Integer
        Pos += 1
        Return _b(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(_b, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(_b, Pos - 4)
    End Function
    Public Function I64() As Long
        Pos += 8
        Return BitConverter.ToInt64(_b, Pos - 8)
    End Function
    Public Function Take(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Buffer.BlockCopy(_b, Pos, r, 0, n)
        Pos += n
        Return r
    End Function
    ''' <summary>Unsigned integer of n bytes (n up to 8).</summary>
    Public Function UInt(n As Integer) As ULong
        Dim v As ULong = 0
        For i = n - 1 To 0 Step -1
            v = (v << 8) Or _b(Pos + i)
        Next
        Pos += n
        Return v
    End Function
    Public Function UcsAt(offset As Integer, chars As Integer) As String
        Return Encoding.Unicode.GetString(_b, offset, chars * 2)
    End Function
    Public Function BStr() As String
        Dim n = U8()
        Pos += n * 2
        Return Encoding.Unicode.GetString(_b, Pos - n * 2, n * 2)
    End Function
    Public Function Rest() As String
        Return Encoding.Unicode.GetString(_b, Pos, _b.Length - Pos)
    End Function

    ''' <summary>Skips ALL_HEADERS, which SqlClient puts at the start of every request.</summary>
    Public Sub SkipAllHeaders()
        If _b.Length >= 4 Then
            Dim total = BitConverter.ToInt32(_b, 0)
            If total >= 4 AndAlso total <= _b.Length Then Pos = total
        End If
    End Sub

    ''' <summary>PLP body: total length, then chunks up to a zero-length chunk. Nothing for NULL.</summary>
    Public Function Plp() As Byte()
        Dim total = I64()
        If total = -1 Then Return Nothing
        Dim ms As New IO.MemoryStream()
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(_b, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function

    Private Shared ReadOnly Latin1 As Encoding = Encoding.Latin1
    Private Shared ReadOnly Day0 As New Date(1, 1, 1)

    ''' <summary>Reads one parameter: name, status, TYPE_INFO and value.</summary>
    Public Function Param() As RpcParam
        Dim p As New RpcParam With {.Name = BStr()}
        ' The status byte is read and dropped, so a parameter marked for output never comes back
        ' to the client, whereas SQL Server returns a RETURNVALUE token for each output parameter.
        U8() ' status
        Dim type = U8()
        Dim v As Object = Nothing
        Select Case type
            Case &H30 : v = CShort(U8()) : p.PgType = NpgsqlDbType.Smallint                   ' INT1
            Case &H32 : v = U8() <> 0 : p.PgType = NpgsqlDbType.Boolean                       ' BIT
            Case &H34 : v = CShort(U16()) : p.PgType = NpgsqlDbType.Smallint                  ' INT2
            Case &H38 : v = I32() : p.PgType = NpgsqlDbType.Integer                           ' INT4
            Case &H7F : v = I64() : p.PgType = NpgsqlDbType.Bigint                            ' INT8
            Case &H3B : v = BitConverter.ToSingle(Take(4), 0) : p.PgType = NpgsqlDbType.Real  ' FLT4
            Case &H3E : v = BitConverter.ToDouble(Take(8), 0) : p.PgType = NpgsqlDbType.Double ' FLT8
            Case &H3D : v = DateTimeValue(8) : p.PgType = NpgsqlDbType.Timestamp             ' DATETIME
            Case &H3A : v = DateTimeValue(4) : p.PgType = NpgsqlDbType.Timestamp             ' SMALLDATETIME
            Case &H3C : v = MoneyValue(8) : p.PgType = NpgsqlDbType.Numeric                   ' MONEY
            Case &H7A : v = MoneyValue(4) : p.PgType = NpgsqlDbType.Numeric                   ' SMALLMONEY
            Case &H26, &H68, &H6D, &H6F, &H6E, &H24                                            ' INTN BITN FLTN DATETIMN MONEYN GUID
                U8()
                Dim n = U8()
                p.PgType = NpgsqlDbType.Integer
                Select Case type
                    Case &H26
                        p.PgType = If(n = 8, NpgsqlDbType.Bigint, If(n = 4 OrElse n = 0, NpgsqlDbType.Integer, NpgsqlDbType.Smallint))
                        If n = 1 Then v = CShort(U8()) Else If n = 2 Then v = CShort(U16()) Else If n = 4 Then v = I32() Else If n = 8 Then v = I64()
                    Case &H68 : p.PgType = NpgsqlDbType.Boolean : If n > 0 Then v = U8() <> 0
                    Case &H6D
                        p.PgType = NpgsqlDbType.Double
                        If n = 4 Then v = CDbl(BitConverter.ToSingle(Take(4), 0)) Else If n = 8 Then v = BitConverter.ToDouble(Take(8), 0)
                    Case &H6F : p.PgType = NpgsqlDbType.Timestamp : If n > 0 Then v = DateTimeValue(n)
                    Case &H6E : p.PgType = NpgsqlDbType.Numeric : If n > 0 Then v = MoneyValue(n)
                    Case &H24 : p.PgType = NpgsqlDbType.Text : p.IsString = True : If n > 0 Then v = New Guid(Take(16)).ToString()
                End Select
            Case &H6A, &H6C                                                                    ' DECIMALN NUMERICN
                U8() : U8()
                Dim scale = U8()
                Dim n = U8()
                p.PgType = NpgsqlDbType.Numeric
                If n > 0 Then
                    Dim positive = U8() = 1
                    Dim mag = Take(n - 1)
                    Dim parts(3) As Integer
                    Buffer.BlockCopy(mag, 0, parts, 0, Math.Min(12, mag.Length))
                    v = New Decimal(parts(0), parts(1), parts(2), Not positive, CByte(scale))
                End If
            Case &H28                                                                          ' DATEN
                p.PgType = NpgsqlDbType.Date
                If U8() > 0 Then v = Day0.AddDays(CDbl(UInt(3)))
            Case &H29, &H2A, &H2B                                                              ' TIMEN DATETIME2N DATETIMEOFFSETN
                Dim scale = U8()
                Dim n = U8()
                p.PgType = If(type = &H29, NpgsqlDbType.Time, NpgsqlDbType.Timestamp)
                If n > 0 Then
                    Dim tlen = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                    Dim t = CLng(UInt(tlen)) * CLng(Math.Pow(10, 7 - scale))
                    If type = &H29 Then
                        v = New TimeSpan(t)
                    Else
                        Dim d = Day0.AddDays(CDbl(UInt(3))).AddTicks(t)
                        ' The date and time read here are UTC. Adding the offset gives local wall
                        ' time, and the offset itself is then dropped for a PostgreSQL timestamp,
                        ' whereas SQL Server keeps the value together with its offset.
                        If type = &H2B Then d = d.AddMinutes(CShort(U16()))
                        v = d
                    End If
                End If
            Case &HE7, &HA7, &HEF, &HAF                                                        ' NVARCHAR VARCHAR NCHAR CHAR
                Dim max = U16()
                ' The five collation bytes are skipped, so VARCHAR and CHAR text is always decoded
                ' as Latin-1 below, whereas SQL Server decodes it by the code page of the
                ' collation the client sent.
                Take(5)
                Dim uni = type = &HE7 OrElse type = &HEF
                Dim b As Byte()
                If max = &HFFFF Then
                    b = Plp()
                Else
                    Dim n = U16()
                    b = If(n = &HFFFF, Nothing, Take(n))
                End If
                If b IsNot Nothing Then v = If(uni, Encoding.Unicode.GetString(b), Latin1.GetString(b))
                p.PgType = NpgsqlDbType.Text : p.IsString = True
            Case &H63, &H23                                                                    ' NTEXT TEXT
                I32() : Take(5)
                Dim n = I32()
                If n >= 0 Then v = If(type = &H63, Encoding.Unicode.GetString(Take(n)), Latin1.GetString(Take(n)))
                p.PgType = NpgsqlDbType.Text : p.IsString = True
            Case &HA5, &HAD                                                                    ' VARBINARY BINARY
                Dim max = U16()
                If max = &HFFFF Then
                    v = Plp()
                Else
                    Dim n = U16()
                    If n <> &HFFFF Then v = Take(n)
                End If
                p.PgType = NpgsqlDbType.Bytea
            Case &H22                                                                          ' IMAGE
                I32()
                Dim n = I32()
                If n >= 0 Then v = Take(n)
                p.PgType = NpgsqlDbType.Bytea
            Case Else
                ' Types not listed here, such as XML, sql_variant, user-defined and table-valued
                ' parameters, throw in this stub, whereas SQL Server accepts them.
                Throw New NotSupportedException("parameter type 0x" & type.ToString("X2") & " is not supported")
        End Select
        p.Value = If(v, DBNull.Value)
        Return p
    End Function

    Private Function DateTimeValue(n As Integer) As Date
        If n = 4 Then
            Dim days = U16(), mins = U16()
            Return New Date(1900, 1, 1).AddDays(days).AddMinutes(mins)
        End If
        Dim d = I32()
        Dim t = CUInt(I32() And &HFFFFFFFFL)
        Return New Date(1900, 1, 1).AddDays(d).AddTicks(CLng(Math.Round(t * TimeSpan.TicksPerSecond / 300.0)))
    End Function

    Private Function MoneyValue(n As Integer) As Decimal
        If n = 4 Then Return I32() / 10000D
        Dim hi = CLng(I32()), lo = CLng(CUInt(I32() And &HFFFFFFFFL))
        Return ((hi << 32) Or lo) / 10000D
    End Function
End Class
