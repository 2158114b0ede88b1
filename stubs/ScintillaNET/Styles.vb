' Stand-in for the ScintillaNET editor control: the styles, indicators, margins, markers and
' enumerations that Form1 names. They keep what they are given; only the numbers of the
' styles and markers that Form1 relies on are those of the real control.
Public Class Style
    Public Const [Default] As Integer = 32
    Public Const LineNumber As Integer = 33
    Public Const BraceLight As Integer = 34
    Public Const BraceBad As Integer = 35

    Public Property Font As String = "Courier New"
    Public Property Size As Integer = 10
    Public Property Bold As Boolean
    Public Property ForeColor As Color = Color.Black
    Public Property BackColor As Color = Color.White

    Public Function Clone() As Style
        Return DirectCast(MemberwiseClone(), Style)
    End Function

    Public Class Vb
        Public Const [Default] As Integer = 0
        Public Const Comment As Integer = 1
        Public Const Number As Integer = 2
        Public Const Keyword As Integer = 3
        Public Const [String] As Integer = 4
        Public Const Preprocessor As Integer = 5
        Public Const [Operator] As Integer = 6
        Public Const StringEol As Integer = 9
        Public Const Keyword2 As Integer = 10
    End Class
End Class

Public Class Indicator
    Public Property Style As IndicatorStyle
    Public Property Under As Boolean
    Public Property ForeColor As Color
    Public Property OutlineAlpha As Integer
    Public Property Alpha As Integer
End Class

Public Class Margin
    Public Property Width As Integer
    Public Property Type As MarginType
    Public Property Mask As UInteger
    Public Property Sensitive As Boolean
End Class

Public Class Marker
    Public Const FolderEnd As Integer = 25
    Public Const FolderOpenMid As Integer = 26
    Public Const FolderMidTail As Integer = 27
    Public Const FolderTail As Integer = 28
    Public Const FolderSub As Integer = 29
    Public Const Folder As Integer = 30
    Public Const FolderOpen As Integer = 31
    Public Const MaskFolders As UInteger = &HFE000000UI

    Public Property Symbol As MarkerSymbol
    Private foreColor As Color
    Private backColor As Color

    ''' <summary>
    ''' Only stores the colour, and nothing here reads it; ScintillaNET's Marker.SetForeColor
    ''' instead sets the marker's foreground in the control, as its SetBackColor below sets the
    ''' background.
    ''' </summary>
    Public Sub SetForeColor(color As Color)
        foreColor = color
    End Sub

    Public Sub SetBackColor(color As Color)
        backColor = color
    End Sub
End Class

Public Enum Lexer
    Vb = 8
End Enum

Public Enum SearchFlags
    None = 0
    WholeWord = 2
End Enum

Public Enum MarginType
    Symbol = 0
End Enum

Public Enum MarkerSymbol
    VLine = 9
    LCorner = 10
    TCorner = 11
    CirclePlus = 18
    CirclePlusConnected = 19
    CircleMinus = 20
    CircleMinusConnected = 21
End Enum

<Flags>
Public Enum AutomaticFold
    Show = 1
    Click = 2
    Change = 4
End Enum

Public Enum IndentView
    LookBoth = 3
End Enum

Public Enum IndicatorStyle
    StraightBox = 8
End Enum
