Imports TalsaVik

Public Class EditorTests

    ''' <summary>
    ''' The function's own name serves as the variable holding the result, so the editor returned is
    ''' the one whose text was just set, with the caret at 0.
    ''' </summary>
    Private Function Editor(form As Form1, text As String) As ScintillaNET.Scintilla
        Editor = form.Scintilla1
        Editor.Text = text
        Go(Editor, 0)
    End Function

    ' Moves the caret and lets the editor report it, as after a key or a click.
    Private Sub Go(editor As ScintillaNET.Scintilla, position As Integer)
        editor.GotoPosition(position)
        ' The editor raises UpdateUI through BeginInvoke, so the form's handler runs only once
        ' pending messages are processed; DoEvents does that before the test checks.
        Application.DoEvents()
    End Sub

    Private Function Marked(editor As ScintillaNET.Scintilla) As Integer()
        ' The editor shows indicator fills as text colour, so the green characters are those the
        ' form marked; an empty array means no mark.
        Return Enumerable.Range(0, editor.TextLength).Where(Function(i) ColorAt(editor, i) = Color.Green).ToArray()
    End Function

    <Fact>
    Sub Editar_UndoRedoCopyPasteAndCut()
        Run(Sub()
                Dim form As Form1 = Start()
                Dim editor = Me.Editor(form, "")
                Type(editor, "abc")
                form.DesfazerToolStripMenuItem.PerformClick()
                ' Each typed character is its own change, and OnTextChanged pushes a snapshot for
                ' each, so one undo removes only the c.
                Assert.Equal("ab", editor.Text)
                form.RefazerToolStripMenuItem.PerformClick()
                form.ToolStripButton7.PerformClick()
                form.ToolStripButton8.PerformClick()
                Assert.Equal("abc", editor.Text)
                editor.Select(0, 1)
                form.CopiarToolStripMenuItem.PerformClick()
                editor.Select(1, 1)
                form.RecortarToolStripMenuItem.PerformClick()
                Assert.Equal("ac", editor.Text)
                form.ColarToolStripMenuItem.PerformClick()
                ' Copy put a on the clipboard, but the cut replaced it with b, and pasting at the
                ' caret left at 1 gives abc.
                Assert.Equal("abc", editor.Text)
                editor.Select(2, 1)
                form.ToolStripButton11.PerformClick()
                form.ToolStripButton9.PerformClick()
                Go(editor, 0)
                form.ToolStripButton10.PerformClick()
                ' The last steps take c from position 2 and put it at position 0, giving cab.
                Assert.Equal("cab", editor.Text)
            End Sub)
    End Sub

    <Fact>
    Sub Localizar_FindsWholeWordsFromTheCaret_ThenAfterTheLastMatch()
        Run(Sub()
                Dim form As Form1 = Start()
                Dim editor = Me.Editor(form, "loop a" & vbCrLf & "Loop loops loop")
                ' In "loop a", CRLF, "Loop loops loop" the words start at 0, 8, 13 and 19; the
                ' caret at 2 is past the first one.
                Go(editor, 2)
                form.ToolStripTextBox1.Text = "loop"
                Raise(form.ToolStripTextBox1.TextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Return)))
                ' The search ignores case and takes whole words only: the first match after the
                ' caret is Loop at 8, marked 8 to 11 with the caret at its start.
                Assert.Equal(8, editor.CurrentPosition)
                Assert.Equal({8, 9, 10, 11}, Marked(editor))
                form.ToolStripButton4.PerformClick()
                ' loops at 13 is not a whole word, so the next match is at 19.
                Assert.Equal(19, editor.CurrentPosition)
                form.ToolStripButton4.PerformClick()
                ' With no match after 19 the marks are cleared, and the following search starts
                ' over at 0.
                Assert.Empty(Marked(editor))
                form.ToolStripButton4.PerformClick()
                Assert.Equal(0, editor.CurrentPosition)
            End Sub)
    End Sub

    <Fact>
    Sub LocalizarAnterior_SearchesBackFromTheCaret_ThenBeforeTheLastMatch_AndAnEmptyBoxClears()
        Run(Sub()
                Dim form As Form1 = Start()
                Dim editor = Me.Editor(form, "loop a" & vbCrLf & "Loop loops loop")
                ' Searching back from 18 skips loops at 13 and finds Loop at 8, with LOOP matching
                ' regardless of case.
                Go(editor, 18)
                form.ToolStripTextBox1.Text = "LOOP"
                form.ToolStripButton12.PerformClick()
                Assert.Equal(8, editor.CurrentPosition)
                Assert.Equal({8, 9, 10, 11}, Marked(editor))
                form.ToolStripButton12.PerformClick()
                Assert.Equal(0, editor.CurrentPosition)
                ' Before the first word one search finds nothing and the next wraps round to the
                ' last match at 19.
                form.ToolStripButton12.PerformClick()
                form.ToolStripButton12.PerformClick()
                Assert.Equal(19, editor.CurrentPosition)
                ' An empty search box removes the marks.
                form.ToolStripTextBox1.Text = ""
                form.ToolStripButton4.PerformClick()
                Assert.Empty(Marked(editor))
            End Sub)
    End Sub

    <Fact>
    Sub DoubleClick_MarksEveryOccurrence_AndAClickClears()
        Run(Sub()
                Dim form As Form1 = Start()
                Dim editor = Me.Editor(form, "x = foo + foobar + FOO")
                ' Index 5 is the o inside the first foo; the point is moved one pixel into that
                ' character for the double-click.
                Dim point As Point = editor.GetPositionFromCharIndex(5)
                Raise(editor, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, point.X + 1, point.Y + 1, 0))
                Assert.Equal("foo", editor.SelectedText)
                ' The marks cover foo, the start of foobar at 10 and FOO at 19, so these marks
                ' ignore case and whole words.
                Assert.Equal({4, 5, 6, 10, 11, 12, 19, 20, 21}, Marked(editor))
                Raise(editor, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, point.X, point.Y, 0))
                Assert.Empty(Marked(editor))
            End Sub)
    End Sub

    <Fact>
    Sub Enter_KeepsTheIndent_AndAddsATabAfterABrace()
        Run(Sub()
                Dim form As Form1 = Start()
                ' The caret at 5 is right after the brace, on a line indented by two spaces.
                Dim editor = Me.Editor(form, "  x {")
                Go(editor, 5)
                Key(editor, Keys.Enter)
                Type(editor, "y")
                Key(editor, Keys.Enter)
                ' The first Enter keeps the two spaces and adds a tab after the brace; the second
                ' copies the indent of two spaces and a tab and adds nothing, since that line does
                ' not end in a brace.
                Assert.Equal("  x {" & vbCrLf & "  " & vbTab & "y" & vbCrLf & "  " & vbTab, editor.Text)
            End Sub)
    End Sub

    <Fact>
    Sub Brackets_AMatchedPairIsLit_AndALoneOneIsBad()
        Run(Sub()
                Dim form As Form1 = Start()
                ' Positions: ( at 1, [ at 3, ] at 5, ) at 6, ( at 8; BraceMatch from 6 walks back
                ' past the nested brackets to 1.
                Dim editor = Me.Editor(form, "f(a[1]) (x")
                Go(editor, 7)
                ' The caret at 7 sits right after the ) at 6, and at 9 right after the lone ( at
                ' 8.
                Assert.Equal({Color.BlueViolet, Color.BlueViolet}, {ColorAt(editor, 1), ColorAt(editor, 6)})
                Go(editor, 9)
                ' PaintBraces repaints the previous pair with the editor's ForeColor, white here,
                ' before it paints the lone brace red.
                Assert.Equal({Color.Red, Color.White}, {ColorAt(editor, 8), ColorAt(editor, 1)})
            End Sub)
    End Sub

    <Fact>
    Sub Keys_F6CompilesF5RunsAndCtrlSSaves()
        Run(Sub()
                Settings("emu_cmd=" & Beside("emu/gens.exe"))
                Dim form As Form1 = Start()
                Key(form.Scintilla1, Keys.F6)
                Assert.Contains("Compilando", form.RichTextBox1.Text)
                Key(form.Scintilla1, Keys.F5)
                Assert.Contains("Executando Emulador", form.RichTextBox1.Text)
                Answer(Press("Cancel"))
                ' ProcessCmdKey in the editor takes only Ctrl+Z, Ctrl+Y and Ctrl+V, so Ctrl+S goes
                ' on to the base control and the form.
                Key(form.Scintilla1, Keys.Control Or Keys.S)
            End Sub)
    End Sub
End Class
