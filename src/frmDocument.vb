' Lets a user scan pages or open a stored document, put its pages in order as thumbnails in
' lstImage, and save them as one PDF in the tblDocument table. Pages come from ScanDocument, or
' from OpenDb followed by OpenImage. Each page becomes a list item whose SubItems(1) holds its
' image file and whose ImageKey names a pdfList image. The drag handlers reorder the items.
' picSave_Click then has CreateChart write them in list order to a PDF, inserts or updates the row
' chosen by lblNum, and deletes the working files. The grid lists unfinished rows, or all rows
' when chkProcess is checked, and a checkbox edit is written back at once.
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports TwainLib.TwainOperations
Imports System.Drawing.Imaging
Imports TwainLib

Public Class frmDocument
    ''' <summary>
    ''' Thumbnail store shared by ScanDocument, which appends to it, and OpenImage, which clears and
    ''' refills it; the items in lstImage find their pictures here by string key.
    ''' </summary>
    Dim pdfList As New ImageList()
    Dim NewPoint As New Point
    Dim X As Integer
    Dim Y As Integer
    ''' <summary>The key of the next page thumbnail; ImageNum2 numbers the thumbnails that OpenImage rebuilds.</summary>
    Dim ImageNum As Integer
    Dim ImageNum2 As Integer
    ''' <summary>How often DragNDrop has run, after a scan or an open; it attaches its handlers on the first.</summary>
    Dim pressOpenCount As Integer

    ''' <summary>
    ''' The list is built before dgvDocumentDesign because the design step addresses Columns(0) to
    ''' Columns(4) by index, and those columns exist only after PresentListNotDone adds them.
    ''' </summary>
    Private Sub frmDocument_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PresentListNotDone()
        dgvDocumentDesign()
        ''' dgvDocument 디자인 조정 '''
        lblNum.Text = ""
        dtpDocument.Value = Date.Today
        cbPart.Text = ""
        txtDocName.Text = ""
        ' C:\ScanDocument holds the PDF being saved, and C:\ScanChart holds the opened PDF and its
        ' extracted pages; both are emptied wholesale later, so they must hold nothing else worth
        ' keeping.
        If Not Directory.Exists("C:\ScanDocument") Then
            Directory.CreateDirectory("C:\ScanDocument")
        End If
        If Not Directory.Exists("C:\ScanChart") Then
            Directory.CreateDirectory("C:\ScanChart")
        End If
        ' 복사 저장
        Dim ImageData1 As Byte() = CType(My.Resources.ResourceManager.GetObject("medical"), Byte())
        Dim fs1 As FileStream
        Dim filePath1 As String = Path.Combine("C:\ScanDocument", "medical.pdf")
        fs1 = New FileStream(filePath1, FileMode.Create)
        fs1.Write(ImageData1, 0, ImageData1.Length)
        fs1.Close()
        '' 복사 저장 end
        picScan.Enabled = True
        picSave.Enabled = False
        picOpen.Enabled = True
        picDeletePdf.Enabled = False
        picDeletePage.Enabled = False
        ' The form is shown and pending messages are handled before Focus, since a control on a
        ' form that is not yet visible cannot take the focus.
        Me.Show()
        Application.DoEvents()
        txtDocName.Focus()
    End Sub

    ''' <summary>
    ''' Shows rows whose docProcess is False, newest first, rebuilding the grid's columns from
    ''' scratch each time; the columns are added in the order of the select list, so cell j takes
    ''' field j.
    ''' </summary>
    Private Sub PresentListNotDone()
        Dim cdbCl As New CDB(GetConnectionString)
        Dim dt As DataTable = cdbCl.GetDataTable("select docNum, docProcess, docDate, docPart, docName from tblDocument where docProcess = 'False' order by docDate DESC")
        dgvDocument.Rows.Clear()
        dgvDocument.Columns.Clear()

        Dim colProcess As New DataGridViewCheckBoxColumn
        Dim colNum As New DataGridViewTextBoxColumn
        Dim colDate As New DataGridViewTextBoxColumn
        Dim colPart As New DataGridViewTextBoxColumn
        Dim colName As New DataGridViewTextBoxColumn

        dgvDocument.Columns.Add(colNum)
        dgvDocument.Columns.Add(colProcess)
        dgvDocument.Columns.Add(colDate)
        dgvDocument.Columns.Add(colPart)
        dgvDocument.Columns.Add(colName)

        ' Rows.Add with a count adds that many empty rows in one call and throws on a count below
        ' one, hence the guard for an empty result.
        If dt.Rows.Count > 0 Then dgvDocument.Rows.Add(dt.Rows.Count)

        For i As Integer = 0 To dt.Rows.Count - 1 Step 1
            For j As Integer = 0 To dt.Columns.Count - 1 Step 1
                ' Field 2 is docDate; only the first ten characters of its text form are kept, so
                ' any time part after them is cut off, and a shorter text is kept whole.
                If j = 2 Then
                    dgvDocument.Rows(i).Cells(j).Value = Strings.Left(CStr(dt.Rows(i).Item(j)), 10)
                Else
                    dgvDocument.Rows(i).Cells(j).Value = dt.Rows(i).Item(j)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same as PresentListNotDone but without the docProcess filter, so finished rows appear as
    ''' well.
    ''' </summary>
    Private Sub PresentListAll()
        Dim cdbCl As New CDB(GetConnectionString)
        Dim dt As DataTable = cdbCl.GetDataTable("select docNum, docProcess, docDate, docPart, docName from tblDocument order by docDate DESC")
        dgvDocument.Rows.Clear()
        dgvDocument.Columns.Clear()

        Dim colProcess As New DataGridViewCheckBoxColumn
        Dim colNum As New DataGridViewTextBoxColumn
        Dim colDate As New DataGridViewTextBoxColumn
        Dim colPart As New DataGridViewTextBoxColumn
        Dim colName As New DataGridViewTextBoxColumn

        dgvDocument.Columns.Add(colNum)
        dgvDocument.Columns.Add(colProcess)
        dgvDocument.Columns.Add(colDate)
        dgvDocument.Columns.Add(colPart)
        dgvDocument.Columns.Add(colName)

        If dt.Rows.Count > 0 Then dgvDocument.Rows.Add(dt.Rows.Count)

        For i As Integer = 0 To dt.Rows.Count - 1 Step 1
            For j As Integer = 0 To dt.Columns.Count - 1 Step 1
                If j = 2 Then
                    dgvDocument.Rows(i).Cells(j).Value = Strings.Left(CStr(dt.Rows(i).Item(j)), 10)
                Else
                    dgvDocument.Rows(i).Cells(j).Value = dt.Rows(i).Item(j)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Must run after every rebuild, because the rebuilt columns come with default headers and
    ''' widths. The names docNum and docProcess set here are what dgvDocument_CellValueChanged looks
    ''' up. Column 3, docPart, is hidden but still read by the selection handler.
    ''' </summary>
    Private Sub dgvDocumentDesign()
        dgvDocument.BorderStyle = BorderStyle.None
        dgvDocument.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(238, 239, 249)
        dgvDocument.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
        dgvDocument.DefaultCellStyle.SelectionBackColor = Color.DarkTurquoise
        dgvDocument.DefaultCellStyle.SelectionForeColor = Color.WhiteSmoke
        dgvDocument.BackgroundColor = Color.WhiteSmoke

        dgvDocument.EnableHeadersVisualStyles = False
        dgvDocument.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        dgvDocument.ColumnHeadersDefaultCellStyle.BackColor = Color.WhiteSmoke
        dgvDocument.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black

        dgvDocument.Columns(0).Visible = False
        dgvDocument.Columns(0).Name = "docNum"

        dgvDocument.Columns(1).HeaderText = "처리"
        dgvDocument.Columns(1).Width = 30
        dgvDocument.Columns(1).Name = "docProcess"

        dgvDocument.Columns(2).HeaderText = "   접 수 일"
        dgvDocument.Columns(2).ReadOnly = True
        dgvDocument.Columns(2).Width = 110

        dgvDocument.Columns(3).Visible = False

        dgvDocument.Columns(4).HeaderText = "                         문 서     제 목"
        dgvDocument.Columns(4).ReadOnly = True
        dgvDocument.Columns(4).Width = 409
    End Sub

    Private Sub ScanDocument()
        ' The scan source is the one saved by picSetting_Click, and the returned list holds one
        ' image file path per scanned page.
        Dim img As List(Of String) = ScanImages(".jpg", True, My.Settings.scan)
        lstImage.LargeImageList = pdfList
        pdfList.ColorDepth = ColorDepth.Depth32Bit
        lstImage.LargeImageList.ImageSize = New Size(90, 128)

        ' ImageNum is not reset here, so a second scan appends keys after the first scan's keys;
        ' picOpen_Click is where the counter restarts at zero.
        For Each imagePath As String In img
            Dim b As New Bitmap(imagePath)
            ' The ImageList key and the item's ImageKey must be the same ImageNum string, or
            ' the thumbnail does not show. The list keeps a copy, so that the file is not held.
            pdfList.Images.Add(ImageNum.ToString, New Bitmap(b))
            b.Dispose()
            Dim item As New ListViewItem
            item.ImageKey = ImageNum.ToString
            ' SubItems(1) is the image path that CreateChart and lstImage_SelectedIndexChanged
            ' read back, so every item must carry it there.
            item.SubItems.Add(imagePath)
            lstImage.Items.Add(item)
            ImageNum += 1
        Next

        ' The comparer orders items by their current Index, so the view follows the collection
        ' order that ListView_DragDrop produces with Insert and Remove.
        lstImage.ListViewItemSorter = New ListViewIndexComparer
        lstImage.InsertionMark.Color = Color.FromArgb(130, 200, 250)
        DragNDrop()
    End Sub

    ''' <summary>
    ''' Commits the checkbox edit at once so CellValueChanged fires on the click rather than
    ''' when the cell loses focus. Mono marks no checkbox cell dirty, so there the content click
    ''' commits it.
    ''' </summary>
    Public Sub dgvDocument_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvDocument.CurrentCellDirtyStateChanged, dgvDocument.CellContentClick
        If dgvDocument.IsCurrentCellDirty OrElse dgvDocument.IsCurrentCellInEditMode Then
            'CheckBox 상태를 DataBase에 저장
            dgvDocument.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Public Sub dgvDocument_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDocument.CellValueChanged
        ' Only edits in the docProcess checkbox column go to the database; the other visible
        ' columns are read-only.
        If dgvDocument.Columns(e.ColumnIndex).Name = "docProcess" Then
            Dim docProcess_cell As DataGridViewCheckBoxCell = dgvDocument.Rows(e.RowIndex).Cells("docProcess")

            Using conn As New SqlConnection(GetConnectionString())
                conn.Open()
                Dim cmd As SqlCommand = conn.CreateCommand
                Dim trans As SqlTransaction = conn.BeginTransaction("UpdateTransaction")
                cmd.Connection = conn
                cmd.Transaction = trans
                cmd.Parameters.Add("@docProcess", SqlDbType.Bit).Value = CBool(docProcess_cell.Value)

                Try
                    ' The row key comes from the first selected row; when that cell holds Nothing,
                    ' DBNull is sent, so no row matches.
                    cmd.Parameters.AddWithValue("@docNum", If(dgvDocument.SelectedRows(0).Cells(0).Value, DBNull.Value))
                    cmd.CommandText = "Update tblDocument set docProcess = " & "@docProcess where docNum = @docNum"
                    cmd.ExecuteNonQuery()
                    trans.Commit()
                    ' The notice appears only when the box is checked; unchecking saves without a
                    ' message.
                    If dgvDocument.Rows(e.RowIndex).Cells("docProcess").Value = True Then
                        MsgBox("완결 처리되었습니다.")
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
                    Try
                        trans.Rollback()
                    Catch ex2 As Exception
                        MsgBox(ex2.Message, MsgBoxStyle.Critical, "오류")
                    End Try
                End Try
            End Using

            dgvDocument.Invalidate()
            ' Leaves edit mode, so that clearing the rows does not commit the cell once more.
            dgvDocument.CancelEdit()
            ' The list is rebuilt from the database. In unfinished-only mode, a row just checked
            ' no longer matches the query and drops out of the grid.
            If chkProcess.Checked Then
                PresentListAll()
                dgvDocumentDesign()
            Else
                PresentListNotDone()
                dgvDocumentDesign()
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a scan, opening is turned off and saving is turned on, so the scanned pages have to be
    ''' saved (or the form reset) before another stored document is opened.
    ''' </summary>
    Private Sub picScan_Click(sender As Object, e As EventArgs) Handles picScan.Click
        ScanDocument()
        picScan.Enabled = True
        picSave.Enabled = True
        picOpen.Enabled = False
        picDeletePdf.Enabled = False
        picDeletePage.Enabled = False
    End Sub

    Private Sub picSave_Click(sender As Object, e As EventArgs) Handles picSave.Click
        ' With OKCancel buttons the result is OK or Cancel; closing the box also yields Cancel, so
        ' the final branch covers every outcome.
        Dim check = MessageBox.Show("문서제목" & txtDocName.Text & "로 PDF파일을 만드시겠습니까?", "알림", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
        If check = DialogResult.OK Then
            Try
                ' The PDF is named after the document title. It is built, then shown in the
                ' viewer, and any failure stops before the database is touched.
                Dim pdf As String = Path.Combine("C:\ScanDocument", txtDocName.Text & ".pdf")
                CreateChart(pdf)
                pdfDocument.LoadFile(pdf)
                pdfDocument.setShowToolbar(False)
                pdfDocument.setView("Fit")
                pdfDocument.setLayoutMode("SinglePage")
                pdfDocument.Show()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
        ElseIf check = DialogResult.Cancel Then
            MessageBox.Show("PDF파일 만들기가 취소되었습니다.")
            Exit Sub
        End If

        ' Nothing is stored unless the viewer holds the file of this save.
        If pdfDocument.src = Nothing Then
            MsgBox("저장할 자료가 없습니다.")
            Exit Sub
        End If

        ' The same path as the PDF just written, so its contents go into docPdf.
        Dim UpFile As String = Path.Combine("C:\ScanDocument", txtDocName.Text & ".pdf")
        Dim pdfLib As New EditPdflib
        Dim cdbCl As New CDB(GetConnectionString)

        ' lblNum holds the docNum of the selected grid row. A match means the stored row is
        ' replaced, with docProcess reset to False. No match inserts a new row, and since docNum
        ' is not in the insert list, the database supplies it.
        Dim dt As DataTable = cdbCl.GetDataTable("select * from tblDocument where docNum = " & "'" & lblNum.Text & "'")
        cdbCl.close()
        If dt.Rows.Count > 0 Then
            Dim sql As String = "Update tblDocument set docDate = @docDate, " &
                                "docPart = @docPart, " &
                                "docName = @docName, " &
                                "docPdf = @docPdf, " &
                                "docProcess = @docProcess where " &
                                "docNum = @docNum"
            Dim cmd As New SqlCommand(sql)
            cmd.Parameters.Add("@docDate", SqlDbType.Date).Value = dtpDocument.Value
            cmd.Parameters.Add("@docPart", SqlDbType.NChar).Value = cbPart.Text
            cmd.Parameters.Add("@docName", SqlDbType.NChar).Value = txtDocName.Text
            cmd.Parameters.Add("@docPdf", SqlDbType.Binary).Value = pdfLib.ReadFs(UpFile)
            cmd.Parameters.Add("@docProcess", SqlDbType.Bit).Value = False
            cmd.Parameters.AddWithValue("@docNum", lblNum.Text)
            ' On failure InsertUpdateData has already shown the error, so the form keeps its pages
            ' and files for another try.
            If Not InsertUpdateData(cmd) Then Exit Sub
            MsgBox("업데이트 되었습니다.")
        Else
            Dim sql As String = "insert into tblDocument(docDate, docPart, docName, docPdf, docProcess) values " &
                                "(@docDate, @docPart, @docName, @docPdf, @docProcess)"
            Dim cmd1 As New SqlCommand(sql)
            cmd1.Parameters.Add("@docDate", SqlDbType.Date).Value = dtpDocument.Value
            cmd1.Parameters.Add("@docPart", SqlDbType.NChar).Value = cbPart.Text
            cmd1.Parameters.Add("@docName", SqlDbType.NChar).Value = txtDocName.Text
            cmd1.Parameters.Add("@docPdf", SqlDbType.Binary).Value = pdfLib.ReadFs(UpFile)
            cmd1.Parameters.Add("@docProcess", SqlDbType.Bit).Value = False
            If Not InsertUpdateData(cmd1) Then Exit Sub
            MsgBox("저장 되었습니다.")
        End If

        ' Disposes the preview bitmap; when none is shown, Image is Nothing, and the empty Catch
        ' lets that pass.
        Try
            picSelectedImage.Image.Dispose()
        Catch
        End Try

        ' Deletes every file under C:\ScanDocument, the new PDF and medical.pdf included;
        ' btnIni_Click writes medical.pdf again.
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(
            "C:\ScanDocument",
            FileIO.SearchOption.SearchAllSubDirectories, "*.*")
            My.Computer.FileSystem.DeleteFile(foundFile)
        Next foundFile

        lstImage.Clear()
        lstImage.Items.Clear()
        picSelectedImage.Image = Nothing
        ' Every action is disabled after a save; btnIni_Click re-enables scanning and opening.
        picScan.Enabled = False
        picSave.Enabled = False
        picOpen.Enabled = False
        picDeletePdf.Enabled = False
        picDeletePage.Enabled = False

        If chkProcess.Checked Then
            PresentListAll()
        Else
            PresentListNotDone()
        End If
        dgvDocumentDesign()
        Me.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Writes one page per list item, in the current item order, so drag reordering and page
    ''' deletion decide the PDF's page order.
    ''' </summary>
    Private Sub CreateChart(tarPdf As String)
        Dim doc As New iTextSharp.text.Document
        Dim pdfFile = New FileStream(tarPdf, FileMode.Create)
        Dim writer = PdfWriter.GetInstance(doc, pdfFile)
        Dim iStart As Integer
        Dim iEnd As Integer
        iStart = 0
        ' With no items no image is added, and iText refuses to close a document without pages;
        ' picSave_Click catches that error and shows its message.
        iEnd = lstImage.Items.Count
        doc.Open()
        Try
            While iStart < iEnd
                Dim jpg = iTextSharp.text.Image.GetInstance(File.ReadAllBytes(lstImage.Items(iStart).SubItems(1).Text))
                ' ScaleToFit keeps the aspect ratio: for example, a 1000 by 1414 image is scaled
                ' by 750/1414, to about 530 by 750.
                jpg.ScaleToFit(750.0F, 750.0F)
                doc.Add(jpg)
                doc.NewPage()
                iStart = iStart + 1
            End While
            ' The document is closed before the writer so that the PDF is finished. The Finally
            ' block releases the file even if reading an image throws partway through.
            doc.Close()
            writer.Close()
        Finally
            pdfFile.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the error and returns False instead of throwing when the command fails; the
    ''' connection is closed in every case.
    ''' </summary>
    Public Function InsertUpdateData(cmd As SqlCommand) As Boolean
        Dim conn As New SqlConnection(GetConnectionString)
        ' Each call opens its own connection, so callers build the SqlCommand without one.
        cmd.CommandType = CommandType.Text
        cmd.Connection = conn
        Try
            conn.Open()
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
            Return False
        Finally
            conn.Close()
            conn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Binds the query result straight to the grid, so its columns follow this select list, which
    ''' has no docProcess.
    ''' </summary>
    Private Sub PresentList()
        Dim cdbCl As New CDB(GetConnectionString)
        Dim dt As DataTable = cdbCl.GetDataTable("select docNum, docDate, docPart, docName from tblDocument order by docDate DESC")
        dgvDocument.DataSource = dt
    End Sub

    Private Sub picOpen_Click(sender As Object, e As EventArgs) Handles picOpen.Click
        ' Thumbnail keys restart at zero, which matches OpenImage clearing pdfList before
        ' refilling it.
        ImageNum = 0
        ' OpenDb has to run first, since it writes the temp.pdf that OpenImage extracts pages
        ' from.
        OpenDb()
        OpenImage()

        pdfDocument.setShowToolbar(True)
        pdfDocument.setView("Fit")
        pdfDocument.setLayoutMode("SinglePage")
        pdfDocument.Show()

        picScan.Enabled = True
        picSave.Enabled = True
        picOpen.Enabled = True
        picDeletePdf.Enabled = True
        picDeletePage.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes the stored PDF bytes to C:\ScanChart\temp.pdf, which OpenImage reads next; the
    ''' folder is created at load.
    ''' </summary>
    Private Sub OpenDb()
        Dim cdbCl As New CDB(GetConnectionString)
        Dim fis As FileStream = Nothing
        Try
            ' The key is taken from the selected row's hidden first cell. With no selected row,
            ' SelectedRows(0) throws, and the Catch below asks the user to pick a document.
            Dim dt As DataTable = cdbCl.GetDataTable("select * from tblDocument where docNum = " & "'" & dgvDocument.SelectedRows(0).Cells(0).Value & "'")
            If dt.Rows.Count > 0 Then
                ' A DBNull docPdf fails this cast and ends up in the same Catch as an empty
                ' selection.
                Dim bytImg As Byte() = CType(dt.Rows(0).Item("docPdf"), Byte())
                ''' 복사 저장 '''
                Dim filePath As String = Path.Combine("C:\ScanChart", "temp.pdf")
                fis = New FileStream(filePath, FileMode.Create)
                fis.Write(bytImg, 0, bytImg.Length)
                fis.Close()
                ''' 복사 저장 end '''
                cdbCl.close()
                pdfDocument.LoadFile(filePath)
            Else
                MsgBox("해당 문서를 읽어올 수 없습니다.")
            End If
        Catch
            MsgBox("불러올 문서를 선택해주세요.")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the page list from C:\ScanChart\temp.pdf in two passes. The first saves each
    ''' extracted image as &lt;n&gt;.jpeg, with n taken from ImageNum. The second loads each file
    ''' back and adds a copy under the key from ImageNum2. Both counters start at the same value, so
    ''' the file n.jpeg gets key n. For example, three images with ImageNum at 0 give 0.jpeg to
    ''' 2.jpeg, keys "0" to "2", and ImageNum ends at 3.
    ''' </summary>
    Private Sub OpenImage()
        lstImage.Clear()
        Dim images As List(Of System.Drawing.Image) = PdfManipulation2.ExtractImages(Path.Combine("C:\ScanChart", "temp.pdf"))
        lstImage.LargeImageList = pdfList
        pdfList.ColorDepth = ColorDepth.Depth32Bit
        lstImage.LargeImageList.ImageSize = New Size(90, 128)

        ' Drops the thumbnails of an earlier scan or open, so that the restarted keys point only
        ' at this document's pages.
        pdfList.Images.Clear()

        Dim images2 As New List(Of String)
        ImageNum2 = ImageNum
        For Each pdfImage In images
            Dim item As New ListViewItem
            Dim b As New Bitmap(pdfImage)
            item.Tag = ImageNum.ToString
            b.Save(Path.Combine("C:\ScanChart", item.Tag & ".jpeg"), ImageFormat.Jpeg)
            b.Dispose()
            item.SubItems.Add(ImageNum.ToString)
            images2.Add(Path.Combine("C:\ScanChart", item.Tag.ToString & ".jpeg"))
            ImageNum += 1
        Next
        For Each imagePath As String In images2
            Dim item As New ListViewItem
            Dim c As New Bitmap(imagePath)
            ' The list keeps a copy, so c can be disposed and the file is not held open.
            pdfList.Images.Add(ImageNum2.ToString, New Bitmap(c))
            c.Dispose()
            item.ImageKey = ImageNum2.ToString
            item.SubItems.Add(imagePath)
            lstImage.Items.Add(item)
            ImageNum2 += 1
        Next
        lstImage.ListViewItemSorter = New ListViewIndexComparer
        lstImage.InsertionMark.Color = Color.FromArgb(130, 200, 250)

        DragNDrop()
    End Sub

    ''' <summary>
    ''' Handlers are attached only on the first call; adding them again would make every drag event
    ''' run once per attachment. The insertion mark needs visual styles, so without themes the list
    ''' cannot be reordered by dragging.
    ''' </summary>
    Private Sub DragNDrop()
        If pressOpenCount = 0 Then
            If OSFeature.Feature.IsPresent(OSFeature.Themes) Then
                lstImage.AllowDrop = True
                AddHandler lstImage.ItemDrag, AddressOf ListView_ItemDrag
                AddHandler lstImage.DragEnter, AddressOf ListView_DragEnter
                AddHandler lstImage.DragOver, AddressOf ListView_DragOver
                AddHandler lstImage.DragLeave, AddressOf ListView_DragLeave
                AddHandler lstImage.DragDrop, AddressOf ListView_DragDrop
            End If
        End If
        pressOpenCount += 1
    End Sub
    Private Sub ListView_ItemDrag(sender As Object, e As ItemDragEventArgs)
        ' The dragged data is the ListViewItem itself, which ListView_DragDrop gets back by its
        ' type.
        lstImage.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Sub ListView_DragEnter(sender As Object, e As DragEventArgs)
        ' Accepts whatever effect the source offers, here Move from ListView_ItemDrag.
        e.Effect = e.AllowedEffect
    End Sub

    Private Sub ListView_DragOver(sender As Object, e As DragEventArgs)
        ' Drag coordinates are in screen space and are converted to the list's client space before
        ' hit-testing. NearestIndex gives -1 when no item is near.
        Dim pt As Point = lstImage.PointToClient(New Point(e.X, e.Y))
        Dim index As Integer = lstImage.InsertionMark.NearestIndex(pt)

        If index > -1 Then
            Dim rect As System.Drawing.Rectangle = lstImage.GetItemRect(index)
            ' The mark goes after the item when the pointer is right of its centre: for example,
            ' an item at Left 100 and Width 90 has its centre at 145, so X = 150 puts the mark
            ' after it.
            If pt.X > rect.Left + rect.Width / 2 Then
                lstImage.InsertionMark.AppearsAfterItem = True
            Else
                lstImage.InsertionMark.AppearsAfterItem = False
            End If
        End If
        ' Setting -1 hides the mark, and ListView_DragDrop treats -1 as no drop target.
        lstImage.InsertionMark.Index = index
    End Sub

    Private Sub ListView_DragLeave(sender As Object, e As EventArgs)
        ' Hiding the mark when the pointer leaves makes a later drop with no mark do nothing.
        lstImage.InsertionMark.Index = -1
    End Sub

    Private Sub ListView_DragDrop(sender As Object, e As DragEventArgs)
        ' The target comes from the insertion mark drawn during DragOver, not from the drop point.
        Dim index As Integer = lstImage.InsertionMark.Index
        If index = -1 Then
            Return
        End If

        If lstImage.InsertionMark.AppearsAfterItem Then
            index += 1
        End If

        Dim dragItem As ListViewItem = e.Data.GetData(GetType(ListViewItem))
        ' A clone is inserted before the original is removed, with its ImageKey set so the
        ' thumbnail stays. For example, dragging A in A,B,C,D to after C gives index 3: insertion
        ' makes A,B,C,A',D, and removal leaves B,C,A',D.
        lstImage.Items.Insert(index, dragItem.Clone()).ImageKey = dragItem.ImageKey
        lstImage.Items.Remove(dragItem)
    End Sub

    Private Sub picDeletePdf_Click(sender As Object, e As EventArgs) Handles picDeletePdf.Click
        Dim check = MessageBox.Show(txtDocName.Text & " 를 삭제하시겠습니까?", "문서 삭제", MessageBoxButtons.YesNo)
        If check = DialogResult.No Then
            MessageBox.Show("문서 삭제가 취소되었습니다.")
        ElseIf check = DialogResult.Yes Then
            ' Deletes the row of the selected grid row. The list is refreshed below whether or not
            ' the user confirmed, and the form is reset only after a successful delete.
            Dim docNum As Object = dgvDocument.SelectedRows(0).Cells(0).Value
            Dim sql As String = "Delete from tblDocument where docNum = @docNum"
            Dim cmd As New SqlCommand(sql)
            cmd.Parameters.AddWithValue("@docNum", If(docNum, DBNull.Value))
            If InsertUpdateData(cmd) Then
                MessageBox.Show(txtDocName.Text & " 가 삭제되었습니다.")
                IniForm1()
            End If
        End If
        If chkProcess.Checked Then
            PresentListAll()
        Else
            PresentListNotDone()
        End If
        dgvDocumentDesign()
    End Sub

    ''' <summary>
    ''' Returns the form to its starting state after a delete. It empties C:\ScanChart, which holds
    ''' temp.pdf and the extracted pages, and points the viewer at a file name this code never
    ''' writes, in place of the deleted document.
    ''' </summary>
    Private Sub IniForm1()
        dtpDocument.Value = Date.Today
        txtDocName.Text = ""

        Try
            picSelectedImage.Image.Dispose()
        Catch
        End Try

        For Each foundFile As String In My.Computer.FileSystem.GetFiles(
            "C:\ScanChart",
            FileIO.SearchOption.SearchAllSubDirectories, "*.*")
            My.Computer.FileSystem.DeleteFile(foundFile)
        Next foundFile

        pdfDocument.LoadFile("DONTEXISTS.pdf")

        lstImage.Clear()
        lstImage.Items.Clear()
        picSelectedImage.Image = Nothing
        picScan.Enabled = True
        picSave.Enabled = False
        picOpen.Enabled = True
        picDeletePdf.Enabled = False
        picDeletePage.Enabled = False
        Me.Show()
        Application.DoEvents()
        txtDocName.Focus()
    End Sub

    Private Sub picDeletePage_Click(sender As Object, e As EventArgs) Handles picDeletePage.Click
        ' The selection is copied to an array first, because removing items changes SelectedItems
        ' while it is being enumerated. A removed item is only left out of the next CreateChart;
        ' its file stays until the folder is emptied.
        For Each item As ListViewItem In lstImage.SelectedItems.Cast(Of ListViewItem).ToArray()
            lstImage.Items.Remove(item)
        Next
    End Sub

    Private Sub picSetting_Click(sender As Object, e As EventArgs) Handles picSetting.Click
        ' Saving the chosen source makes ScanDocument use it in later sessions too.
        My.Settings.scan = GetScanSource()
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Each button swaps to its "2" image while hovered and back to its "1" image when the pointer
    ''' leaves.
    ''' </summary>
    Private Sub picScan_MouseHover(sender As Object, e As EventArgs) Handles picScan.MouseHover
        picScan.Image = My.Resources.ResourceManager.GetObject("scan2")
    End Sub

    Private Sub picScan_MouseLeave(sender As Object, e As EventArgs) Handles picScan.MouseLeave
        picScan.Image = My.Resources.ResourceManager.GetObject("scan1")
    End Sub

    Private Sub picSave_MouseHover(sender As Object, e As EventArgs) Handles picSave.MouseHover
        picSave.Image = My.Resources.ResourceManager.GetObject("save2")
    End Sub

    Private Sub picSave_MouseLeave(sender As Object, e As EventArgs) Handles picSave.MouseLeave
        picSave.Image = My.Resources.ResourceManager.GetObject("save1")
    End Sub

    Private Sub picOpen_MouseHover(sender As Object, e As EventArgs) Handles picOpen.MouseHover
        picOpen.Image = My.Resources.ResourceManager.GetObject("open2")
    End Sub

    Private Sub picOpen_MouseLeave(sender As Object, e As EventArgs) Handles picOpen.MouseLeave
        picOpen.Image = My.Resources.ResourceManager.GetObject("open1")
    End Sub

    Private Sub picDeletePdf_MouseHover(sender As Object, e As EventArgs) Handles picDeletePdf.MouseHover
        picDeletePdf.Image = My.Resources.ResourceManager.GetObject("delete2")
    End Sub

    Private Sub picDeletePdf_MouseLeave(sender As Object, e As EventArgs) Handles picDeletePdf.MouseLeave
        picDeletePdf.Image = My.Resources.ResourceManager.GetObject("delete1")
    End Sub

    Private Sub picDeletePage_MouseHover(sender As Object, e As EventArgs) Handles picDeletePage.MouseHover
        picDeletePage.Image = My.Resources.ResourceManager.GetObject("deletepage2")
    End Sub

    Private Sub picDeletePage_MouseLeave(sender As Object, e As EventArgs) Handles picDeletePage.MouseLeave
        picDeletePage.Image = My.Resources.ResourceManager.GetObject("deletepage1")
    End Sub

    Private Sub picSetting_MouseHover(sender As Object, e As EventArgs) Handles picSetting.MouseHover
        picSetting.Image = My.Resources.ResourceManager.GetObject("setting2")
    End Sub

    Private Sub picSetting_MouseLeave(sender As Object, e As EventArgs) Handles picSetting.MouseLeave
        picSetting.Image = My.Resources.ResourceManager.GetObject("setting1")
    End Sub

    ''' <summary>
    ''' Resets the input fields and the page list. medical.pdf is written again because
    ''' picSave_Click empties its folder. pdfList and ImageNum are left as they are, so a following
    ''' scan continues the key numbering.
    ''' </summary>
    Private Sub btnIni_Click(sender As Object, e As EventArgs) Handles btnIni.Click
        dtpDocument.Value = Date.Today
        cbPart.Text = ""
        txtDocName.Text = ""
        ' 복사 저장
        Dim ImageData1 As Byte() = CType(My.Resources.ResourceManager.GetObject("medical"), Byte())
        Dim fs1 As FileStream
        Dim filePath1 As String = Path.Combine("C:\ScanDocument", "medical.pdf")
        fs1 = New FileStream(filePath1, FileMode.Create)
        fs1.Write(ImageData1, 0, ImageData1.Length)
        fs1.Close()
        '' 복사 저장 end
        lstImage.Items.Clear()
        picScan.Enabled = True
        picSave.Enabled = False
        picOpen.Enabled = True
        picDeletePdf.Enabled = False
        picDeletePage.Enabled = False
    End Sub

    Private Sub dgvDocument_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDocument.CellDoubleClick
        ImageNum = 0
        ' Unlike picOpen_Click, only the viewer is loaded; the thumbnails in lstImage are not
        ' rebuilt.
        OpenDb()

        pdfDocument.setShowToolbar(True)
        pdfDocument.setView("Fit")
        pdfDocument.setLayoutMode("SinglePage")
        pdfDocument.Show()

        picScan.Enabled = True
        picSave.Enabled = True
        picOpen.Enabled = True
        picDeletePdf.Enabled = True
        picDeletePage.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the edit fields from the selected row. lblNum decides whether picSave_Click updates or
    ''' inserts. The empty Catch covers a moment with no selected row, and a cell value that the
    ''' field cannot take.
    ''' </summary>
    Private Sub dgvDocument_SelectionChanged(sender As Object, e As EventArgs) Handles dgvDocument.SelectionChanged
        Try
            lblNum.Text = dgvDocument.SelectedRows(0).Cells(0).Value  'docNum
            ' Cell 2 holds the shortened date text from the list builders, which is converted back
            ' to a Date for the picker.
            dtpDocument.Value = dgvDocument.SelectedRows(0).Cells(2).Value 'docDate
            cbPart.Text = dgvDocument.SelectedRows(0).Cells(3).Value '발행처
            txtDocName.Text = dgvDocument.SelectedRows(0).Cells(4).Value 'docName
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lstImage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstImage.SelectedIndexChanged
        Try
            ' A copy of the image is shown, so that its stream can be closed right away.
            Using str As Stream = File.OpenRead(lstImage.SelectedItems(0).SubItems(1).Text), img As System.Drawing.Image = System.Drawing.Image.FromStream(str)
                picSelectedImage.Image = New Bitmap(img)
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Switches between all documents and unfinished ones only. The same flag decides which list
    ''' the save, delete and checkbox handlers rebuild.
    ''' </summary>
    Private Sub chkProcess_CheckedChanged(sender As Object, e As EventArgs) Handles chkProcess.CheckedChanged
        If chkProcess.Checked = True Then
            PresentListAll()
            dgvDocumentDesign()
            Dim cdbCl As New CDB(GetConnectionString)
            Dim dt As DataTable = cdbCl.GetDataTable("select docNum, docProcess from tblDocument")
            For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                For j As Integer = 0 To dgvDocument.Rows.Count - 1 Step 1
                    If dt.Rows(i).Item(0) = dgvDocument.Rows(j).Cells(1).Value Then
                        dgvDocument.Rows(j).Cells(2).Value = dt.Rows(i).Item(1)
                    End If
                Next
            Next
        ElseIf chkProcess.Checked = False Then
            PresentListNotDone()
            dgvDocumentDesign()
        End If
    End Sub


    ''' <summary>
    ''' Orders items by their position in the collection, so sorting never moves them. The
    ''' difference of two indices is negative when x comes first: for example, 1 − 4 = −3. Index
    ''' values are small, so the subtraction cannot overflow.
    ''' </summary>
    Private Class ListViewIndexComparer
        Implements IComparer
        Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare
            Return CType(x, ListViewItem).Index - CType(y, ListViewItem).Index
        End Function
    End Class

End Class
