Imports System.IO
Imports iTextSharp.text.pdf

''' <summary>
''' Reads back the page images of a PDF such as frmDocument.CreateChart writes.
''' </summary>
Public Class PdfManipulation2

    ''' <summary>
    ''' The images of each page, in page order.
    ''' </summary>
    Public Shared Function ExtractImages(pdfPath As String) As List(Of System.Drawing.Image)
        Dim images As New List(Of System.Drawing.Image)
        Dim reader As New PdfReader(pdfPath)
        Try
            For page As Integer = 1 To reader.NumberOfPages
                Dim resources As PdfDictionary = reader.GetPageN(page).GetAsDict(PdfName.Resources)
                Dim xObjects As PdfDictionary = If(resources Is Nothing, Nothing, resources.GetAsDict(PdfName.Xobject))
                If xObjects Is Nothing Then Continue For
                For Each key As PdfName In xObjects.Keys
                    Dim stream = TryCast(PdfReader.GetPdfObject(xObjects.Get(key)), PrStream)
                    If stream Is Nothing OrElse Not PdfName.Image.Equals(stream.Get(PdfName.Subtype)) Then Continue For
                    Dim bytes As Byte() = PdfReader.GetStreamBytesRaw(stream)
                    images.Add(System.Drawing.Image.FromStream(New MemoryStream(bytes)))
                Next
            Next
        Finally
            reader.Close()
        End Try
        Return images
    End Function
End Class
