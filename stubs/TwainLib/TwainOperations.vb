' Stand-in for TwainLib, the scanner (a device): the source is a folder of page images, and a
' "scan" copies each image of that folder into C:\ScanDocument as a JPEG.
Imports System.Drawing.Imaging
Imports System.IO

Namespace Global.TwainLib

    Public Class TwainOperations

        ''' <summary>Lets the user pick the folder that stands for the scanner; "" when cancelled.</summary>
        Public Shared Function GetScanSource() As String
            Using dlg As New FolderBrowserDialog
                If dlg.ShowDialog() = DialogResult.OK Then Return dlg.SelectedPath
            End Using
            Return ""
        End Function

        ''' <summary>
        ''' "Scans" the images of the source folder in name order and returns the paths of the JPEGs
        ''' written into C:\ScanDocument, named after the time of the scan and the page.
        ''' </summary>
        Public Shared Function ScanImages(extension As String, showUI As Boolean, source As String) As List(Of String)
            Dim pages As New List(Of String)
            If String.IsNullOrEmpty(source) OrElse Not Directory.Exists(source) Then Return pages
            Dim files As New List(Of String)
            For Each f As String In Directory.GetFiles(source)
                Select Case Path.GetExtension(f).ToLowerInvariant()
                    Case ".jpg", ".jpeg", ".png", ".bmp", ".gif", ".tif", ".tiff"
                        files.Add(f)
                End Select
            Next
            files.Sort(StringComparer.Ordinal)
            Dim stamp As String = DateTime.Now.ToString("yyyyMMddHHmmssfff")
            For i As Integer = 0 To files.Count - 1
                Dim target As String = Path.Combine("C:\ScanDocument", stamp & "_" & (i + 1).ToString() & extension)
                Using img As Image = Image.FromFile(files(i))
                    img.Save(target, ImageFormat.Jpeg)
                End Using
                pages.Add(target)
            Next
            Return pages
        End Function
    End Class

End Namespace
