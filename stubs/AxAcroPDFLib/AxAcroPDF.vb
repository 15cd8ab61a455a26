' Stand-in for the PDF viewer control of a host program (AxAcroPDFLib.AxAcroPDF), which can't be
' had here: a plain control that shows the name of the file it was given.
Imports System.ComponentModel
Imports System.IO

Namespace Global.AxAcroPDFLib

    Public Class AxAcroPDF
        Inherits Label
        Implements ISupportInitialize

        Public Property OcxState As AxHost.State

        ''' <summary>The loaded file, Nothing until a file that exists is loaded.</summary>
        Public ReadOnly Property src As String

        Public Function LoadFile(fileName As String) As Boolean
            _src = If(File.Exists(fileName), fileName, Nothing)
            Text = If(_src, "")
            Return _src IsNot Nothing
        End Function

        Public Sub setShowToolbar(showToolbar As Boolean)
        End Sub

        Public Sub setView(viewMode As String)
        End Sub

        Public Sub setLayoutMode(layoutMode As String)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
