Imports System.IO
Imports System.Reflection

Public Class DocumentTests
    ''' <summary>The scanner stand-in's source: three page images told apart by their sizes.</summary>
    Private ReadOnly source As String = Path.Combine(Path.GetTempPath(), "scansource")

    Public Sub New()
        If Directory.Exists(source) Then Directory.Delete(source, True)
        Directory.CreateDirectory(source)
        ' The first page is noise, large enough that its PDF is sent to the database in chunks.
        Dim sizes = {New Size(400, 600), New Size(80, 50), New Size(30, 30)}
        Dim noise As New Random(1)
        For page As Integer = 1 To 3
            Using bmp As New Bitmap(sizes(page - 1).Width, sizes(page - 1).Height)
                If page = 1 Then
                    For x As Integer = 0 To bmp.Width - 1
                        For y As Integer = 0 To bmp.Height - 1
                            bmp.SetPixel(x, y, Color.FromArgb(noise.Next(256), noise.Next(256), noise.Next(256)))
                        Next
                    Next
                End If
                bmp.Save(Path.Combine(source, $"page{page}.jpg"), Imaging.ImageFormat.Jpeg)
            End Using
        Next
        ZalreTec.My.MySettings.Default.scan = source
        Db.Reset()
    End Sub

    ''' <summary>Clicks a picture button as a user can: only while it is enabled.</summary>
    Private Shared Sub Click(c As Control)
        Assert.True(c.Enabled, c.Name & " is disabled")
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Chooses the scan source in picSetting's folder dialog, the scanner stand-in's.</summary>
    Friend Shared Sub ChooseScanSource(f As frmDocument, path As String)
        Ui.Responder = Sub(dialog)
                           Dim chooser = CType(dialog.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), FolderBrowserDialog)
                           chooser.SelectedPath = path
                           dialog.DialogResult = DialogResult.OK
                       End Sub
        Click(f.picSetting)
    End Sub

    Private Shared Sub SelectRow(f As frmDocument, index As Integer)
        f.dgvDocument.CurrentCell = f.dgvDocument.Rows(index).Cells(2)
        f.dgvDocument.Rows(index).Selected = True
    End Sub

    ''' <summary>Clicks a grid cell as the mouse does: down, up, then the click events.</summary>
    Private Shared Sub ClickCell(grid As DataGridView, column As Integer, row As Integer)
        Dim cell = grid.GetCellDisplayRectangle(column, row, False)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)
        For Each handler In {"OnMouseDown", "OnMouseUp", "OnClick", "OnMouseClick"}
            GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {args})
        Next
    End Sub

    ''' <summary>Draws each page's thumbnail as the list paints it.</summary>
    Private Shared Sub DrawThumbnails(f As frmDocument)
        Using bmp As New Bitmap(90, 128), g = Graphics.FromImage(bmp)
            For Each item As ListViewItem In f.lstImage.Items
                f.lstImage.LargeImageList.Draw(g, 0, 0, f.lstImage.LargeImageList.Images.IndexOfKey(item.ImageKey))
            Next
        End Using
    End Sub

    Private Shared Function PageWidths(pdf As Byte()) As Integer()
        Dim file = Path.GetTempFileName()
        IO.File.WriteAllBytes(file, pdf)
        Return PdfManipulation2.ExtractImages(file).Select(Function(i) i.Width).ToArray()
    End Function

    Private Shared Function StoredWidths() As Integer()
        Return PageWidths(CType(Db.Scalar("select docPdf from tblDocument"), Byte()))
    End Function

    Private Shared Sub AddDocument(name As String, done As Boolean)
        Db.Table("insert into tblDocument(docDate, docPart, docName, docPdf, docProcess) values (@p0, '원무과', @p1, @p2, @p3)",
                 Date.Today, name, New Byte() {1}, done)
    End Sub

    <Fact>
    Public Sub LoadListsOpenDocumentsAndTickingOneCompletesIt()
        AddDocument("완결", True)
        AddDocument("미결", False)
        Ui.Run(Sub()
                   Using f As New frmDocument
                       f.Show()
                       Assert.Equal(2, f.dgvDocument.RowCount)
                       f.chkProcess.Checked = True
                       Assert.Equal(3, f.dgvDocument.RowCount)
                       Dim open = f.dgvDocument.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(4).Value).Trim() = "미결").Index
                       ClickCell(f.dgvDocument, 1, open)
                       Assert.Equal({"완결 처리되었습니다."}, Ui.Messages)
                   End Using
               End Sub)
        Assert.Equal(0, Db.Table("select * from tblDocument where docProcess = 'False'").Rows.Count)
    End Sub

    <Fact>
    Public Sub ScannedPagesAreSavedInTheirDraggedOrderAndTheScanFolderIsEmptied()
        Ui.Run(Sub()
                   Using f As New frmDocument
                       f.Show()
                       ' The source is chosen in the scanner stand-in's folder dialog and kept in the settings.
                       ZalreTec.My.MySettings.Default.scan = ""
                       ChooseScanSource(f, source)
                       Assert.Equal(source, ZalreTec.My.MySettings.Default.scan)
                       Click(f.picScan)
                       Assert.Equal(3, f.lstImage.Items.Count)
                       f.lstImage.Items(1).Selected = True
                       Assert.Equal(80, f.picSelectedImage.Image.Width)
                       ' Drag the first page behind the last.
                       f.lstImage.InsertionMark.Index = 2
                       f.lstImage.InsertionMark.AppearsAfterItem = True
                       Dim drop As New DragEventArgs(New DataObject(f.lstImage.Items(0)), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)
                       GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.lstImage, {drop})
                       DrawThumbnails(f)

                       f.txtDocName.Text = "접종동의서"
                       Click(f.picSave)
                       Assert.Equal("저장 되었습니다.", Ui.Messages.Last())
                       Assert.Equal(Path.Combine("C:\ScanDocument", "접종동의서.pdf"), f.pdfDocument.src)
                       Assert.Empty(Directory.GetFiles("C:\ScanDocument"))
                   End Using
               End Sub)
        Assert.Equal({80, 30, 400}, StoredWidths())
        Assert.Equal("접종동의서", Trim(Db.Scalar("select docName from tblDocument")))
    End Sub

    <Fact>
    Public Sub ChosenScanSourceIsKeptForTheNextStart()
        ' Settings are read once a process, from the config of the exe that runs: each start is a new
        ' process of this exe, whose config is the program's.
        Dim exe = GetType(SettingsProbe).Assembly.Location
        Dim start = Function(arguments As String) Output("mono", $"""{exe}"" {arguments}")
        Dim chosen = source & Date.Now.Ticks
        start($"""{chosen}""")
        Assert.Equal(chosen, start(""))
    End Sub

    <Fact>
    Public Sub SavingTheSelectedRowUpdatesItAsNotCompleted()
        AddDocument("동의서", True)
        Ui.Run(Sub()
                   Using f As New frmDocument
                       f.Show()
                       f.chkProcess.Checked = True
                       SelectRow(f, 0)
                       Click(f.picScan)
                       Click(f.picSave)
                       Assert.Equal("업데이트 되었습니다.", Ui.Messages.Last())
                   End Using
               End Sub)
        Dim row = Db.Table("select docName, docProcess from tblDocument").Rows.Cast(Of DataRow).Single()
        Assert.Equal("동의서", Trim(row(0)))
        Assert.False(CBool(row(1)))
        Assert.Equal({400, 80, 30}, StoredWidths())
    End Sub

    <Fact>
    Public Sub OpenedDocumentLosesADeletedPageOnTheNextSave()
        AddDocument("문서", False)
        Ui.Run(Sub()
                   Using f As New frmDocument
                       f.Show()
                       SelectRow(f, 0)
                       Click(f.picScan)
                       Click(f.picSave)
                       Click(f.btnIni)
                       SelectRow(f, 0)
                       Click(f.picOpen)
                       Assert.Equal(Path.Combine("C:\ScanChart", "temp.pdf"), f.pdfDocument.src)
                       Assert.Equal(3, f.lstImage.Items.Count)
                       f.lstImage.Items(1).Selected = True
                       Click(f.picDeletePage)
                       Assert.Equal(2, f.lstImage.Items.Count)
                       Click(f.picSave)
                   End Using
               End Sub)
        Assert.Equal({400, 30}, StoredWidths())
    End Sub

    <Fact>
    Public Sub OpeningAStoredDocumentShowsThumbnailsOfItsPages()
        Dim pdf = Path.GetTempFileName()
        Using doc As New iTextSharp.text.Document(), writer = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, New FileStream(pdf, FileMode.Create))
            doc.Open()
            For Each page In {"page2.jpg", "page3.jpg"}
                doc.Add(iTextSharp.text.Image.GetInstance(File.ReadAllBytes(Path.Combine(source, page))))
                doc.NewPage()
            Next
        End Using
        Db.Table("insert into tblDocument(docDate, docPart, docName, docPdf, docProcess) values (@p0, '원무과', '두쪽', @p1, 'False')", Date.Today, File.ReadAllBytes(pdf))
        Ui.Run(Sub()
                   Using f As New frmDocument
                       f.Show()
                       SelectRow(f, 0)
                       Click(f.picOpen)
                       Assert.Equal(2, f.lstImage.Items.Count)
                       DrawThumbnails(f)
                       f.lstImage.Refresh()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub ACancelledOrFailedSaveStoresNothingAndKeepsThePages()
        AddDocument("문서", False)
        Ui.Run(Sub()
                   Using f As New frmDocument
                       f.Show()
                       SelectRow(f, 0)
                       GetType(frmDocument).GetMethod("dgvDocument_CellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.dgvDocument, New DataGridViewCellEventArgs(2, 0)})
                       Ui.Answer = "Cancel"
                       Click(f.picSave)
                       Assert.Equal("PDF파일 만들기가 취소되었습니다.", Ui.Messages.Single(Function(m) Not m.StartsWith("문서제목")))

                       Ui.Answer = ""
                       Click(f.picScan)
                       ' Longer than the 50 characters that the database keeps.
                       f.cbPart.Text = New String("가"c, 51)
                       Click(f.picSave)
                       Assert.DoesNotContain("업데이트 되었습니다.", Ui.Messages)
                       Assert.Equal(3, f.lstImage.Items.Count)
                       Assert.True(File.Exists(f.lstImage.Items(0).SubItems(1).Text))
                   End Using
               End Sub)
        Assert.Equal({"원무과", CObj(New Byte() {1})}, Db.Table("select docPart, docPdf from tblDocument").Rows(0).ItemArray)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheDocumentOnlyAfterYes()
        AddDocument("삭제대상", False)
        Ui.Run(Sub()
                   Using f As New frmDocument
                       f.Show()
                       SelectRow(f, 0)
                       f.dgvDocument.Rows(0).Cells(2).Selected = True
                       GetType(frmDocument).GetMethod("dgvDocument_CellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.dgvDocument, New DataGridViewCellEventArgs(2, 0)})
                       Assert.Equal(Path.Combine("C:\ScanChart", "temp.pdf"), f.pdfDocument.src)
                       Ui.Answer = "No"
                       Click(f.picDeletePdf)
                       Assert.Equal("문서 삭제가 취소되었습니다.", Ui.Messages.Last())
                       Assert.Equal(2, f.dgvDocument.RowCount)
                       SelectRow(f, 0)
                       Ui.Answer = "Yes"
                       Click(f.picDeletePdf)
                       Assert.Equal(1, f.dgvDocument.RowCount)
                   End Using
               End Sub)
        Assert.Equal(0, Db.Table("select * from tblDocument").Rows.Count)
    End Sub
End Class

''' <summary>
''' This exe started as a program: chooses the scan source given, through frmDocument's picSetting,
''' then prints the scan source in force.
''' </summary>
Public Module SettingsProbe
    Public Sub Main(args As String())
        If args.Length > 0 Then
            Ui.Run(Sub()
                       Using f As New frmDocument
                           f.Show()
                           DocumentTests.ChooseScanSource(f, args(0))
                       End Using
                   End Sub)
        End If
        Console.Write(ZalreTec.My.MySettings.Default.scan)
    End Sub
End Module
