' Stand-in for the ScintillaNET editor control, which no package registry here serves and
' which needs a Windows DLL. A RichTextBox with only the members TalsaVik's Form1 calls:
' editing, undo, search targets, indicators and braces (shown as text colours) and the
' InsertCheck and UpdateUI events work; styling, lexing, margins, markers and folding keep
' what they are given and draw nothing.
Public Class Scintilla
    Inherits RichTextBox

    Public Event InsertCheck As EventHandler(Of InsertCheckEventArgs)
    Public Event UpdateUI As EventHandler(Of UpdateUIEventArgs)

    Public ReadOnly Property Styles As Style() = Fill(Of Style)(256)
    Public ReadOnly Property Indicators As Indicator() = Fill(Of Indicator)(32)
    Public ReadOnly Property Markers As Marker() = Fill(Of Marker)(32)
    Public ReadOnly Property Margins As Global.ScintillaNET.Margin() = Fill(Of Global.ScintillaNET.Margin)(5)

    Public Property Lexer As Lexer
    Public Property CaretForeColor As Color
    Public Property HScrollBar As Boolean
    Public Property VScrollBar As Boolean
    Public Property AutomaticFold As AutomaticFold
    Public Property IndentationGuides As IndentView
    Public Property HighlightGuide As Integer
    Public Property SearchFlags As SearchFlags
    Public Property TargetStart As Integer
    Public Property TargetEnd As Integer
    Public Property IndicatorCurrent As Integer

    ' Snapshots of the text before each change: the RichTextBox's own undo loses text on
    ' multi-line inserts under Mono.
    Private ReadOnly undoStack As New Stack(Of String)
    Private ReadOnly redoStack As New Stack(Of String)
    Private lastText As String = ""
    Private restoring As Boolean
    Private painting As Boolean
    Private updatePending As Boolean
    Private lastBraces As Integer() = {}

    Public Sub New()
        AcceptsTab = True
        WordWrap = False
        DetectUrls = False
    End Sub

    Private Shared Function Fill(Of T As New)(count As Integer) As T()
        Dim items(count - 1) As T
        For i = 0 To count - 1
            items(i) = New T()
        Next
        Return items
    End Function

    ' ### Drawing that this stand-in does not rebuild ###
    Public Sub StyleResetDefault()
        Styles(Style.Default) = New Style()
    End Sub

    ' Copies the Default style to every style; the control itself shows the Default style.
    Public Sub StyleClearAll()
        Dim defaults As Style = Styles(Style.Default)
        For i = 0 To Styles.Length - 1
            Styles(i) = defaults.Clone()
        Next
        Font = New Font(defaults.Font, defaults.Size, If(defaults.Bold, FontStyle.Bold, FontStyle.Regular))
        ForeColor = defaults.ForeColor
        BackColor = defaults.BackColor
    End Sub

    Public Sub SetKeywords(keywordSet As Integer, keywords As String)
    End Sub

    Public Sub SetProperty(name As String, value As String)
    End Sub

    Public Sub SetFoldMarginColor(use As Boolean, color As Color)
    End Sub

    Public Sub SetFoldMarginHighlightColor(use As Boolean, color As Color)
    End Sub

    ' Only the control's own keys are bound here, and Ctrl+S is not one of them.
    Public Sub ClearCmdKey(keyDefinition As Keys)
    End Sub

    ' ### Positions, all in characters of Text ###
    Public ReadOnly Property CurrentPosition As Integer
        Get
            Return SelectionStart + SelectionLength
        End Get
    End Property

    Public Sub GotoPosition(position As Integer)
        Me.Select(position, 0)
        ScrollToCaret()
    End Sub

    Public Function LineFromPosition(position As Integer) As Integer
        Return Text.Take(position).Count(Function(c) c = vbLf)
    End Function

    Public Shadows ReadOnly Property Lines(index As Integer) As Line
        Get
            Dim all As String = Text
            Dim position As Integer = 0
            For i = 1 To index
                position = all.IndexOf(vbLf, position) + 1
            Next
            Return New Line(position)
        End Get
    End Property

    ' Tabs advance to the next multiple of 8.
    Public Function GetColumn(position As Integer) As Integer
        Dim column As Integer = 0
        Dim all As String = Text
        For i = Lines(LineFromPosition(position)).Position To position - 1
            column = If(all(i) = vbTab, (column \ 8 + 1) * 8, column + 1)
        Next
        Return column
    End Function

    Public Function GetTextRange(position As Integer, length As Integer) As String
        Return Text.Substring(position, length)
    End Function

    Public Function GetCharAt(position As Integer) As Integer
        If position < 0 OrElse position >= TextLength Then Return 0
        Return AscW(Text(position))
    End Function

    ' ### Search ###
    ' A target whose start lies after its end is searched backwards. The case is ignored.
    Public Function SearchInTarget(text As String) As Integer
        Dim all As String = Me.Text
        Dim low As Integer = Math.Min(TargetStart, TargetEnd)
        Dim high As Integer = Math.Min(Math.Max(TargetStart, TargetEnd), all.Length)
        Dim direction As Integer = If(TargetStart > TargetEnd, -1, 1)
        Dim i As Integer = If(direction = 1, low, high - text.Length)
        While i >= low AndAlso i + text.Length <= high
            If String.Compare(all, i, text, 0, text.Length, True) = 0 AndAlso
                (SearchFlags <> SearchFlags.WholeWord OrElse Not (IsWordChar(all, i - 1) OrElse IsWordChar(all, i + text.Length))) Then
                TargetStart = i
                TargetEnd = i + text.Length
                Return i
            End If
            i += direction
        End While
        Return -1
    End Function

    Private Shared Function IsWordChar(all As String, position As Integer) As Boolean
        Return position >= 0 AndAlso position < all.Length AndAlso (Char.IsLetterOrDigit(all(position)) OrElse all(position) = "_"c)
    End Function

    ' ### Indicators and braces: shown as the colour of the text, since Mono's RichTextBox
    ' draws no background colours ###
    Public Sub IndicatorFillRange(position As Integer, length As Integer)
        PaintRange(position, length, Indicators(IndicatorCurrent).ForeColor)
    End Sub

    Public Sub IndicatorClearRange(position As Integer, length As Integer)
        PaintRange(position, length, ForeColor)
    End Sub

    Public Function BraceMatch(position As Integer) As Integer
        Const braces As String = "()[]{}"
        Dim all As String = Text
        Dim kind As Integer = If(position >= 0 AndAlso position < all.Length, braces.IndexOf(all(position)), -1)
        If kind < 0 Then Return -1
        Dim direction As Integer = If(kind Mod 2 = 0, 1, -1)
        Dim depth As Integer = 0
        Dim i As Integer = position
        While i >= 0 AndAlso i < all.Length
            If all(i) = braces(kind) Then depth += 1
            If all(i) = braces(kind Xor 1) Then depth -= 1
            If depth = 0 Then Return i
            i += direction
        End While
        Return -1
    End Function

    Public Sub BraceHighlight(position1 As Integer, position2 As Integer)
        PaintBraces(Styles(Style.BraceLight), position1, position2)
    End Sub

    Public Sub BraceBadLight(position As Integer)
        PaintBraces(Styles(Style.BraceBad), position)
    End Sub

    Private Sub PaintBraces(braceStyle As Style, ParamArray positions As Integer())
        For Each position In lastBraces
            PaintRange(position, 1, ForeColor)
        Next
        lastBraces = positions.Where(Function(position) position >= 0).ToArray()
        For Each position In lastBraces
            PaintRange(position, 1, braceStyle.ForeColor)
        Next
    End Sub

    Private Sub PaintRange(position As Integer, length As Integer, color As Color)
        If position + length > TextLength Then Return
        Dim wasPainting As Boolean = painting
        painting = True
        Dim start As Integer = SelectionStart
        Dim selected As Integer = SelectionLength
        Me.Select(position, length)
        SelectionColor = color
        Me.Select(start, selected)
        painting = wasPainting
    End Sub

    ' ### Editing ###
    Public Shadows Sub Undo()
        If undoStack.Count > 0 Then Restore(undoStack.Pop(), redoStack)
    End Sub

    Public Shadows Sub Redo()
        If redoStack.Count > 0 Then Restore(redoStack.Pop(), undoStack)
    End Sub

    ' Plain text only: the RichTextBox would paste rich text and its trailing line break.
    Public Shadows Sub Paste()
        InsertText(Clipboard.GetText())
    End Sub

    ' Puts back a snapshot, keeping the current text on the other stack, with the caret where
    ' the two differ.
    Private Sub Restore(snapshot As String, other As Stack(Of String))
        Dim current As String = Text
        Dim same As Integer = 0
        While same < Math.Min(current.Length, snapshot.Length) AndAlso current(same) = snapshot(same)
            same += 1
        End While
        other.Push(current)
        restoring = True
        Text = snapshot
        restoring = False
        GotoPosition(same)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        Dim current As String = Text
        If Not (restoring OrElse current = lastText) Then
            undoStack.Push(lastText)
            redoStack.Clear()
        End If
        lastText = current
        MyBase.OnTextChanged(e)
        Changed()
    End Sub

    Protected Overrides Sub OnSelectionChanged(e As EventArgs)
        MyBase.OnSelectionChanged(e)
        Changed()
    End Sub

    ' UpdateUI is raised once the change is done: Mono reports a selection while it is still
    ' being set.
    Private Sub Changed()
        If painting OrElse updatePending OrElse Not IsHandleCreated Then Return
        updatePending = True
        BeginInvoke(New MethodInvoker(Sub()
                                          updatePending = False
                                          RaiseEvent UpdateUI(Me, New UpdateUIEventArgs())
                                      End Sub))
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = (Keys.Control Or Keys.Z) Then
            Undo()
        ElseIf keyData = (Keys.Control Or Keys.Y) Then
            Redo()
        ElseIf keyData = (Keys.Control Or Keys.V) Then
            Paste()
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return True
    End Function

    ' The editor takes Enter, Tab, Backspace and Delete on key down, after Form1's KeyDown, so
    ' that marking control characters handled in KeyPress does not stop them.
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.Handled OrElse e.Control OrElse e.Alt Then Return
        Select Case e.KeyCode
            Case Keys.Enter
                Dim check As New InsertCheckEventArgs(SelectionStart, vbCrLf)
                RaiseEvent InsertCheck(Me, check)
                InsertText(check.Text)
            Case Keys.Tab
                InsertText(vbTab)
            Case Keys.Back
                If SelectionLength = 0 AndAlso SelectionStart > 0 Then
                    Dim width As Integer = If(SelectionStart > 1 AndAlso GetTextRange(SelectionStart - 2, 2) = vbCrLf, 2, 1)
                    Me.Select(SelectionStart - width, width)
                End If
                SelectedText = ""
            Case Keys.Delete
                If SelectionLength = 0 Then
                    SelectionLength = If(SelectionStart + 2 <= TextLength AndAlso GetTextRange(SelectionStart, 2) = vbCrLf, 2, 1)
                End If
                SelectedText = ""
            Case Else
                Return
        End Select
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If e.Handled OrElse e.KeyChar < " "c Then Return
        InsertText(e.KeyChar)
        e.Handled = True
    End Sub

    ' Typed text takes the Default style, not the colours of a brace or a mark beside it. It is
    ' painted only then: Mono draws a line with a tab wrongly once its runs of colour are split.
    Private Sub InsertText(text As String)
        Dim position As Integer = SelectionStart
        painting = True
        SelectedText = text
        Me.Select(position, text.Length)
        If SelectionColor <> ForeColor Then PaintRange(position, text.Length, ForeColor)
        Me.Select(position + text.Length, 0)
        painting = False
        Changed()
    End Sub

    ' A double-click selects the word under the pointer before the event reaches the form.
    Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
        Dim all As String = Text
        Dim first As Integer = GetCharIndexFromPosition(e.Location)
        Dim last As Integer = first
        While IsWordChar(all, first - 1)
            first -= 1
        End While
        While IsWordChar(all, last)
            last += 1
        End While
        Me.Select(first, last - first)
        MyBase.OnMouseDoubleClick(e)
    End Sub
End Class

Public Class InsertCheckEventArgs
    Inherits EventArgs

    Public ReadOnly Property Position As Integer
    Public Property Text As String

    Public Sub New(position As Integer, text As String)
        Me.Position = position
        Me.Text = text
    End Sub
End Class

Public Class UpdateUIEventArgs
    Inherits EventArgs
End Class

Public Class Line
    Public ReadOnly Property Position As Integer

    Public Sub New(position As Integer)
        Me.Position = position
    End Sub
End Class
