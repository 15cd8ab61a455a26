Imports System.IO
Imports iTextSharp.text.pdf

Public Class OtherVersionTests
    Private Declare Function rename Lib "libc" (oldPath As Byte(), newPath As Byte()) As Integer

    ''' <summary>The folder that vsftpd serves on 127.0.0.1:2121 (run.sh services).</summary>
    Private Shared ReadOnly FtpRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "run", "ftp"))

    <Fact>
    Public Sub FtpClientListsChangesDirectoryAndDownloads()
        For Each d In Directory.GetDirectories(FtpRoot)
            Directory.Delete(d, True)
        Next
        Array.ForEach(Directory.GetFiles(FtpRoot), AddressOf File.Delete)
        File.WriteAllText(Path.Combine(FtpRoot, "a b.txt"), "hello")
        Dim recent = Date.UtcNow.Date.AddDays(-2).AddHours(10).AddMinutes(30)
        File.SetLastWriteTimeUtc(Path.Combine(FtpRoot, "a b.txt"), recent)
        ' A name as a Korean server keeps it, in code page 949.
        Dim cp949 = Text.Encoding.GetEncoding(949)
        File.WriteAllText(Path.Combine(FtpRoot, "korean"), "hangul")
        rename(cp949.GetBytes(Path.Combine(FtpRoot, "korean") & vbNullChar), cp949.GetBytes(Path.Combine(FtpRoot, "한글.txt") & vbNullChar))
        File.WriteAllBytes(Path.Combine(FtpRoot, "data.bin"), New Byte(1233) {})
        File.WriteAllText(Path.Combine(FtpRoot, "old.txt"), "old")
        File.SetLastWriteTime(Path.Combine(FtpRoot, "old.txt"), New Date(2019, 1, 5))
        Directory.CreateDirectory(Path.Combine(FtpRoot, "sub"))
        Dim inner = Enumerable.Range(0, 200000).Select(Function(i) CByte(i Mod 251)).ToArray()
        File.WriteAllBytes(Path.Combine(FtpRoot, "sub", "inner.bin"), inner)
        Dim dest = Path.GetTempFileName(), stale = Path.GetTempFileName(), unsized = Path.GetTempFileName(), korean = Path.GetTempFileName()

        Ui.Run(Sub()
                   Dim ftp As New FtpEx("127.0.0.1", 2121, "anonymous", "guest")
                   Assert.True(ftp.OpenConnection())
                   ftp.GetDirectory()
                   Dim files = ftp.CurrentDirectoryFiles
                   Assert.Equal("/", ftp.CurrentDirectory)
                   ' With "." and "..", which LIST -aL lists too.
                   Assert.Equal(7, files.Count())
                   Assert.Equal("5", files.GetAt("a b.txt").FileSize)
                   ' A recent file is listed with its time instead of its year.
                   Assert.Equal(recent, CDate(files.GetAt("a b.txt").FileLastAccessTime))
                   ftp.GetFile("한글.txt", korean, 0)
                   Dim missing = Task.Run(Function() ftp.GetFile("none.txt", dest, 0))
                   Assert.True(missing.Wait(10000))
                   Assert.Null(missing.Result)
                   Assert.Equal(1234L.ToString("N0"), files.GetAt("data.bin").FileSize)
                   Assert.True(files.GetAt("sub").IsDirectory)
                   Assert.False(files.GetAt("old.txt").IsDirectory)
                   Assert.Equal(New Date(2019, 1, 5), CDate(files.GetAt("old.txt").FileLastAccessTime))

                   ftp.SetCurrentDirectory("sub")
                   ftp.GetDirectory("")
                   Assert.Equal(CLng(inner.Length).ToString("N0"), ftp.CurrentDirectoryFiles.GetAt("inner.bin").FileSize)
                   ftp.TransferType = FtpEx.TRANSFER_TYPE.TRANSFER_BINARY
                   ftp.GetFile("inner.bin", dest, inner.Length)
                   ' Without a size, the download lasts until the server ends the data.
                   ftp.GetFile("inner.bin", unsized, 0)
                   ftp.Close()
                   ' Closed, the same client connects again; a listed size larger than the file
                   ' ends with the server's end of the data.
                   Assert.True(ftp.OpenConnection())
                   Assert.True(Task.Run(Sub() ftp.GetFile("sub/inner.bin", stale, inner.Length + 100)).Wait(10000))
                   ftp.Close()
               End Sub)
        Assert.Equal(inner, File.ReadAllBytes(dest))
        Assert.Equal(inner, File.ReadAllBytes(stale))
        Assert.Equal(inner, File.ReadAllBytes(unsized))
        Assert.Equal("hangul", File.ReadAllText(korean))
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub FtpClientRefusedLoginGivesFalse()
        Ui.Run(Sub()
                   Dim ftp As New FtpEx("127.0.0.1", 2121, "nobody", "secret")
                   Assert.False(ftp.OpenConnection())
               End Sub)
    End Sub

    <Fact>
    Public Sub FtpListingDatePosition()
        Dim ftp As New FtpEx("127.0.0.1", 2121)
        Assert.Equal(-1, ftp.GetDatePos("total 8"))
        ' The 1-based position of the space before the month, with a time or a year after the day.
        Dim withTime = "-rw-r--r--    1 ftp      ftp          1234 Dec 15 07:00 a b.txt"
        Assert.Equal(withTime.IndexOf(" Dec ") + 1, ftp.GetDatePos(withTime))
        Dim withYear = "drwxr-xr-x    2 ftp      ftp          4096 Jan 05  2019 sub"
        Assert.Equal(withYear.IndexOf(" Jan ") + 1, ftp.GetDatePos(withYear))
        ' A month word in the name alone is no date.
        Assert.Equal(-1, ftp.GetDatePos("-rw-r--r-- 1 ftp ftp notes mar 2 x"))
    End Sub

    <Fact>
    Public Sub PdfHelperReadsBytesAndCountsPages()
        Dim pdf = Path.Combine(Path.GetTempPath(), "twopages.pdf")
        Dim doc As New iTextSharp.text.Document
        Dim writer = PdfWriter.GetInstance(doc, New FileStream(pdf, FileMode.Create))
        doc.Open()
        doc.Add(New iTextSharp.text.Paragraph("1"))
        doc.NewPage()
        doc.Add(New iTextSharp.text.Paragraph("2"))
        doc.Close()
        writer.Close()

        Dim lib1 As New EditPdflib
        Assert.Equal(2, lib1.PageCount(pdf))
        Assert.Equal(File.ReadAllBytes(pdf), lib1.ReadFs(pdf))
    End Sub
End Class
