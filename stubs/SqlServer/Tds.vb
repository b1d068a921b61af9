' Stand-in for Microsoft SQL Server: answers the program's SqlClient over TDS and hands the work to
' PostgreSQL. This file frames TDS packets and writes the reply tokens (MS-TDS 7.4).
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

''' <summary>What a result column is sent as.</summary>
Public Enum ColKind
    Bit
    Int4
    Int8
    Float
    DateTime
    NVarChar
    NVarCharMax
End Enum

''' <summary>Reads whole TDS messages from the client and writes replies split into packets.</summary>
Public Class TdsStream
    Private ReadOnly _net As NetworkStream
    Public PacketSize As Integer = 4096

    Public Sub New(s As NetworkStream)
        _net = s
    End Sub

    ''' <summary>Reads one message up to EOM. Returns Nothing when the client has gone.</summary>
    Public Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream()
        Dim first = True
        Do
            Dim hdr = ReadExact(8)
            If hdr Is Nothing Then Return Nothing
            Dim len = (CInt(hdr(2)) << 8) Or hdr(3)
            Dim body = ReadExact(len - 8)
            If body Is Nothing Then Return Nothing
            If first Then type = hdr(0) : status = hdr(1) : first = False
            ms.Write(body, 0, body.Length)
            If (hdr(1) And 1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    Private Function ReadExact(n As Integer) As Byte()
        Dim buf(n - 1) As Byte
        Dim got = 0
        While got < n
            Dim r As Integer
            Try
                r = _net.Read(buf, got, n - got)
            Catch ex As IOException
                Return Nothing
            End Try
            If r <= 0 Then Return Nothing
            got += r
        End While
        Return buf
    End Function

    ''' <summary>Sends a reply message as packets of type 4 (tabular result).</summary>
    Public Sub Send(data As Byte(), Optional type As Byte = 4)
        Dim max = PacketSize - 8
        Dim pos = 0
        Dim id As Byte = 1
        Do
            Dim n = Math.Min(max, data.Length - pos)
            Dim last = pos + n >= data.Length
            Dim pkt(n + 7) As Byte
            pkt(0) = type
            pkt(1) = CByte(If(last, 1, 0))
            pkt(2) = CByte((n + 8) >> 8)
            pkt(3) = CByte((n + 8) And &HFF)
            ' Bytes 4 and 5, the server process ID, stay zero in every packet, whereas SQL Server
            ' puts the session's SPID there.
            pkt(6) = id
            Buffer.BlockCopy(data, pos, pkt, 8, n)
            _net.Write(pkt, 0, pkt.Length)
            pos += n
            id = CByte((id + 1) And &HFF)
            If last Then Exit Do
        Loop
    End Sub
End Class

''' <summary>Builds a reply out of TDS tokens.</summary>
Public Class TokenWriter
    Public ReadOnly Buf As New MemoryStream()
    Private ReadOnly _w As BinaryWriter

    ''' <summary>
    ''' This one fixed collation is sent for the database and for every text column, whatever
    ''' PostgreSQL uses, whereas SQL Server sends each column's own collation.
    ''' </summary>
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub New()
        _w = New BinaryWriter(Buf, Encoding.Unicode)
    End Sub

    Public ReadOnly Property Length As Long
        Get
            Return Buf.Length
        End Get
    End Property

    Public Function ToArray() As Byte()
        Return Buf.ToArray()
    End Function

    Public Sub U8(v As Integer)
        _w.Write(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        _w.Write(CUShort(v And &HFFFF))
    End Sub
    Public Sub I32(v As Integer)
        _w.Write(v)
    End Sub
    Public Sub I64(v As Long)
        _w.Write(v)
    End Sub
    Public Sub Bytes(b As Byte())
        _w.Write(b)
    End Sub
    ''' <summary>B_VARCHAR: length in characters as one byte, then UCS-2.</summary>
    Public Sub BStr(s As String)
        U8(s.Length)
        _w.Write(Encoding.Unicode.GetBytes(s))
    End Sub
    ''' <summary>US_VARCHAR: length in characters as two bytes, then UCS-2.</summary>
    Public Sub UStr(s As String)
        U16(s.Length)
        _w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>Writes a token whose body length precedes it as two bytes.</summary>
    Private Sub Sized(token As Integer, body As Action(Of TokenWriter))
        Dim t As New TokenWriter()
        body(t)
        U8(token)
        U16(CInt(t.Length))
        Bytes(t.ToArray())
    End Sub

    Public Sub EnvString(type As Integer, newValue As String, oldValue As String)
        Sized(&HE3, Sub(t)
                        t.U8(type) : t.BStr(newValue) : t.BStr(oldValue)
                    End Sub)
    End Sub

    Public Sub EnvBytes(type As Integer, newValue As Byte(), oldValue As Byte())
        Sized(&HE3, Sub(t)
                        t.U8(type)
                        t.U8(newValue.Length) : t.Bytes(newValue)
                        t.U8(oldValue.Length) : t.Bytes(oldValue)
                    End Sub)
    End Sub

    Public Sub LoginAck()
        Sized(&HAD, Sub(t)
                        t.U8(1)
                        t.Bytes({&H74, 0, 0, 4})
                        t.BStr("Microsoft SQL Server")
                        t.Bytes({15, 0, &H7, &HD0})
                    End Sub)
    End Sub

    Public Sub Message(isError As Boolean, number As Integer, text As String, severity As Integer)
        If text.Length > 4000 Then text = text.Substring(0, 4000)
        Sized(If(isError, &HAA, &HAB), Sub(t)
                                           t.I32(number) : t.U8(1) : t.U8(severity)
                                           ' The server name is fixed, the procedure name is
                                           ' always empty and the line number is always 1, whereas
                                           ' SQL Server reports the real server, procedure and
                                           ' line of the error.
                                           t.UStr(text) : t.BStr("QUAREVIK") : t.BStr("") : t.I32(1)
                                       End Sub)
    End Sub

    Public Const DoneMore As Integer = 1, DoneError As Integer = 2, DoneCount As Integer = &H10

    Public Sub Done(token As Integer, status As Integer, curCmd As Integer, rows As Long)
        U8(token) : U16(status) : U16(curCmd) : I64(rows)
    End Sub

    Public Sub ReturnStatus(v As Integer)
        U8(&H79) : I32(v)
    End Sub

    ''' <summary>
    ''' Column descriptions. A column known to hold no NULL goes as the fixed-length type (INT4, BIT,
    ''' FLT8, DATETIME, INT8): SqlClient reads a nullable type without its nullable flag as fixed.
    ''' </summary>
    Public Sub ColMetadata(names As String(), kinds As ColKind(), notNull As Boolean(), identity As Boolean())
        U8(&H81)
        U16(names.Length)
        For i = 0 To names.Length - 1
            I32(0)          ' user type
            U16(If(notNull(i), 0, 1) Or &H8 Or If(identity(i), &H10, 0))
            Dim fixedType = notNull(i)
            Select Case kinds(i)
                Case ColKind.Bit : If fixedType Then U8(&H32) Else U8(&H68) : U8(1)
                Case ColKind.Int4 : If fixedType Then U8(&H38) Else U8(&H26) : U8(4)
                Case ColKind.Int8 : If fixedType Then U8(&H7F) Else U8(&H26) : U8(8)
                Case ColKind.Float : If fixedType Then U8(&H3E) Else U8(&H6D) : U8(8)
                Case ColKind.DateTime : If fixedType Then U8(&H3D) Else U8(&H6F) : U8(8)
                ' Every nvarchar column declares a fixed maximum of 8000 bytes, or MAX once a
                ' value exceeds 4000 characters, instead of the declared length of the source
                ' column that SQL Server reports.
                Case ColKind.NVarChar : U8(&HE7) : U16(8000) : Bytes(Collation)
                Case ColKind.NVarCharMax : U8(&HE7) : U16(&HFFFF) : Bytes(Collation)
            End Select
            BStr(names(i))
        Next
    End Sub

    ''' <summary>TABNAME: the tables of a browse-mode result.</summary>
    Public Sub TabName(tables As List(Of String))
        Sized(&HA4, Sub(t)
                        For Each name In tables
                            t.U8(1) : t.UStr(name)
                        Next
                    End Sub)
    End Sub

    ''' <summary>COLINFO: for each column its table (1-based, 0 for an expression), key bit and base name.</summary>
    Public Sub ColInfo(tableNums As Integer(), isKey As Boolean(), baseNames As String())
        Sized(&HA5, Sub(t)
                        For i = 0 To tableNums.Length - 1
                            t.U8(i + 1) : t.U8(tableNums(i))
                            t.U8(If(tableNums(i) = 0, &H4, 0) Or If(isKey(i), &H8, 0) Or If(baseNames(i) IsNot Nothing, &H20, 0))
                            If baseNames(i) IsNot Nothing Then t.BStr(baseNames(i))
                        Next
                    End Sub)
    End Sub

    Private Shared ReadOnly Epoch As New Date(1900, 1, 1)

    ''' <summary>A row; notNull columns go without the length byte of the nullable types.</summary>
    Public Sub Row(values As Object(), kinds As ColKind(), notNull As Boolean())
        U8(&HD1)
        For i = 0 To values.Length - 1
            Dim v = values(i)
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                Select Case kinds(i)
                    Case ColKind.NVarChar : U16(&HFFFF)
                    Case ColKind.NVarCharMax : I64(-1)
                    Case Else : U8(0)
                End Select
                Continue For
            End If
            Dim size = If(kinds(i) = ColKind.Bit, 1, If(kinds(i) = ColKind.Int4, 4, 8))
            If Not notNull(i) AndAlso kinds(i) <> ColKind.NVarChar AndAlso kinds(i) <> ColKind.NVarCharMax Then U8(size)
            Select Case kinds(i)
                Case ColKind.Bit : U8(If(CBool(v), 1, 0))
                Case ColKind.Int4 : I32(Convert.ToInt32(v))
                Case ColKind.Int8 : I64(Convert.ToInt64(v))
                Case ColKind.Float : _w.Write(Convert.ToDouble(v))
                Case ColKind.DateTime
                    Dim d = CDate(v)
                    Dim ticks = CLng(Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond))
                    Dim days = (d.Date - Epoch).Days
                    If ticks >= 300L * 86400 Then days += 1 : ticks = 0
                    I32(days) : I32(CInt(CUInt(ticks)))
                Case ColKind.NVarChar
                    Dim b = Encoding.Unicode.GetBytes(CStr(v))
                    U16(b.Length) : Bytes(b)
                Case ColKind.NVarCharMax
                    Dim b = Encoding.Unicode.GetBytes(CStr(v))
                    I64(b.Length)
                    If b.Length > 0 Then I32(b.Length) : Bytes(b)
                    I32(0)
            End Select
        Next
    End Sub
End Class
