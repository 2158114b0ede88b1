Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports TalsaVik

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives Form1 as the program does: on an STA thread of its own, behind the serial dialog, with
' each modal box it opens answered from a timer while that box is open.
Module Ui
    Private pending As Queue(Of Action(Of Form))
    Private unexpected As List(Of String)

    Sub Run(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim thread As New Thread(Sub()
                                     pending = New Queue(Of Action(Of Form))
                                     unexpected = New List(Of String)
                                     Dim answered As Form = Nothing
                                     Dim timer As New Windows.Forms.Timer With {.Interval = 20}
                                     AddHandler timer.Tick, Sub()
                                                                Dim box As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                                                If box Is answered Then Return
                                                                answered = box
                                                                If box Is Nothing Then Return
                                                                AddHandler box.VisibleChanged, Sub() answered = Nothing
                                                                If pending.Count > 0 Then
                                                                    Dim [step] As Action(Of Form) = pending.Dequeue()
                                                                    box.BeginInvoke(New MethodInvoker(Sub() [step](box)))
                                                                Else
                                                                    unexpected.Add(box.Text)
                                                                    box.Close()
                                                                End If
                                                            End Sub
                                     timer.Start()
                                     Try
                                         body()
                                         Assert.Empty(unexpected)
                                         Assert.Empty(pending)
                                     Catch ex As Exception
                                         failure = ExceptionDispatchInfo.Capture(ex)
                                     Finally
                                         timer.Dispose()
                                         For Each form In Application.OpenForms.Cast(Of Form)().ToList()
                                             form.Dispose()
                                         Next
                                         WaitForChildren()
                                     End Try
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ' The next modal boxes, in the order they open, are answered by these steps.
    Sub Answer(ParamArray steps As Action(Of Form)())
        For Each [step] In steps
            pending.Enqueue([step])
        Next
    End Sub

    Function Press(button As String) As Action(Of Form)
        Return Sub(box) box.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
    End Function

    ' Types a path into a file dialog and presses its Open or Save button.
    Function Choose(path As String, button As String) As Action(Of Form)
        Return Sub(box)
                   box.Controls.OfType(Of ComboBox)().ElementAt(1).Text = path
                   Press(button)(box)
               End Sub
    End Function

    ' Starts Form1 with this command line, as My.Application does; the serial dialog that its
    ' Load shows first is closed, and serialCheck sees it.
    Function Start(Optional serialCheck As Action(Of Serial_Input) = Nothing, Optional commandLine As String() = Nothing) As Form1
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance).
            SetValue(Global.TalsaVik.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)(If(commandLine, {})))
        Answer(Sub(box)
                   If serialCheck IsNot Nothing Then serialCheck(DirectCast(box, Serial_Input))
                   box.Close()
               End Sub)
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    ' What the program writes beside itself: utils\nb.conf and the stand-ins' logs.
    Function Beside(name As String) As String
        Return Path.Combine(Application.StartupPath, name)
    End Function

    Sub Settings(conf As String)
        File.WriteAllText(Beside("utils/nb.conf"), conf.Replace("|", vbCrLf))
    End Sub

    ' Characters and keys reach a control through its own handlers, as from the keyboard.
    Sub Type(editor As Control, text As String)
        For Each c In text
            Raise(editor, "OnKeyPress", New KeyPressEventArgs(c))
        Next
    End Sub

    Sub Key(target As Control, keyData As Keys)
        Raise(target, "OnKeyDown", New KeyEventArgs(keyData))
    End Sub

    Sub Raise(target As Control, handler As String, e As EventArgs)
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ' The colour the editor shows for one character.
    Function ColorAt(editor As RichTextBox, position As Integer) As Color
        Dim start As Integer = editor.SelectionStart
        editor.Select(position, 1)
        ColorAt = editor.SelectionColor
        editor.Select(start, 0)
    End Function

    ' The programs the form started end before the test does: Mono aborts when it exits while
    ' it still waits for one.
    Private Sub WaitForChildren()
        For i = 1 To 100
            If Directory.GetDirectories("/proc/self/task").All(Function(task) File.ReadAllText(task & "/children") = "") Then Return
            Thread.Sleep(50)
        Next
    End Sub

    ' What a started program has written to this file, once it has.
    Function WaitFor(path As String) As String
        WaitFor = ""
        For i = 1 To 100
            If File.Exists(path) Then WaitFor = File.ReadAllText(path)
            If WaitFor <> "" Then Return WaitFor
            Thread.Sleep(50)
        Next
    End Function
End Module
