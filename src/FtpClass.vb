' FtpEx speaks FTP over a control connection and, for each transfer, a passive-mode data
' connection. OpenConnection must succeed first, because it sets the text encoding and the
' connected flag that the other commands depend on. GetDirectory and GetFile follow the same path:
' GetPasvPort opens the data socket, the command goes out on the control stream, its preliminary
' reply is read, GetData drains the data socket, and the completion reply is read last. Listings
' are parsed line by line into FtpFile objects held by name in FtpFiles, and RecvFileList
' announces each refresh. Most failures are shown in a message box rather than thrown.
Imports System
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO

Public Class FtpEx
    '<< 상수
    Private Const PORT_NUM As Integer = 21
    ''' <summary>
    ''' Receive buffer size of the control connection; GetPasvPort gives the data connection 15000
    ''' instead.
    ''' </summary>
    Private Const BUFFER_SIZE As Integer = 4096
    Private Const DATA_END As String = vbCr

    '<< 변수
    Private m_strServer As String
    Private m_nPort As Integer
    Private m_strID As String
    Private m_strPassword As String
    ''' <summary>
    ''' Every constructor leaves this at 0, so a new instance asks for ASCII transfers until
    ''' TransferType is set.
    ''' </summary>
    Private m_nTransferType As Integer
    ''' <summary>
    ''' Set only after the 230 reply and cleared by Close; GetDirectory, GetFile and GetPasvPort do
    ''' nothing while it is False.
    ''' </summary>
    Private m_bConnected As Boolean

    ''' <summary>
    ''' Scratch buffer shared by every send and read: SendCommand and GetPasvPort replace it with
    ''' encoded command bytes, and RecvCommand and GetData re-dimension it before each read, so
    ''' these calls must not overlap.
    ''' </summary>
    Private m_Buffer(BUFFER_SIZE) As Byte

    ''' <summary>
    ''' Control connection, kept for the whole session; m_tcpData is replaced by each GetPasvPort
    ''' and closed after each transfer.
    ''' </summary>
    Private m_tcpCmd As TcpClient
    Private m_tcpData As TcpClient
    Private m_cmdStream As NetworkStream
    Private m_dataStream As NetworkStream

    ''' <summary>
    ''' Assigned in OpenConnection; SendCommand and RecvCommand use it for every byte, so neither
    ''' works before a connection attempt.
    ''' </summary>
    Private m_encKorean As System.Text.Encoding

    ''' <summary>
    ''' Replaced by a new empty collection on each OpenConnection and refilled by each listing that
    ''' GetDirectory parses.
    ''' </summary>
    Public m_FtpFiles As FtpFiles

    Private m_strResponse As String
    ''' <summary>
    ''' GetDirectory stores "/" for its default argument and the given path otherwise;
    ''' SetCurrentDirectory does not touch it.
    ''' </summary>
    Private m_strCurrentDirectory As String

    Public Enum TRANSFER_TYPE
        TRANSFER_ASCII = 0
        TRANSFER_BINARY
    End Enum

    Public Delegate Sub RecvFileListEventHandler(ByVal sender As FtpEx)
    ''' <summary>
    ''' Raised at the end of every GetDirectory call, also when nothing was listed, so a handler
    ''' cannot assume the file collection changed.
    ''' </summary>
    Public Event RecvFileList As RecvFileListEventHandler

    ''' <summary>
    ''' Leaves UserID and UserPassword unset, so they must be assigned before OpenConnection sends
    ''' USER and PASS.
    ''' </summary>
    Public Sub New(ByVal strServer As String, ByVal nPort As Integer)
        m_strServer = strServer
        m_nPort = nPort
        m_bConnected = False
    End Sub

    ''' <summary>
    ''' Uses the standard FTP control port.
    ''' </summary>
    Public Sub New(ByVal strServer As String, ByVal strID As String, ByVal strPassword As String)
        m_strServer = strServer
        m_nPort = PORT_NUM
        m_strID = strID
        m_strPassword = strPassword
        m_bConnected = False
    End Sub

    Public Sub New(ByVal strServer As String, ByVal nPort As Integer, ByVal strID As String, ByVal strPassword As String)
        m_strServer = strServer
        m_nPort = nPort
        m_strID = strID
        m_strPassword = strPassword
        m_bConnected = False
    End Sub

    Public Property Server() As String
        Get
            Return m_strServer
        End Get

        Set(ByVal value As String)
            m_strServer = value
        End Set
    End Property

    Public Property Port() As Integer
        Get
            Return m_nPort
        End Get
        Set(ByVal value As Integer)
            m_nPort = value
        End Set
    End Property

    Public Property UserID() As String
        Get
            Return m_strID
        End Get
        Set(ByVal value As String)
            m_strID = value
        End Set
    End Property

    Public Property UserPassword() As String
        Get
            Return m_strPassword
        End Get
        Set(ByVal value As String)
            m_strPassword = value
        End Set
    End Property

    ''' <summary>
    ''' Typed Integer rather than TRANSFER_TYPE, so any value is accepted; GetFile compares it with
    ''' TRANSFER_ASCII only.
    ''' </summary>
    Public Property TransferType() As Integer
        Get
            Return m_nTransferType
        End Get
        Set(ByVal value As Integer)
            m_nTransferType = value
        End Set
    End Property

    Public Property CurrentDirectory() As String
        Get
            Return m_strCurrentDirectory
        End Get
        Set(ByVal value As String)
            m_strCurrentDirectory = value
        End Set
    End Property

    Public Property CurrentDirectoryFiles() As FtpFiles
        Get
            Return m_FtpFiles
        End Get

        Set(ByVal value As FtpFiles)
            m_FtpFiles = value
        End Set
    End Property

    ''' <summary>
    ''' Logs in by expecting replies 220, 331 and 230 in turn. Any other code, or a reply shorter
    ''' than three characters, yields False and closes the connection again. If this instance is
    ''' already marked connected, it returns False without reconnecting.
    ''' </summary>
    Public Function OpenConnection() As Boolean
        If m_bConnected Then
            MsgBox("서버와 연결되어 있습니다.", MsgBoxStyle.Information, "알림")
            Return False
        End If

        Try
            ' Connects synchronously; an unreachable host throws here, which ends in the message
            ' box below with False returned.
            m_tcpCmd = New TcpClient(m_strServer, m_nPort)
            m_tcpCmd.ReceiveBufferSize = BUFFER_SIZE
            m_cmdStream = m_tcpCmd.GetStream()

            m_encKorean = System.Text.Encoding.GetEncoding(949)

            ' A fresh collection per session, so an earlier session's listing is dropped.
            m_FtpFiles = New FtpFiles

            ' 응답
            Dim sRecv As String
            sRecv = RecvCommand()
            If Not (sRecv.Substring(0, 3) = "220") Then
                ' Returning from inside Try still runs Finally, which closes the control socket
                ' because m_bConnected is still False.
                Return False
            End If


            ' The password is sent only after 331; a server that answers USER with 230 directly is
            ' treated as a failed login.
            SendCommand("USER " + m_strID)
            sRecv = RecvCommand()
            If Not (sRecv.Substring(0, 3) = "331") Then
                Return False
            End If

            SendCommand("PASS " + m_strPassword)
            sRecv = RecvCommand()
            If Not (sRecv.Substring(0, 3) = "230") Then
                Return False
            End If

            m_bConnected = True
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not m_bConnected AndAlso m_tcpCmd IsNot Nothing Then m_tcpCmd.Close()
        End Try

        Return m_bConnected
    End Function

    ''' <summary>
    ''' Commands are encoded as code page 949, as replies are decoded, so a path or file name taken
    ''' from a listing is sent as it was listed.
    ''' </summary>
    Public Sub SendCommand(ByVal strCmd As String)
        Try
            ' Each command is terminated with CRLF, the line ending FTP uses to delimit commands.
            m_Buffer = m_encKorean.GetBytes(strCmd + vbCrLf)

            ' No reply is read here; every caller must follow this with RecvCommand, or the unread
            ' reply is returned by the next RecvCommand in place of its own.
            m_cmdStream.Write(m_Buffer, 0, m_Buffer.Length)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads until the reply's last line ("ddd text") has come, so a reply that arrives in several
    ''' bursts or spans several lines is read whole. Every reply is also appended to m_strResponse
    ''' for the life of the object.
    ''' </summary>
    Private Function RecvCommand() As String
        Dim strResponse, buffer As String
        Dim nBytes As Integer

        ' For example, "220-Welcome" CRLF followed by "220 Ready" CRLF ends the loop only once the
        ' second line is in, because the hyphen after the code keeps the first line from matching;
        ' a Read of 0 bytes, when the server closes the connection, also ends it.
        Do
            ' An upper bound of ReceiveBufferSize gives one more byte than each Read may fill.
            ReDim m_Buffer(m_tcpCmd.ReceiveBufferSize)
            nBytes = m_cmdStream.Read(m_Buffer, 0, m_tcpCmd.ReceiveBufferSize)

            buffer = m_encKorean.GetString(m_Buffer, 0, nBytes)
            ' strResponse starts as Nothing, which VB concatenation treats as an empty string.
            strResponse += buffer
        Loop Until nBytes = 0 OrElse Text.RegularExpressions.Regex.IsMatch(strResponse, "(^|\n)\d{3} [^\n]*\n$")

        m_strResponse += strResponse
        Return strResponse
    End Function

    Public Function GetDirectory(Optional strDir As String = "..")
        Dim list As MemoryStream = New MemoryStream
        Dim c, strList As String
        Dim nPort As Integer

        ' LIST 명령어로 해당 path 안의 파일의 리스트 받아오기
        If m_bConnected Then
            Try
                ' The passive port must be obtained and connected before LIST is sent, since the
                ' server sends the listing over that connection.
                nPort = GetPasvPort()

                ' 명령어 실행
                If strDir = ".." Then
                    ' The default argument sends LIST with options and no path, so the server
                    ' lists its current directory.
                    c = "LIST -aL"
                Else
                    c = "LIST " + strDir
                End If
                SendCommand(c)
                ' Reads the preliminary reply, such as 150, before the data connection is drained.
                c = RecvCommand()

                ' No expected size is passed, so GetData reads until the server closes the data
                ' connection.
                list = GetData(nPort)
                ' The completion reply follows the listing, unless it came with the preliminary one.
                If c.TrimEnd().Split(vbLf).Last().StartsWith("1") Then c = RecvCommand()
                strList = m_encKorean.GetString(list.ToArray, 0, list.Length)

                If strDir = ".." Then
                    m_strCurrentDirectory = "/"
                Else
                    m_strCurrentDirectory = strDir
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' When not connected, or when the listing failed, strList is still Nothing; VB compares
        ' Nothing equal to "", so GetFileList keeps the earlier entries, yet the event is still
        ' raised.
        GetFileList(strList)
        RaiseEvent RecvFileList(Me)
    End Function

    ''' <summary>
    ''' Parses Unix-style long listing lines: each line with a month-day-time or month-day-year date
    ''' after a numeric size becomes one FtpFile, and other lines, such as a "total" line, are
    ''' skipped.
    ''' </summary>
    Private Sub GetFileList(ByVal strList As String)
        Dim FileInfoArray() As String
        Dim FileInfo, Token As String

        If strList = "" Then Exit Sub

        ' Old entries are cleared only when there is text to parse.
        If m_FtpFiles.Count > 0 Then
            m_FtpFiles.RemoveAll()
        End If

        Token = vbNewLine
        ' 줄 단위로 나누기
        FileInfoArray = strList.Split(Token)

        ' Loop through each string to parse to Lines then to Fields
        For Each FileInfo In FileInfoArray
            Dim Pos1, Pos2, Pos3 As Integer

            ' Removes line feeds so they are neither counted in the positions below nor kept in
            ' the file name.
            FileInfo = FileInfo.Replace(vbLf, "")

            ' pos1: 날짜 시작 위치
            Pos1 = GetDatePos(FileInfo)
            ' pos2: 파일이름 시작 위치
            Pos2 = Pos1 + 14

            Dim FileItem As FtpFile = New FtpFile

            ' 정상적인 라인?
            If Pos1 > 10 Then
                ' FileInfo structure
                With FileItem
                    ' Directory?
                    If FileInfo.Substring(0, 1) = "d" Then 'Directory 
                        .IsDirectory = True
                    Else
                        .IsDirectory = False
                    End If

                    ' Substring is 0-based, so starting at the space's 1-based position lands on
                    ' the month's first letter; FileLastAccessTime is a String, so the parsed Date
                    ' is stored as text in the current culture's format.
                    .FileLastAccessTime = GetDate(FileInfo.Substring(Pos1, 12)) 'Last Access Time
                    .FileName = Mid(FileInfo, Pos2) 'FileName
                    ' Searching back from two before the date skips the size's last digit, so the
                    ' space found is the one before the size; in the example the search starts at
                    ' 20, finds the space at 17, and Mid(..., 18, 4) gives "1234", stored as
                    ' "1,234" with the culture's group separator.
                    Pos3 = InStrRev(FileInfo, " ", Pos1 - 2) + 1 'FileSize
                    .FileSize = CLng(Mid(FileInfo, Pos3, Pos1 - Pos3)).ToString("N0") 'FileSize 
                End With

                ' File 정보 추가
                m_FtpFiles.Add(FileItem.FileName, FileItem)
            End If
        Next FileInfo
    End Sub

    ''' <summary>
    ''' Returns the 1-based position of the space before the first month abbreviation, tried January
    ''' to December at its first occurrence, that has a digit right before it and a digit nine
    ''' characters after the space, or -1. In " jan 05 12:34" that ninth character is the "2" of the
    ''' time, in " jan 05  2019" the "2" of the year, and a space-padded day such as " jan  5 12:34"
    ''' works the same.
    ''' </summary>
    Public Function GetDatePos(ByVal strFileInfo As String) As Integer
        Dim pos As Integer
        Dim arrMonths() As String = {"jan", "feb", "mar", "apr", "may", "jun", "jul", "aug", "sep", "oct", "nov", "dec"}
        Dim DateSeek As String
        Dim i As Integer
        Dim ReturnValue As Integer = -1
        ' Lower-casing lets "Jan" and "JAN" match the lowercase abbreviations.
        strFileInfo = LCase(strFileInfo)
        For i = 0 To 11
            DateSeek = " " & arrMonths(i) & " "
            pos = InStr(1, strFileInfo, DateSeek)
            If pos > 0 Then
                If IsNumeric(Mid(strFileInfo, pos - 1, 1)) And _
                   IsNumeric(Mid(strFileInfo, pos + 9, 1)) Then
                    ReturnValue = pos
                    Exit For
                End If
            End If
        Next
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Takes 12 characters, either "mon dd hh:mm" or "mon dd  yyyy".
    ''' </summary>
    Private Function GetDate(ByVal strDate As String) As Date
        strDate = LCase(strDate)
        Dim MonthAbbreviation As String = strDate.Substring(0, 3) 'Month
        Dim DayOfMonth As String = strDate.Substring(4, 2) 'Day of month
        ' Indices 8 to 11 hold the year in "mon dd  yyyy" but "2:34" in "mon dd hh:mm"; a colon
        ' there marks the time form, whose full text starts at index 7.
        Dim LastYear As String = strDate.Substring(8, 4) 'Year
        Dim LastTime As String
        If InStr(1, LastYear, ":") > 0 Then 'time
            LastTime = strDate.Substring(7, 5)
        Else
            LastTime = "00:00"
        End If
        Dim MonthNumber As Integer
        Select Case MonthAbbreviation
            Case "jan" : MonthNumber = 1
            Case "feb" : MonthNumber = 2
            Case "mar" : MonthNumber = 3
            Case "apr" : MonthNumber = 4
            Case "may" : MonthNumber = 5
            Case "jun" : MonthNumber = 6
            Case "jul" : MonthNumber = 7
            Case "aug" : MonthNumber = 8
            Case "sep" : MonthNumber = 9
            Case "oct" : MonthNumber = 10
            Case "nov" : MonthNumber = 11
            Case "dec" : MonthNumber = 12
        End Select
        ' A time stands for a date of the last half year: this year's, or last year's for a later month.
        If InStr(1, LastYear, ":") > 0 Then LastYear = Year(Today) - If(MonthNumber > Month(Today), 1, 0)
        Dim FinalString As String
        Try
            ' For example "oct 05  2019" builds "2019-10-05 00:00"; text that is no valid date,
            ' such as February 29 in a non-leap year, falls back to 2020, which is a leap year.
            FinalString = CDate(LastYear & "-" & MonthNumber & "-" & DayOfMonth & " " & LastTime).ToString
        Catch ex As Exception
            FinalString = CDate("2020" & "-" & MonthNumber & "-" & DayOfMonth & " " & LastTime).ToString
        End Try

        Return CDate(FinalString)
    End Function

    ''' <summary>
    ''' nWillRecv is the expected byte count; reading also ends when the server closes the data
    ''' connection, which is where a value of 0 ends. A negative value returns Nothing without
    ''' reading. The result is Nothing on any exception, and the data connection is closed either way.
    ''' </summary>
    Private Function GetData(ByVal nPort As Integer, Optional ByVal nWillRecv As Long = 0) As MemoryStream
        Dim fileData As MemoryStream = New MemoryStream

        If nWillRecv >= 0 Then
            Try
                Dim nBytes, nTotal As Long

                ReDim m_Buffer(m_tcpData.ReceiveBufferSize)
                nBytes = m_dataStream.Read(m_Buffer, 0, m_tcpData.ReceiveBufferSize)
                fileData.Write(m_Buffer, 0, nBytes)
                nTotal = nBytes

                If nWillRecv = 0 Then
                    ' With no expected size the loop runs until Read returns 0, when the server
                    ' closes the data connection; each chunk beeps and processes pending window
                    ' messages so the form keeps responding.
                    Do While nBytes > 0
                        ReDim m_Buffer(m_tcpData.ReceiveBufferSize)
                        nBytes = m_dataStream.Read(m_Buffer, 0, m_tcpData.ReceiveBufferSize)
                        fileData.Write(m_Buffer, 0, nBytes)
                        nTotal += nBytes
                        Beep()
                        Application.DoEvents()
                    Loop
                Else
                    ' The last chunk is written whole, so the stream holds every byte received
                    ' even past nWillRecv.
                    Do While nTotal < nWillRecv AndAlso nBytes > 0
                        ReDim m_Buffer(m_tcpData.ReceiveBufferSize)
                        nBytes = m_dataStream.Read(m_Buffer, 0, m_tcpData.ReceiveBufferSize)
                        fileData.Write(m_Buffer, 0, nBytes)
                        nTotal += nBytes
                    Loop
                End If

                GetData = fileData
                ' Each transfer closes its data connection, so the next one needs a new
                ' GetPasvPort.
                m_tcpData.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
                m_tcpData.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Sends PASV, takes the port from the last two numbers of the 227 reply as p1 * 256 + p2, and
    ''' opens m_tcpData to that port on m_strServer.
    ''' </summary>
    Public Function GetPasvPort() As Integer
        Dim Response As String
        Dim i_port As Integer
        Dim sComLast As Integer
        Dim port As Integer

        If m_bConnected Then
            ' 결과값 저장할 byte 배열 변수
            m_Buffer = Nothing

            Response = "PASV" & vbCrLf

            ' Response string을 byte 배열로 변환
            m_Buffer = m_encKorean.GetBytes(Response)

            Try
                ' 변환 결과 보냄
                m_cmdStream.Write(m_Buffer, 0, m_Buffer.Length)

                ' 서버에서 응답 결과 기다림
                Threading.Thread.Sleep(100)

                Response = RecvCommand()

                ' 응답
                Dim nPasvOK As Integer

                ' If "227" is not in the first reply read, the following reply is used instead,
                ' without checking it.
                nPasvOK = InStr(1, Response, "227")
                If nPasvOK <= 0 Then
                    Response = RecvCommand()
                End If

                ' Worked example for "227 Entering Passive Mode (h1,h2,h3,h4,4,1)": the text
                ' between the last comma and ")" is 1, after the cut below the number before that
                ' comma is 4, and the port is 4 * 256 + 1 = 1025.
                sComLast = Response.LastIndexOf(",")
                i_port = Response.LastIndexOf(")")
                GetPasvPort = Response.Substring(sComLast + 1, i_port - sComLast - 1)
                ' The cut also drops the first character, so indices now sit one lower than in the
                ' full reply; the length i_port - sComLast - 2 accounts for that shift and for the
                ' comma.
                Response = Response.Substring(1, sComLast - 1)
                i_port = sComLast
                sComLast = Response.LastIndexOf(",")
                GetPasvPort = (256 * CInt(Response.Substring(sComLast + 1, i_port - sComLast - 2))) + GetPasvPort

                port = GetPasvPort

                ' Connects to m_strServer; the address numbers in the reply are not used.
                m_tcpData = New TcpClient(m_strServer, GetPasvPort)
                m_tcpData.ReceiveBufferSize = 15000
                m_dataStream = m_tcpData.GetStream()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' Returns port, which stays 0 when not connected or when the reply could not be parsed; a
        ' port that parsed but then failed to connect is still returned.
        GetPasvPort = port
    End Function

    ''' <summary>
    ''' Sends CWD and consumes its reply without checking it; CurrentDirectory is not updated here.
    ''' </summary>
    Public Sub SetCurrentDirectory(ByVal strDir As String)
        Dim strCmd, strRecv As String

        strCmd = "CWD " + strDir
        SendCommand(strCmd)
        strRecv = RecvCommand()
    End Sub

    ''' <summary>
    ''' TransferType 0 selects ASCII and any other value selects binary. The TYPE reply is read
    ''' before PASV so the PASV parse does not see it. strDest is created or overwritten. The same
    ''' stream is returned, or Nothing if not connected, if the server refuses the file or on error.
    ''' </summary>
    Public Function GetFile(ByVal strFile As String, ByVal strDest As String, ByVal lSize As Long) As MemoryStream
        Dim strRecv As String
        Dim fileData As MemoryStream = New MemoryStream

        If m_bConnected Then
            Try
                ' 아스키 모드로 전송
                If m_nTransferType = TRANSFER_TYPE.TRANSFER_ASCII Then
                    SendCommand("TYPE A")
                Else
                    ' 이진모드 전송
                    SendCommand("TYPE I")
                End If
                strRecv = RecvCommand()

                Dim nPort As Integer = GetPasvPort()

                ' 명령어 실행
                SendCommand("RETR " & strFile)
                ' The data follow a preliminary reply (150); a refusal, such as 550 for a missing
                ' file, sends none.
                strRecv = RecvCommand()
                If Not strRecv.StartsWith("1") Then
                    m_tcpData.Close()
                    Return Nothing
                End If
                ' lSize is the expected byte count; 0 reads until the server closes the data
                ' connection.
                fileData = GetData(nPort, lSize)

                Dim data As Byte() = fileData.ToArray
                Using x As FileStream = System.IO.File.Create(strDest)
                    x.Write(data, 0, data.Length)
                End Using

                ' The returned stream is positioned at its end after the writes, so a caller must
                ' reset Position before reading from it.
                GetFile = fileData

                '전송 완료 확인
                If strRecv.TrimEnd().Split(vbLf).Last().StartsWith("1") Then strRecv = RecvCommand()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Sends QUIT and closes the control connection, so OpenConnection can connect this instance
    ''' again.
    ''' </summary>
    Public Sub Close()
        ' QUIT's reply is not read; closing the socket discards it.
        SendCommand("QUIT")
        If m_tcpCmd IsNot Nothing Then m_tcpCmd.Close()
        m_bConnected = False
    End Sub
End Class

''' <summary>
''' Holder for one listing entry; GetFileList sets IsDirectory, FileName, FileSize as formatted text
''' and FileLastAccessTime, and FtpEx sets none of the other properties.
''' </summary>
Public Class FtpFile
    Private m_bDirectory As Boolean
    Private m_strFilePath As String
    Private m_strFileName As String
    Private m_strFileSize As String
    Private m_strFileLastAccessTime As String
    Private m_strOwner As String
    Private m_strGroup As String
    Private m_strUser As String

    Public Property IsDirectory() As Boolean
        Get
            Return m_bDirectory
        End Get
        Set(ByVal value As Boolean)
            m_bDirectory = value
        End Set
    End Property

    Public Property FilePath() As String
        Get
            Return m_strFilePath
        End Get
        Set(ByVal value As String)
            m_strFilePath = value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return m_strFileName
        End Get
        Set(ByVal value As String)
            m_strFileName = value
        End Set
    End Property

    Public Property FileSize() As String
        Get
            Return m_strFileSize
        End Get
        Set(ByVal value As String)
            m_strFileSize = value
        End Set
    End Property

    Public Property FileLastAccessTime() As String
        Get
            Return m_strFileLastAccessTime
        End Get
        Set(ByVal value As String)
            m_strFileLastAccessTime = value
        End Set
    End Property

    Public Property Owner() As String
        Get
            Return m_strOwner
        End Get
        Set(ByVal value As String)
            m_strOwner = value
        End Set
    End Property

    Public Property Group() As String
        Get
            Return m_strGroup
        End Get
        Set(ByVal value As String)
            m_strGroup = value
        End Set
    End Property

    Public Property User() As String
        Get
            Return m_strUser
        End Get
        Set(ByVal value As String)
            m_strUser = value
        End Set
    End Property

End Class

''' <summary>
''' Wraps a Hashtable keyed by file name, so names are unique and case-sensitive and the listing
''' order is not kept.
''' </summary>
Public Class FtpFiles
    Private m_hashTable As Hashtable

    Public Sub New()
        m_hashTable = New Hashtable()
    End Sub

    ''' <summary>
    ''' Returns False instead of throwing when the name is already present, so a listing with a
    ''' repeated name keeps the first entry.
    ''' </summary>
    Public Function Add(ByVal strFileName As String, ByVal ftpFileInfo As FtpFile) As Boolean
        Add = True
        Try
            m_hashTable.Add(strFileName, ftpFileInfo)
        Catch ex As Exception
            Add = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the live table, so changes made through it show up in this collection.
    ''' </summary>
    Public Function GetTable() As Hashtable
        Return m_hashTable
    End Function

    ''' <summary>
    ''' A name that is not present gives Nothing.
    ''' </summary>
    Public Function GetAt(ByVal strFileName As String) As FtpFile
        Return CType(m_hashTable(strFileName), FtpFile)
    End Function

    ''' <summary>
    ''' Adds the entry or replaces the one with the same name, unlike Add, which rejects duplicates.
    ''' </summary>
    Public Sub SetAt(ByVal strFileName As String, ByVal ftpFileInfo As FtpFile)
        m_hashTable(strFileName) = ftpFileInfo
    End Sub

    ''' <summary>
    ''' A name that is not present is ignored.
    ''' </summary>
    Public Sub RemoveAt(ByVal strFileName As String)
        m_hashTable.Remove(strFileName)
    End Sub

    Public Sub RemoveAll()
        m_hashTable.Clear()
    End Sub

    Public Function Count() As Integer
        Return m_hashTable.Count()
    End Function
End Class
