' Part of the SQL Server stand-in: writes TDS tokens and reads the parameters of RPC requests.
Imports System.IO
Imports System.Numerics
Imports System.Text
Imports NpgsqlTypes

Public Class TokenWriter
    Private ReadOnly ms As New MemoryStream

    Public Sub U8(v As Integer)
        ms.WriteByte(CByte(v And &HFF))
    End Sub

    Public Sub U16(v As Integer)
        U8(v) : U8(v >> 8)
    End Sub

    Public Sub U16BE(v As Integer)
        U8(v >> 8) : U8(v)
    End Sub

    Public Sub I32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    Public Sub I64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    Public Sub Bytes(b As Byte())
        ms.Write(b, 0, b.Length)
    End Sub

    Public Sub BVarchar(s As String)
        U8(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>A value of a MAX type: total length, one chunk, the terminator; Nothing is NULL.</summary>
    Public Sub Plp(data As Byte())
        If data Is Nothing Then
            I64(-1)
            Return
        End If
        I64(data.Length)
        If data.Length > 0 Then I32(data.Length) : Bytes(data)
        I32(0)
    End Sub

    Public Sub Done(status As Integer, count As Long, Optional token As Integer = &HFD)
        U8(token) : U16(status) : U16(&HC1) : I64(count)
    End Sub

    Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        U8(&HE3) : U16(3 + 2 * (newValue.Length + oldValue.Length))
        U8(type) : BVarchar(newValue) : BVarchar(oldValue)
    End Sub

    Public Sub EnvChangeBytes(type As Integer, newValue As Byte(), oldValue As Byte())
        U8(&HE3) : U16(3 + newValue.Length + oldValue.Length)
        U8(type) : U8(newValue.Length) : Bytes(newValue) : U8(oldValue.Length) : Bytes(oldValue)
    End Sub

    Public Sub ErrorToken(number As Integer, severity As Integer, text As String)
        Dim server As String = "SqlServer"
        ' Each error token carries state 1, line number 1, the server name "SqlServer" and no
        ' procedure name. SQL Server sends the error's real state, the line it happened on and its
        ' own instance name.
        U8(&HAA) : U16(4 + 1 + 1 + 2 + text.Length * 2 + 1 + server.Length * 2 + 1 + 4)
        I32(number) : U8(1) : U8(severity)
        U16(text.Length) : Bytes(Encoding.Unicode.GetBytes(text))
        BVarchar(server) : U8(0) : I32(1)
    End Sub

    Public Function ToArray() As Byte()
        Return ms.ToArray()
    End Function
End Class

Public Class RpcParam
    Public Name As String
    Public Value As Object
    Public Type As NpgsqlDbType
    Public NotSupplied As Boolean
End Class

Public Class RpcReader
    Private ReadOnly msg As Byte()
    Public Position As Integer

    Public Sub New(msg As Byte(), position As Integer)
        Me.msg = msg
        Me.Position = position
    End Sub

    Public Function U8() As Integer
        Position += 1
        Return msg(Position - 1)
    End Function

    Public Function U16() As Integer
        Position += 2
        Return BitConverter.ToUInt16(msg, Position - 2)
    End Function

    Public Function Take(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(msg, Position, b, 0, n)
        Position += n
        Return b
    End Function

    Public Function Chars(n As Integer) As String
        Return Encoding.Unicode.GetString(Take(n * 2))
    End Function

    ''' <summary>Reads a parameter: its name, status, TYPE_INFO and value.</summary>
    Public Function Param() As RpcParam
        Dim p As New RpcParam
        p.Name = Chars(U8())
        p.NotSupplied = (U8() And &H2) <> 0
        Dim type As Integer = U8()
        Dim maxLength As Integer = 0, scale As Integer = 0
        Dim isText As Boolean = False
        Select Case type
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : maxLength = U8()
            Case &H6A, &H6C : maxLength = U8() : U8() : scale = U8()
            Case &H29, &H2A, &H2B : scale = U8()
            Case &HE7, &HEF, &HA7, &HAF : maxLength = U16() : Take(5) : isText = True
            Case &HA5, &HAD : maxLength = U16()
            Case &H63, &H23 : Position += 4 : Take(5) : isText = True
            Case &H22 : Position += 4
        End Select
        Dim data As Byte()
        If maxLength = &HFFFF AndAlso type <> &H26 Then
            data = ReadPlp()
        ElseIf type = &HE7 OrElse type = &HEF OrElse type = &HA7 OrElse type = &HAF OrElse type = &HA5 OrElse type = &HAD Then
            Dim n As Integer = U16()
            data = If(n = &HFFFF, Nothing, Take(n))
        ElseIf type = &H63 OrElse type = &H23 OrElse type = &H22 Then
            Dim n As Long = BitConverter.ToUInt32(Take(4), 0)
            data = If(n = &HFFFFFFFFL, Nothing, Take(CInt(n)))
        Else
            Dim n As Integer = U8()
            data = If(n = 0, Nothing, Take(n))
        End If
        p.Value = Decode(type, scale, data, p.Type)
        Return p
    End Function

    Private Function ReadPlp() As Byte()
        Dim total As ULong = BitConverter.ToUInt64(Take(8), 0)
        If total = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n As Integer = BitConverter.ToInt32(Take(4), 0)
            If n = 0 Then Exit Do
            ms.Write(msg, Position, n)
            Position += n
        Loop
        Return ms.ToArray()
    End Function

    ''' <summary>
    ''' A parameter type that has no case below throws NotSupportedException, so the whole request
    ''' fails. SQL Server accepts parameters of every TDS type.
    ''' </summary>
    Private Shared Function Decode(type As Integer, scale As Integer, data As Byte(), ByRef pgType As NpgsqlDbType) As Object
        Select Case type
            Case &HE7, &HEF, &H63
                pgType = NpgsqlDbType.Unknown
                Return If(data Is Nothing, Nothing, Encoding.Unicode.GetString(data))
            Case &HA7, &HAF, &H23
                pgType = NpgsqlDbType.Unknown
                Return If(data Is Nothing, Nothing, Encoding.Latin1.GetString(data))
            Case &HA5, &HAD, &H22
                pgType = NpgsqlDbType.Bytea
                Return data
            Case &H26
                pgType = NpgsqlDbType.Bigint
                If data Is Nothing Then Return Nothing
                Select Case data.Length
                    Case 1 : Return CLng(data(0))
                    Case 2 : Return CLng(BitConverter.ToInt16(data, 0))
                    Case 4 : pgType = NpgsqlDbType.Integer : Return BitConverter.ToInt32(data, 0)
                    Case Else : Return BitConverter.ToInt64(data, 0)
                End Select
            Case &H68
                pgType = NpgsqlDbType.Boolean
                Return If(data Is Nothing, Nothing, CObj(data(0) <> 0))
            Case &H6D
                pgType = NpgsqlDbType.Double
                If data Is Nothing Then Return Nothing
                Return If(data.Length = 4, CDbl(BitConverter.ToSingle(data, 0)), BitConverter.ToDouble(data, 0))
            Case &H28
                pgType = NpgsqlDbType.Date
                If data Is Nothing Then Return Nothing
                Return Date.MinValue.AddDays(data(0) Or (CInt(data(1)) << 8) Or (CInt(data(2)) << 16))
            Case &H6F
                pgType = NpgsqlDbType.Timestamp
                If data Is Nothing Then Return Nothing
                If data.Length = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(data, 0)).AddMinutes(BitConverter.ToUInt16(data, 2))
                Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(data, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(data, 4) / 0.3))
            Case &H2A
                pgType = NpgsqlDbType.Timestamp
                If data Is Nothing Then Return Nothing
                Dim timeLength As Integer = data.Length - 3
                Dim time(7) As Byte
                Array.Copy(data, time, timeLength)
                Dim units As Long = BitConverter.ToInt64(time, 0)
                Dim days As Integer = data(timeLength) Or (CInt(data(timeLength + 1)) << 8) Or (CInt(data(timeLength + 2)) << 16)
                Return Date.MinValue.AddDays(days).AddTicks(units * CLng(Math.Pow(10, 7 - scale)))
            Case &H6A, &H6C
                pgType = NpgsqlDbType.Numeric
                If data Is Nothing Then Return Nothing
                Dim magnitude(data.Length - 1) As Byte
                Array.Copy(data, 1, magnitude, 0, data.Length - 1)
                Dim unscaled As New BigInteger(magnitude)
                Dim value As Decimal = CDec(unscaled) / CDec(Math.Pow(10, scale))
                Return If(data(0) = 0, -value, value)
            Case Else
                Throw New NotSupportedException($"parameter type 0x{type:X2}")
        End Select
    End Function
End Class
