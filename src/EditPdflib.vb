Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Public Class EditPdflib
    ''' <summary>
    ''' Opens the PDF with an iTextSharp reader only to read its page count, and closes the reader
    ''' before returning.
    ''' </summary>
    Function PageCount(ByVal sourcePdf As String) As Integer
        Dim reader As PdfReader = Nothing
        Dim cnt As Integer = 0

        reader = New PdfReader(sourcePdf)
        cnt = reader.NumberOfPages
        reader.Close()

        Return cnt
    End Function

    ''' <summary>
    ''' Loads the whole file into one byte array, sized from the stream length, so the entire file
    ''' sits in memory at once.
    ''' </summary>
    Public Function ReadFs(ByVal srcPdf As String) As Byte()
        Dim fs As New FileStream(srcPdf, FileMode.Open, FileAccess.Read)
        Dim br As New BinaryReader(fs)
        ' Convert.ToInt32 throws OverflowException for files over 2 GB; an empty file yields a
        ' zero-length array.
        Dim b As Byte() = br.ReadBytes(Convert.ToInt32(fs.Length))
        br.Close()
        fs.Close()
        Return b
    End Function
End Class
