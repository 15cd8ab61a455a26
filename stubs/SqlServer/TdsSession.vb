' Part of the SQL Server stand-in: one client session. Reads TDS messages (PRELOGIN, LOGIN7,
' SQL batches, sp_executesql RPC calls, transaction manager requests), runs their SQL on its own
' PostgreSQL connection and answers with TDS tokens.
Imports System.IO
Imports System.Numerics
Imports System.Text
Imports Npgsql
Imports NpgsqlTypes

Public Class TdsSession
    Implements IDisposable

    Private Const PKT_BATCH As Byte = &H1, PKT_RPC As Byte = &H3, PKT_REPLY As Byte = &H4,
        PKT_ATTENTION As Byte = &H6, PKT_TRANS As Byte = &HE, PKT_LOGIN7 As Byte = &H10, PKT_PRELOGIN As Byte = &H12
    Private Const DONE_MORE As Integer = &H1, DONE_ERROR As Integer = &H2, DONE_COUNT As Integer = &H10, DONE_ATTN As Integer = &H20
    ' SQL_Latin1_General_CP1_CI_AS
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly CreateLock As New Object

    Private ReadOnly net As Stream
    Private packetSize As Integer = 4096
    Private packetId As Byte
    Private pg As NpgsqlConnection
    Private inTransaction As Boolean
    Private transactionId As Long

    Public Sub New(net As Stream)
        Me.net = net
    End Sub

    Public Sub Run()
        Do
            Dim type As Byte, status As Byte
            Dim msg As Byte() = ReadMessage(type, status)
            If msg Is Nothing Then Exit Do
            ' RESETCONNECTION: a pooled connection is handed to a new user of it.
            If (status And &H18) <> 0 AndAlso inTransaction Then EndTransaction("ROLLBACK")
            Select Case type
                Case PKT_PRELOGIN : SendPrelogin()
                Case PKT_LOGIN7 : If Not Login(msg) Then Exit Do
                Case PKT_BATCH : Batch(msg)
                Case PKT_RPC : Rpc(msg)
                Case PKT_TRANS : TransactionRequest(msg)
                ' Requests are read and answered one at a time, so an attention is acknowledged
                ' only after the request before it has run to completion and its results have been
                ' sent. SQL Server stops the running batch instead.
                Case PKT_ATTENTION
                    Dim w As New TokenWriter
                    w.Done(DONE_ATTN, 0)
                    Send(w)
            End Select
        Loop
    End Sub

#Region "Packets"

    Private Function ReadExactly(count As Integer) As Byte()
        Dim buf(count - 1) As Byte
        Dim got As Integer = 0
        While got < count
            Dim n As Integer = net.Read(buf, got, count - got)
            If n <= 0 Then Return Nothing
            got += n
        End While
        Return buf
    End Function

    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim msg As New MemoryStream
        Do
            Dim header As Byte() = ReadExactly(8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            status = status Or header(1)
            Dim length As Integer = header(2) * 256 + header(3)
            Dim payload As Byte() = ReadExactly(length - 8)
            If payload Is Nothing Then Return Nothing
            msg.Write(payload, 0, payload.Length)
            If (header(1) And 1) <> 0 Then Exit Do
        Loop
        Return msg.ToArray()
    End Function

    Private Sub Send(w As TokenWriter)
        Dim data As Byte() = w.ToArray()
        Dim pos As Integer = 0
        Do
            Dim n As Integer = Math.Min(packetSize - 8, data.Length - pos)
            Dim last As Boolean = pos + n >= data.Length
            Dim header As Byte() = {PKT_REPLY, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 51, packetId, 0}
            packetId = CByte((packetId + 1) And &HFF)
            net.Write(header, 0, 8)
            net.Write(data, pos, n)
            pos += n
            If last Then Exit Do
        Loop
        net.Flush()
    End Sub

#End Region

#Region "Login"

    Private Sub SendPrelogin()
        ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS, then the terminator.
        Dim w As New TokenWriter
        Dim options As Byte()() = {
            New Byte() {16, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim offset As Integer = options.Length * 5 + 1
        For i As Integer = 0 To options.Length - 1
            w.U8(i) : w.U16BE(offset) : w.U16BE(options(i).Length)
            offset += options(i).Length
        Next
        w.U8(&HFF)
        For Each o In options
            w.Bytes(o)
        Next
        Send(w)
    End Sub

    ''' <summary>
    ''' The LOGINACK always names TDS 7.4 and the collation sent is fixed, whatever the LOGIN7 asked
    ''' for. SQL Server negotiates the version and reports the database's own collation. The user
    ''' and password are not checked here but are handed to PostgreSQL.
    ''' </summary>
    Private Function Login(msg As Byte()) As Boolean
        Dim field = Function(pos As Integer) Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, pos), BitConverter.ToUInt16(msg, pos + 2) * 2)
        packetSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(msg, 8)))
        Dim user As String = field(40)
        Dim pwOffset As Integer = BitConverter.ToUInt16(msg, 44)
        Dim pw(BitConverter.ToUInt16(msg, 46) * 2 - 1) As Byte
        For i As Integer = 0 To pw.Length - 1
            Dim b As Integer = msg(pwOffset + i) Xor &HA5
            pw(i) = CByte(((b << 4) Or (b >> 4)) And &HFF)
        Next
        Dim password As String = Encoding.Unicode.GetString(pw)
        Dim database As String = field(68)
        If database = "" Then database = "postgres"

        Dim w As New TokenWriter
        Try
            pg = OpenDatabase(user, password, database)
        Catch ex As PostgresException When ex.SqlState.StartsWith("28")
            w.ErrorToken(18456, 14, $"Login failed for user '{user}'.")
            w.Done(DONE_ERROR, 0)
            Send(w)
            Return False
        Catch ex As Exception
            Console.WriteLine($"login to {database}: {ex.Message}")
            w.ErrorToken(4060, 11, $"Cannot open database ""{database}"" requested by the login. {ex.Message}")
            w.Done(DONE_ERROR, 0)
            Send(w)
            Return False
        End Try

        ' The old database name is always "master", whatever the client was connected to before.
        w.EnvChange(1, database, "master")
        w.U8(&HE3) : w.U16(3 + Collation.Length) : w.U8(7) : w.U8(Collation.Length) : w.Bytes(Collation) : w.U8(0)
        Dim prog As String = "Microsoft SQL Server"
        w.U8(&HAD) : w.U16(1 + 4 + 1 + prog.Length * 2 + 4)
        w.U8(1) : w.Bytes({&H74, 0, 0, &H4}) : w.BVarchar(prog) : w.Bytes({16, 0, 7, 208})
        w.EnvChange(4, packetSize.ToString(), "4096")
        w.Done(0, 0)
        Send(w)
        Return True
    End Function

    ''' <summary>
    ''' Logs in to PostgreSQL with the client's user and password; a database that PostgreSQL
    ''' lacks is made from its script first.
    ''' </summary>
    Private Shared Function OpenDatabase(user As String, password As String, database As String) As NpgsqlConnection
        Try
            Return Connect(user, password, database)
        Catch ex As PostgresException When ex.SqlState = "3D000"
            Dim script As String = FindScript(database & ".sql")
            If script Is Nothing Then Throw
            SyncLock CreateLock
                Try
                    Return Connect(user, password, database)
                Catch ex2 As PostgresException When ex2.SqlState = "3D000"
                End Try
                OnPostgres(user, password, $"CREATE DATABASE ""{database.ToLowerInvariant()}""")
                Try
                    Dim conn = Connect(user, password, database)
                    RunScript(conn, TSql.Prelude)
                    RunScript(conn, File.ReadAllText(script))
                    Dim data As String = FindScript(database & ".data.sql")
                    If data IsNot Nothing Then RunScript(conn, File.ReadAllText(data))
                    Return conn
                Catch
                    NpgsqlConnection.ClearAllPools()
                    OnPostgres(user, password, $"DROP DATABASE ""{database.ToLowerInvariant()}"" WITH (FORCE)")
                    Throw
                End Try
            End SyncLock
        End Try
    End Function

    Private Shared Sub OnPostgres(user As String, password As String, sql As String)
        Using admin = Connect(user, password, "postgres"), cmd As New NpgsqlCommand(sql, admin)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function Connect(user As String, password As String, database As String) As NpgsqlConnection
        Dim csb As New NpgsqlConnectionStringBuilder With {
            .Host = PgHost, .Port = PgPort, .Username = user, .Password = password,
            .Database = database.ToLowerInvariant(), .Options = "-c DateStyle=ISO,MDY"}
        Dim conn As New NpgsqlConnection(csb.ConnectionString)
        conn.Open()
        Return conn
    End Function

    Private Shared Function FindScript(name As String) As String
        For Each d In ScriptDirs
            For Each f In Directory.GetFiles(d, "*.sql")
                If String.Equals(Path.GetFileName(f), name, StringComparison.OrdinalIgnoreCase) Then Return f
            Next
        Next
        Return Nothing
    End Function

    Private Shared Sub RunScript(conn As NpgsqlConnection, script As String)
        For Each part In TSql.SplitBatches(script)
            Using cmd As New NpgsqlCommand(TSql.Translate(part, True), conn)
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

#End Region

#Region "Requests"

    Private Shared Function SkipAllHeaders(msg As Byte()) As Integer
        Return CInt(BitConverter.ToUInt32(msg, 0))
    End Function

    Private Sub Batch(msg As Byte())
        Dim start As Integer = SkipAllHeaders(msg)
        Execute(Encoding.Unicode.GetString(msg, start, msg.Length - start), New List(Of NpgsqlParameter), False)
    End Sub

    Private Sub Rpc(msg As Byte())
        Dim r As New RpcReader(msg, SkipAllHeaders(msg))
        Dim nameLength As Integer = r.U16()
        Dim proc As String = If(nameLength = &HFFFF, If(r.U16() = 10, "sp_executesql", "?"), r.Chars(nameLength))
        r.U16() ' option flags
        Dim values As New List(Of RpcParam)
        While r.Position < msg.Length
            values.Add(r.Param())
        End While
        ' sp_executesql, by name or by procedure id 10, is the only procedure that is run. Any
        ' other procedure gets error 2812, while SQL Server would run it.
        If Not proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse values.Count = 0 Then
            SendError(2812, $"Could not find stored procedure '{proc}'.", True)
            Return
        End If
        Dim statement As String = CStr(values(0).Value)
        Dim declaration As String = If(values.Count > 1, CStr(values(1).Value), "")
        Dim parameters As New List(Of NpgsqlParameter)
        For Each p In values.Skip(2)
            If p.NotSupplied Then
                SendError(8178, $"The parameterized query '({declaration}){statement}' expects the parameter '{p.Name}', which was not supplied.", True)
                Return
            End If
            parameters.Add(New NpgsqlParameter(p.Name.TrimStart("@"c), p.Type) With {.Value = If(p.Value, DBNull.Value)})
        Next
        Execute(statement, parameters, True)
    End Sub

    Private Sub TransactionRequest(msg As Byte())
        Dim w As New TokenWriter
        Try
            ' Only begin, commit and rollback take any action. Any other transaction manager
            ' request gets a plain DONE and does nothing, and a begin ignores the isolation level
            ' it carries. SQL Server acts on each of these.
            Select Case BitConverter.ToUInt16(msg, SkipAllHeaders(msg))
                Case 5 ' begin
                    If Not inTransaction Then Exec("BEGIN")
                    inTransaction = True
                    transactionId += 1
                    w.EnvChangeBytes(8, BitConverter.GetBytes(transactionId), {})
                Case 7 ' commit
                    EndTransaction("COMMIT")
                    w.EnvChangeBytes(9, {}, BitConverter.GetBytes(transactionId))
                Case 8 ' rollback
                    EndTransaction("ROLLBACK")
                    w.EnvChangeBytes(10, {}, BitConverter.GetBytes(transactionId))
            End Select
            w.Done(0, 0)
            Send(w)
        Catch ex As Exception
            SendError(50000, ex.Message, False)
        End Try
    End Sub

    Private Sub EndTransaction(sql As String)
        inTransaction = False
        Exec(sql)
    End Sub

    Private Sub Exec(sql As String)
        Using cmd As New NpgsqlCommand(sql, pg)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the SQL and sends each result set, then the rows that it changed.
    ''' </summary>
    Private Sub Execute(sql As String, parameters As List(Of NpgsqlParameter), rpc As Boolean)
        TSql.LearnNames(sql)
        Dim w As New TokenWriter
        Try
            RunInto(w, TSql.Translate(sql, False), parameters, rpc)
        Catch ex As PostgresException When ex.SqlState = "22P02" AndAlso ex.MessageText.EndsWith(": """"") AndAlso Not inTransaction
            ' SQL Server converts '' to 0 where a number is wanted.
            w = New TokenWriter
            Try
                RunInto(w, TSql.Translate(sql, False).Replace("''", "'0'"), parameters, rpc)
            Catch ex2 As Exception
                SendError(50000, Message(ex2), rpc)
                Return
            End Try
        Catch ex As Exception
            ' Every execution error goes out as number 50000 with PostgreSQL's message text. SQL
            ' Server sends each error's own number.
            SendError(50000, Message(ex), rpc)
            Return
        End Try
        Send(w)
    End Sub

    Private Sub RunInto(w As TokenWriter, sql As String, parameters As List(Of NpgsqlParameter), rpc As Boolean)
        Dim affected As Integer
        Using cmd As New NpgsqlCommand(sql, pg)
            For Each p In parameters
                cmd.Parameters.Add(p.Clone())
            Next
            Using rdr = cmd.ExecuteReader()
                Do
                    If rdr.FieldCount > 0 Then WriteResult(w, rdr, rpc)
                Loop While rdr.NextResult()
                affected = rdr.RecordsAffected
            End Using
        End Using
        Dim status As Integer = If(affected >= 0, DONE_COUNT, 0)
        If rpc Then
            w.U8(&H79) : w.I32(0)
            w.Done(status, Math.Max(affected, 0), &HFE)
        Else
            w.Done(status, Math.Max(affected, 0))
        End If
    End Sub

    Private Shared Function Message(ex As Exception) As String
        Dim pgEx = TryCast(ex, PostgresException)
        Return If(pgEx IsNot Nothing, pgEx.MessageText, ex.Message)
    End Function

    Private Sub SendError(number As Integer, text As String, rpc As Boolean)
        Dim w As New TokenWriter
        w.ErrorToken(number, 16, text)
        w.Done(DONE_ERROR, 0, If(rpc, &HFE, &HFD))
        Send(w)
    End Sub

#End Region

#Region "Result sets"

    Private Enum ColumnKind
        Int
        Bit
        Text
        DateOnly
        DateTime
        Dec
        Float
        Binary
    End Enum

    Private Sub WriteResult(w As TokenWriter, rdr As NpgsqlDataReader, rpc As Boolean)
        Dim n As Integer = rdr.FieldCount
        Dim kinds(n - 1) As ColumnKind
        Dim sizes(n - 1) As Integer
        For i As Integer = 0 To n - 1
            Select Case rdr.GetDataTypeName(i)
                Case "smallint", "integer" : kinds(i) = ColumnKind.Int : sizes(i) = 4
                Case "bigint" : kinds(i) = ColumnKind.Int : sizes(i) = 8
                Case "boolean" : kinds(i) = ColumnKind.Bit
                Case "date" : kinds(i) = ColumnKind.DateOnly
                Case "numeric" : kinds(i) = ColumnKind.Dec
                Case "real", "double precision" : kinds(i) = ColumnKind.Float
                Case "bytea" : kinds(i) = ColumnKind.Binary
                Case Else
                    ' PostgreSQL types that are not listed above, apart from timestamps, are sent
                    ' as strings.
                    kinds(i) = If(rdr.GetDataTypeName(i).StartsWith("timestamp"), ColumnKind.DateTime, ColumnKind.Text)
            End Select
        Next
        Dim rows As New List(Of Object())
        While rdr.Read()
            Dim row(n - 1) As Object
            For i As Integer = 0 To n - 1
                If rdr.IsDBNull(i) Then
                    row(i) = Nothing
                ElseIf kinds(i) = ColumnKind.Text Then
                    row(i) = rdr.GetValue(i).ToString()
                ElseIf kinds(i) = ColumnKind.DateOnly Then
                    row(i) = rdr.GetDateTime(i)
                Else
                    row(i) = rdr.GetValue(i)
                End If
                If row(i) Is Nothing Then Continue For
                If kinds(i) = ColumnKind.Dec Then sizes(i) = Math.Max(sizes(i), (Decimal.GetBits(CDec(row(i)))(3) >> 16) And &HFF)
                If kinds(i) = ColumnKind.Text AndAlso CStr(row(i)).Length > 4000 Then sizes(i) = -1
            Next
            rows.Add(row)
        End While

        w.U8(&H81) : w.U16(n)
        For i As Integer = 0 To n - 1
            ' Every column is sent with user type 0 and with the nullable flag set. SQL Server
            ' reports each column's real nullability.
            w.I32(0) : w.U16(1)
            Select Case kinds(i)
                Case ColumnKind.Int : w.U8(&H26) : w.U8(sizes(i))
                Case ColumnKind.Bit : w.U8(&H68) : w.U8(1)
                Case ColumnKind.DateOnly : w.U8(&H28)
                Case ColumnKind.DateTime : w.U8(&H6F) : w.U8(8)
                ' Precision is always 38 and scale is the largest scale found in this result's
                ' values. SQL Server reports the column's declared precision and scale.
                Case ColumnKind.Dec : w.U8(&H6A) : w.U8(17) : w.U8(38) : w.U8(sizes(i))
                Case ColumnKind.Float : w.U8(&H6D) : w.U8(8)
                Case ColumnKind.Binary : w.U8(&HA5) : w.U16(&HFFFF)
                ' Text columns are always nvarchar(4000), or nvarchar(max) when any value is
                ' longer than 4000 characters, whatever type the column was declared with.
                Case ColumnKind.Text : w.U8(&HE7) : w.U16(If(sizes(i) = -1, &HFFFF, 8000)) : w.Bytes(Collation)
            End Select
            w.BVarchar(TSql.Spelling(rdr.GetName(i)))
        Next
        For Each row In rows
            w.U8(&HD1)
            For i As Integer = 0 To n - 1
                WriteValue(w, kinds(i), sizes(i), row(i))
            Next
        Next
        w.Done(DONE_MORE Or DONE_COUNT, rows.Count, If(rpc, &HFF, &HFD))
    End Sub

    Private Shared Sub WriteValue(w As TokenWriter, kind As ColumnKind, size As Integer, v As Object)
        Select Case kind
            Case ColumnKind.Int
                If v Is Nothing Then w.U8(0) Else If size = 8 Then w.U8(8) : w.I64(CLng(v)) Else w.U8(4) : w.I32(CInt(v))
            Case ColumnKind.Bit
                If v Is Nothing Then w.U8(0) Else w.U8(1) : w.U8(If(CBool(v), 1, 0))
            Case ColumnKind.Float
                If v Is Nothing Then w.U8(0) Else w.U8(8) : w.Bytes(BitConverter.GetBytes(CDbl(v)))
            Case ColumnKind.DateOnly
                If v Is Nothing Then
                    w.U8(0)
                Else
                    Dim days As Integer = CInt((CDate(v).Date - Date.MinValue).TotalDays)
                    w.U8(3) : w.Bytes(BitConverter.GetBytes(days).Take(3).ToArray())
                End If
            Case ColumnKind.DateTime
                If v Is Nothing Then
                    w.U8(0)
                Else
                    Dim d As Date = CDate(v)
                    Dim ticks As Long = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                    Dim days As Integer = CInt((d.Date - New Date(1900, 1, 1)).TotalDays)
                    If ticks >= 25920000 Then ticks -= 25920000 : days += 1
                    w.U8(8) : w.I32(days) : w.I32(CInt(ticks))
                End If
            Case ColumnKind.Dec
                If v Is Nothing Then
                    w.U8(0)
                Else
                    Dim unscaled As BigInteger = New BigInteger(Decimal.Truncate(CDec(v) * CDec(Math.Pow(10, size))))
                    Dim magnitude As Byte() = BigInteger.Abs(unscaled).ToByteArray()
                    Dim digits(15) As Byte
                    Array.Copy(magnitude, digits, Math.Min(16, magnitude.Length))
                    w.U8(17) : w.U8(If(unscaled.Sign < 0, 0, 1)) : w.Bytes(digits)
                End If
            Case ColumnKind.Binary
                w.Plp(If(v Is Nothing, Nothing, CType(v, Byte())))
            Case ColumnKind.Text
                Dim data As Byte() = If(v Is Nothing, Nothing, Encoding.Unicode.GetBytes(CStr(v)))
                If size = -1 Then
                    w.Plp(data)
                ElseIf data Is Nothing Then
                    w.U16(&HFFFF)
                Else
                    w.U16(data.Length) : w.Bytes(data)
                End If
        End Select
    End Sub

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        If pg IsNot Nothing Then pg.Dispose()
    End Sub
End Class
