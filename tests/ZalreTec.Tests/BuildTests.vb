Imports System.IO
Imports iTextSharp.text.pdf

Public Class BuildTests
    <Fact>
    Public Sub VaccineWindowIsBuiltWithItsShapes()
        Ui.Run(Sub()
                   Using f As New frmVaccine
                       Dim container = f.tp1Left.Controls.OfType(Of Microsoft.VisualBasic.PowerPacks.ShapeContainer).Single()
                       Assert.Equal(6, container.Shapes.Count)
                       Using bmp As New Bitmap(container.Width, container.Height)
                           container.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                           ' Inside RectangleShape1 (143, 35, 259 x 30) and beside it.
                           Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(250, 50).ToArgb())
                           Assert.NotEqual(Color.White.ToArgb(), bmp.GetPixel(120, 50).ToArgb())
                       End Using
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub PageImagesComeBackFromThePdfInPageOrder()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "pdfimages")).FullName
        Dim pages As New List(Of String)
        For Each size In {New Size(40, 60), New Size(80, 50), New Size(30, 30)}
            Dim file = Path.Combine(dir, $"{size.Width}.jpg")
            Using bmp As New Bitmap(size.Width, size.Height)
                bmp.Save(file, Imaging.ImageFormat.Jpeg)
            End Using
            pages.Add(file)
        Next
        ' Written as frmDocument.CreateChart writes its PDF.
        Dim pdf = Path.Combine(dir, "pages.pdf")
        Dim doc As New iTextSharp.text.Document
        Dim writer = PdfWriter.GetInstance(doc, New FileStream(pdf, FileMode.Create))
        doc.Open()
        For Each file In pages
            Dim jpg = iTextSharp.text.Image.GetInstance(file)
            jpg.ScaleToFit(750.0F, 750.0F)
            doc.Add(jpg)
            doc.NewPage()
        Next
        doc.Close()
        writer.Close()

        Dim images = PdfManipulation2.ExtractImages(pdf)
        Assert.Equal({40, 80, 30}, images.Select(Function(i) i.Width))
        Assert.Equal({60, 50, 30}, images.Select(Function(i) i.Height))
    End Sub
End Class
