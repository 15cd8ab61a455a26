' Stand-in for SQL Server, which can't be had here: listens on 127.0.0.1:1433, speaks TDS 7.4 as
' the program's System.Data.SqlClient uses it, and hands each session's T-SQL to PostgreSQL.
'
' Usage: SqlServer [--port 1433] [--pg-host 127.0.0.1] [--pg-port 5432] SCRIPTDIR...
' A database that PostgreSQL lacks is created at the first login to it, from the first
' SCRIPTDIR/<Database>.sql found (its T-SQL goes through the same translation), followed by
' SCRIPTDIR/<Database>.data.sql where there is one.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Public PgHost As String = "127.0.0.1"
    Public PgPort As Integer = 5432
    Public ScriptDirs As New List(Of String)

    Function Main(args As String()) As Integer
        Dim port As Integer = 1433
        Dim i As Integer = 0
        While i < args.Length
            Select Case args(i)
                Case "--port" : i += 1 : port = CInt(args(i))
                Case "--pg-host" : i += 1 : PgHost = args(i)
                Case "--pg-port" : i += 1 : PgPort = CInt(args(i))
                Case Else : ScriptDirs.Add(args(i))
            End Select
            i += 1
        End While

        ' The names of the schema scripts, so that result columns keep their spelling.
        For Each d In ScriptDirs
            For Each f In IO.Directory.GetFiles(d, "*.sql")
                TSql.LearnNames(IO.File.ReadAllText(f))
            Next
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}, PostgreSQL at {PgHost}:{PgPort}")
        While True
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() RunSession(client))
            t.IsBackground = True
            t.Start()
        End While
        Return 0
    End Function

    Private Sub RunSession(client As TcpClient)
        Try
            Using client
                client.NoDelay = True
                Using s As New TdsSession(client.GetStream())
                    s.Run()
                End Using
            End Using
        Catch ex As Exception
            Console.WriteLine("session ended: " & ex.Message)
        End Try
    End Sub
End Module
