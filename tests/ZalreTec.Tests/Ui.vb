Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one UI thread, as the program runs, and answers the program's modal dialogs:
''' a message box is recorded in Messages and answered with Answer (its first button when empty);
''' any other dialog goes to Responder, or is recorded in Dialogs and closed with OK. A dialog is
''' answered once it has stayed open for a tick, so that one which closes itself is left alone. An
''' exception that the program leaves unhandled fails the test; endless message boxes end the run.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Dialogs As New List(Of Form)
    Public Answer As String = ""
    Public Responder As Action(Of Form)

    Private invoker As Control
    Private ReadOnly seen As New HashSet(Of Form)
    Private ReadOnly waiting As New HashSet(Of Form)
    Private unhandled As Exception

    Public Sub Run(action As Action)
        If invoker Is Nothing Then Start()
        Messages.Clear() : Dialogs.Clear() : seen.Clear() : waiting.Clear()
        unhandled = Nothing
        Answer = "" : Responder = Nothing
        Dim err As Exception = Nothing
        invoker.Invoke(New MethodInvoker(Sub()
                                             Try
                                                 action()
                                             Catch ex As Exception
                                                 err = ex
                                             End Try
                                         End Sub))
        If err Is Nothing Then err = unhandled
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>Lets the UI thread handle what is pending, e.g. a dialog opened by the last step.</summary>
    Public Sub Pump(Optional milliseconds As Integer = 300)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        While Date.Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Prints the document as the form has it, into pages kept in memory.</summary>
    Public Function PageCount(document As Drawing.Printing.PrintDocument) As Integer
        Dim controller As New Drawing.Printing.PreviewPrintController
        Dim previous = document.PrintController
        document.PrintController = controller
        document.Print()
        document.PrintController = previous
        Return controller.GetPreviewPageInfo().Length
    End Function

    ''' <summary>
    ''' Runs the steps and returns the text of what they printed on the CUPS PDF printer, which puts
    ''' each print into ~/PDF; Nothing when no print arrives within the given seconds.
    ''' </summary>
    Public Function PrintedText(steps As Action, Optional seconds As Integer = 30) As String
        Dim folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim files = Function() If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder), {})
        Dim before = files()
        Run(steps)
        Dim deadline = Date.Now.AddSeconds(seconds)
        While Date.Now < deadline
            ' The file is complete once CUPS has no job left.
            Dim added = files().Except(before).FirstOrDefault()
            If added IsNot Nothing AndAlso Output("lpstat", "-o") = "" Then Return Output("pdftotext", $"""{added}"" -")
            Thread.Sleep(200)
        End While
        Return Nothing
    End Function

    ''' <summary>Runs a command and returns what it writes to standard output.</summary>
    Public Function Output(command As String, arguments As String) As String
        Dim info As New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    Private Sub Start()
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                                AddHandler Application.ThreadException, Sub(s, e) unhandled = If(unhandled, e.Exception)
                                invoker = New Control
                                invoker.CreateControl()
                                Dim h = invoker.Handle
                                Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                                AddHandler timer.Tick, AddressOf Answer_Tick
                                timer.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
    End Sub

    Private Sub Answer_Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not f.Modal OrElse Not f.Visible OrElse seen.Contains(f) Then Continue For
            If waiting.Add(f) Then Continue For
            seen.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                If Messages.Count > 20 Then
                    ' Boxes that keep coming never return to the test: end the run, failed.
                    Console.Error.WriteLine("Endless message boxes: " & String.Join(" | ", Messages.Distinct()))
                    Environment.Exit(1)
                End If
                Dim buttons = f.Controls.OfType(Of Button).ToList()
                Dim choice = buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer)
                If choice Is Nothing Then choice = buttons.First()
                choice.PerformClick()
            ElseIf Responder IsNot Nothing Then
                Responder(f)
            Else
                Dialogs.Add(f)
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub
End Module
