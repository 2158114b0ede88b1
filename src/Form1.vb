' Main editor window of a compiler front end: it hosts a ScintillaNET editor, loads settings from
' utils\nb.conf, opens and saves .nbs source files, and drives an external compiler and emulator.
' Startup runs the serial dialog, styles the editor and fills it with a starter template, parses
' the config into ram_i, ram_f, autodec, emu_exe and autosave, and may replace the template with a
' file named on the command line. Compiling copies the editor text to a .p file beside
' source_file_path and runs utils\nextbasic.exe with the config values as arguments. The run
' commands then hand the matching .bin path to the emulator command. projeto_carregado decides
' whether saving writes straight to source_file_path or first asks for a name, and the search
' buttons share indicator 8 and the last-match fields to step through matches.
Imports System.Text
Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions
Imports ScintillaNET
Imports System.Drawing
''' <summary>
''' Keeps all editor, project and tool-launch state in form-level fields, so every handler reads and
''' changes the same path, flags and search positions.
''' </summary>
Public Class Form1

    ' ### Variáveis internas e constantes... ###
    Dim projeto_carregado As Boolean = False
    ''' <summary>
    ''' Used while no project is loaded, so a compile without a saved file writes bs_rom.p in the
    ''' startup folder and the run commands look for bs_rom.bin there.
    ''' </summary>
    Dim source_file_path As String = My.Computer.FileSystem.CombinePath(Application.StartupPath, "bs_rom.nbs")
    ''' <summary>
    ''' Only ever holds a string of hex digits, because the config parser rejects any other value
    ''' and keeps the default; it is sent to the compiler as -r followed by the value.
    ''' </summary>
    Dim ram_i As String ' [1] Endereço inicial da RAM
    Dim ram_f As String ' [2] Endereço final da RAM
    ''' <summary>
    ''' Holds the compiler switch itself, "-a" or an empty string, not a 0/1 flag, so it can be
    ''' pasted straight into the argument line.
    ''' </summary>
    Dim autodec As String ' [3] Autodeclaração de variáveis no NextBasic
    Dim emu_exe As String ' [4] comando linha de emulador
    Dim autosave As Boolean ' [5] Salvar código automaticamente antes de compilar...

    ' ### para a seleção de conchetes... ###
    Dim lastcaretpos As Integer = 0

    ' ### Para a busca de substrings inteligente ###
    Dim src_str_old As String = "" ' Pega o valor da ultima busca 
    ''' <summary>
    ''' End of the last forward match, where a repeated forward search resumes; reset to 0 when
    ''' nothing more is found so the next press starts from the top.
    ''' </summary>
    Dim last_caret_search_f As Integer = 0 ' busca do inicio ao fim
    ''' <summary>
    ''' Start of the last match, where a repeated backward search resumes; it is only read after a
    ''' search has stored src_str_old, and a search with new text always starts from the caret, so
    ''' its initial 0 is never used as a start point.
    ''' </summary>
    Dim last_caret_search_t As Integer ' busqueda de tras pra a frente

    ' ### 		------------ Métodos de comportamento da janela --------------- ###

    ' Ao iniciar...
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Garante que o path esteja devidamente configurado...
        Directory.SetCurrentDirectory(Application.StartupPath) ' Define o caminho padrão para inicialização como sendo o da pasta raiz do aplicativo.
        ' Hiding first means the main window is not usable while the modal serial dialog below is
        ' open.
        Me.Hide() ' Ocultamento  a window principal enquanto a serial não é verificada

        ' Processamento do serial antes de prosseguir... '
        Serial_Input.boot_check = True
        ' ShowDialog blocks until the dialog closes, so boot_check stays True for the dialog's
        ' whole lifetime and is cleared only afterwards.
        Serial_Input.ShowDialog()

        Me.Show() ' mostra a tela principal novamente.

        If (Serial_Input.serial_OK) Then
            ' serial foi validado com Sucesso... 
        Else
        End If
        ' Reseta para 0 o flag para evitar uso fraudulento.
        Serial_Input.boot_check = False


        ' Overwrites the log pane; each compile later replaces this text again.
        RichTextBox1.Text = "NEXTBasic MC68000 Compiler V3.0"

        ' estilo
        config_scintila()

        ' carrega configuraçoes de 68k
        Dim filedata As String = ""
        ' The current directory was set to the startup folder above, so the relative
        ' "utils\nb.conf" read and write resolve to the same file as this existence check.
        If (System.IO.File.Exists(CurDir() + "\utils\nb.conf")) Then
            filedata = System.IO.File.ReadAllText("utils\nb.conf")
        Else
            ' Creates the config with the same defaults the fields get below, so a fresh install
            ' and a missing key behave alike.
            filedata = "ram_i=FF0000" + vbNewLine + "ram_f=FFFFFF" + vbNewLine + "emu_cmd=emu\gens.exe" + vbNewLine + "auto_dec=1" + vbNewLine + "sv_c=1" + vbNewLine
            System.IO.File.WriteAllText("utils\nb.conf", filedata)
        End If

        ' Defaults are assigned before parsing, so any key that is missing, misspelled or rejected
        ' keeps these values.
        ram_i = "FF0000"
        ram_f = "FFFFFF"
        emu_exe = "emu\gens.exe"
        autodec = "-a"
        autosave = True
        ' Lines must be separated by CR LF, as this file writes them; each line is split at its
        ' first "=", and a later duplicate key overwrites an earlier one.
        Dim conf_lines As String() = Split(filedata, vbNewLine)
        For i = 0 To UBound(conf_lines)
            If conf_lines(i).Contains("=") Then
                ' String.Compare without the ignore-case argument is case-sensitive, so
                ' "RAM_I=..." is not recognised and the default stays.
                If 0 = String.Compare(conf_lines(i).Substring(0, conf_lines(i).IndexOf("=")), "ram_i") Then
                    ' The pattern needs one or more hex digits and nothing else: "ram_i=FF0000"
                    ' yields "FF0000", while "ram_i=0xFF0000" (the x) or an empty value leaves the
                    ' default in place.
                    Dim hex_valido As New Regex("^[0-9a-fA-F]+$", RegexOptions.IgnorePatternWhitespace)
                    If hex_valido.IsMatch(conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1)) Then
                        ram_i = conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1)
                    End If
                ElseIf 0 = String.Compare(conf_lines(i).Substring(0, conf_lines(i).IndexOf("=")), "ram_f") Then
                    Dim hex_valido As New Regex("^[0-9a-fA-F]+$", RegexOptions.IgnorePatternWhitespace)
                    If hex_valido.IsMatch(conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1)) Then
                        ram_f = conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1)
                    End If
                ElseIf 0 = String.Compare(conf_lines(i).Substring(0, conf_lines(i).IndexOf("=")), "emu_cmd") Then
                    ' Taken verbatim with no check; it may contain the token $rom, which the run
                    ' commands replace with the ROM path.
                    emu_exe = conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1)
                ElseIf 0 = String.Compare(conf_lines(i).Substring(0, conf_lines(i).IndexOf("=")), "auto_dec") Then
                    ' Only the exact value "0" turns the switch off: "auto_dec=0" gives "", while
                    ' "auto_dec=1", "auto_dec=no" or "auto_dec=" all give "-a".
                    If 0 = String.Compare(conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1), "0") Then
                        autodec = ""
                    Else
                        autodec = "-a"
                    End If
                ElseIf 0 = String.Compare(conf_lines(i).Substring(0, conf_lines(i).IndexOf("=")), "sv_c") Then
                    ' Same rule as auto_dec: only "0" disables saving before a compile, and any
                    ' other value, empty included, enables it.
                    If 0 = String.Compare(conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1), "0") Then
                        autosave = False
                    Else
                        autosave = True
                    End If
                End If
            End If

        Next

        ' Carrega projeto via Logo 
        If My.Application.CommandLineArgs.Count > 0 Then
            ' Only the first argument is used, and it must be an existing file.
            If (System.IO.File.Exists(My.Application.CommandLineArgs.Item(0))) Then
                ' Extension check ignores case, so "GAME.NBS" is accepted, while a file with any
                ' other extension is ignored and the template stays.
                If (0 = String.Compare(".nbs", System.IO.Path.GetExtension(My.Application.CommandLineArgs.Item(0)), True)) Then
                    source_file_path = My.Application.CommandLineArgs.Item(0)
                    ' Runs after config_scintila has written the starter template, so the opened
                    ' file replaces it completely.
                    Scintilla1.Text = System.IO.File.ReadAllText(My.Application.CommandLineArgs.Item(0))
                    projeto_carregado = True
                    ToolStripStatusLabel1.Text = "Projeto carregado: " + source_file_path
                    Me.Text = "TalsaVik - " + IO.Path.GetFileNameWithoutExtension(source_file_path)
                End If
            End If
        End If

        ' config scintila
        Scintilla1.SearchFlags = SearchFlags.WholeWord


    End Sub

    ' Proteção de fechamento -- sai caso tudo tenha sido salvo...
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing


        ' The confirmation is asked only when the serial was accepted; otherwise the window closes
        ' without prompting, and answering No cancels the close.
        If (Serial_Input.serial_OK) Then
            If MsgBox("Deseja realmente sair? Alterações não salvas serão perdidas.", vbYesNo) = MsgBoxResult.Yes Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If

        End If


    End Sub

    ' configuração do scintila de editor...
    Private Sub config_scintila()

        ' Style.Default below sets Consolas, so this control font is replaced once StyleClearAll
        ' copies the default style.
        Dim fnt As New Drawing.Font("Arial", 11, FontStyle.Regular)
        Scintilla1.Font = fnt

        ' reseta antes de configurar...
        Scintilla1.StyleResetDefault()

        ' Default
        Scintilla1.Styles(Style.[Default]).Font = "Consolas"
        ' StyleResetDefault above plus StyleClearAll below make every style start from this
        ' black-background Consolas base before the lexer colours are applied.
        Scintilla1.Styles(Style.[Default]).Size = 10
        Scintilla1.Styles(Style.[Default]).Bold = True
        Scintilla1.Styles(Style.[Default]).BackColor = Color.Black
        Scintilla1.Styles(Style.[Default]).ForeColor = Color.White
        ' Must run before the per-lexer colours, because it copies the default style over every
        ' style and would erase anything set earlier.
        Scintilla1.StyleClearAll()

        ' The VB lexer colours keyword set 0 with Style.Vb.Keyword and set 1 with Keyword2, which
        ' the SetKeywords calls below fill.
        Scintilla1.Lexer = Lexer.Vb

        ' new ras
        Scintilla1.CaretForeColor = Color.White

        ' default text foreground
        Scintilla1.Styles(Style.Vb.[Default]).ForeColor = Color.White

        ' Comentários são (122,117,97)
        Scintilla1.Styles(Style.Vb.Comment).ForeColor = Color.FromArgb(122, 117, 97)

        ' Número são [174,129,255] 
        Scintilla1.Styles(Style.Vb.Number).ForeColor = Color.FromArgb(174, 129, 255)

        ' Palavras chave em [166,226,46] 
        Scintilla1.Styles(Style.Vb.Keyword).ForeColor = Color.FromArgb(166, 226, 46)
        ' Keyword2 colours the language word list loaded into keyword set 1 from nb_lex.txt.
        Scintilla1.Styles(Style.Vb.Keyword2).ForeColor = Color.FromArgb(68, 205, 239)

        ' Strings são [238,213,101]
        Scintilla1.Styles(Style.Vb.[String]).ForeColor = Color.FromArgb(238, 213, 101)

        ' Marks a string left open at the end of a line with a background colour, so an
        ' unterminated quote stands out.
        Scintilla1.Styles(Style.Vb.StringEol).BackColor = Color.Orchid

        ' operators =[249,38,114]
        Scintilla1.Styles(Style.Vb.[Operator]).ForeColor = Color.FromArgb(255, 37, 129)

        ' Preprocessor = [214,134,0]
        Scintilla1.Styles(Style.Vb.Preprocessor).ForeColor = Color.FromArgb(214, 134, 0)

        ' Writes the built-in function-name list only when the file is absent, so edits a user
        ' makes to func_lex.txt survive restarts.
        If Not IO.File.Exists(IO.Directory.GetCurrentDirectory & "\utils\func_lex.txt") Then
            Dim dt As String = "update_hscroll_table hscroll_strip8 hscroll_line disable_display enable_display vdp_set_config direct_color_dma wait_vblank std_init draw_tile joypad6b_read load_tiles_dma_128ksafe load_tiles_dma load_cram_dma load_cram_dma_128ksafe set_sprite_gfx set_sprite_position set_sprite_size update_sprite_table set_verticalscroll_position set_horizontalscroll_position enable_global_int disable_global_int enable_v_int disable_v_int enable_h_int disable_h_int enable_ext_int disable_ext_int set_hint_counter"

            My.Computer.FileSystem.WriteAllText(IO.Directory.GetCurrentDirectory & "\utils\func_lex.txt", dt, False)
        End If

        ' Same pattern for the language keywords; the list is space-separated, as SetKeywords
        ' expects.
        If Not IO.File.Exists(IO.Directory.GetCurrentDirectory & "\utils\nb_lex.txt") Then
            Dim key As String = "signed _integer fixed _fixed bit_clear bit_set bit_test sysreg at _byte _long _unsigned _signed _asm_block _asm_block_end string do loop for new if elseif  while imports equal _asm goto data dataint datalong exit return push pop peek poke dim as declare sub function end to next step then case wend else or xor and not mod addressof true false byval byref byte word long integer d0 d1 d2 d3 d4 d5 d6 d7 a0 a1 a2 a3 a4 stack structure "
            My.Computer.FileSystem.WriteAllText(IO.Directory.GetCurrentDirectory & "\utils\nb_lex.txt", key, False)
        End If

        ' Set 0 holds the library function names and set 1 the language words; both files are
        ' re-read at every start, so changes take effect after a restart.
        Scintilla1.SetKeywords(0, My.Computer.FileSystem.ReadAllText(IO.Directory.GetCurrentDirectory & "\utils\func_lex.txt"))
        Scintilla1.SetKeywords(1, My.Computer.FileSystem.ReadAllText(IO.Directory.GetCurrentDirectory & "\utils\nb_lex.txt"))


        ' set the HScroll and VScroll
        Scintilla1.HScrollBar = True
        Scintilla1.VScrollBar = True

        ' Configura marcação das linhas e folding, etc
        ' 1. define estilo dos números de linha
        Scintilla1.Styles(Style.LineNumber).ForeColor = Color.White


        ' Gives the line-number margin the same dark background as the fold margin below, so both
        ' margins read as one strip.
        Scintilla1.Styles(Style.LineNumber).Size = 10
        Scintilla1.Styles(Style.LineNumber).BackColor = Color.FromArgb(39, 40, 34)

        ' The same colour is passed for normal and highlight, so fold margin stripes never show a
        ' checkered pattern.
        Scintilla1.SetFoldMarginColor(True, Color.FromArgb(39, 40, 34))
        Scintilla1.SetFoldMarginHighlightColor(True, Color.FromArgb(39, 40, 34))

        '  Define as margens 
        Scintilla1.Margins(0).Width = 30

        ' 2. define os marcadores de estado dos bookmarks
        Scintilla1.SetProperty("fold", "1")
        ' Both properties are read by the lexer; without "fold" no fold points are computed and
        ' the symbol margin stays empty.
        Scintilla1.SetProperty("fold.compact", "1")
        ' Increase the width of margin 2 to include the bookmark markers
        Scintilla1.Margins(2).Type = MarginType.Symbol
        ' MaskFolders limits margin 2 to the folding markers, so no other marker type is drawn
        ' there.
        Scintilla1.Margins(2).Mask = Marker.MaskFolders
        ' Sensitive margin clicks are what AutomaticFold.Click below uses to collapse and expand
        ' blocks.
        Scintilla1.Margins(2).Sensitive = True
        ' Width 20 makes the fold symbols visible; a width of 0 would hide the margin entirely.
        Scintilla1.Margins(2).Width = 20


        ' Reset default folding markers colors...
        For i = Marker.FolderEnd To Marker.FolderOpen
            ' The loop runs over every marker index from FolderEnd up to FolderOpen, which covers
            ' all seven folding markers given symbols below.
            Scintilla1.Markers(i).SetForeColor(SystemColors.ControlLightLight)
            Scintilla1.Markers(i).SetBackColor(SystemColors.ControlDark)

        Next

        ' Folding markers
        Scintilla1.Markers(Marker.Folder).Symbol = MarkerSymbol.CirclePlus
        ' Plus and minus circles for closed and open heads, with the connected variants, corners
        ' and line drawing the tree between fold levels.
        Scintilla1.Markers(Marker.FolderOpen).Symbol = MarkerSymbol.CircleMinus
        Scintilla1.Markers(Marker.FolderEnd).Symbol = MarkerSymbol.CirclePlusConnected
        Scintilla1.Markers(Marker.FolderMidTail).Symbol = MarkerSymbol.TCorner
        Scintilla1.Markers(Marker.FolderOpenMid).Symbol = MarkerSymbol.CircleMinusConnected
        Scintilla1.Markers(Marker.FolderSub).Symbol = MarkerSymbol.VLine
        Scintilla1.Markers(Marker.FolderTail).Symbol = MarkerSymbol.LCorner

        ' Enable automatic folding
        Scintilla1.AutomaticFold = (AutomaticFold.Show Or AutomaticFold.Click Or AutomaticFold.Change)


        ' Enable Guide view...
        Scintilla1.IndentationGuides = IndentView.LookBoth


        ' --- estilo do realce de conchetes (correspondente / sem correspondência) ---
        Scintilla1.Styles(Style.BraceLight).BackColor = Color.LightGray
        ' These are the styles used by BraceHighlight and BraceBadLight in UpdateUI.
        Scintilla1.Styles(Style.BraceLight).ForeColor = Color.BlueViolet
        ' BraceBad is the style BraceBadLight uses in UpdateUI when a bracket has no partner.
        Scintilla1.Styles(Style.BraceBad).ForeColor = Color.Red

        ' Handlers are attached here rather than with Handles, so this method must run only once
        ' or each event would fire its handler twice.
        AddHandler Scintilla1.UpdateUI, AddressOf UpdateUI
        ' InsertCheck lets the handler change text before it is inserted, which is how the indent
        ' below gets added to a typed newline.
        AddHandler Scintilla1.InsertCheck, AddressOf InsertCheck


        ' Configura as chaves do Scintilla
        Scintilla1.ClearCmdKey(Keys.Control Or Keys.S)
        ' Starter program shown when no file is opened: header import first, std_init call, a
        ' Do/Loop main block, and the standard library import at the end.
        Scintilla1.Text = "imports""\system\genesis_header.asm"" ' Header de uma ROM de mega Drive Padrão (deve ficar sempre no topo)" + vbNewLine
        Scintilla1.Text += vbNewLine
        Scintilla1.Text += vbNewLine
        Scintilla1.Text += "std_init()" + vbNewLine + vbNewLine
        Scintilla1.Text += "'[...] O que for colocado aqui sera executado apenas uma vez" + vbNewLine + vbNewLine
        Scintilla1.Text += "Do 'main" + vbNewLine
        Scintilla1.Text += vbNewLine
        Scintilla1.Text += vbNewLine + vbNewLine
        Scintilla1.Text += "Loop ' Laço infinito" + vbNewLine
        Scintilla1.Text += vbNewLine
        Scintilla1.Text += vbNewLine
        Scintilla1.Text += vbNewLine
        Scintilla1.Text += vbNewLine
        ' This import comes last, after the main loop, matching the header comment that the header
        ' import must stay at the top.
        Scintilla1.Text += "imports""\system\genesis_std.nbs"" ' Biblioteca contendo funções standard do Mega Drive" + vbNewLine

    End Sub

    ' Scintila -- Sugestão de endentação...
    Private Sub InsertCheck(ByVal sender As Object, ByVal e As InsertCheckEventArgs)
        ' Acts only when the inserted text ends in a CR or LF, so ordinary typing and pasted text
        ' without a trailing newline are left alone.
        If (e.Text.EndsWith(vbCr) OrElse e.Text.EndsWith(vbLf)) Then
            ' sender is Object, so these calls are late-bound to the Scintilla control; startPos
            ' is the start of the line that holds the caret.
            Dim startPos As Object = sender.Lines(sender.LineFromPosition(sender.CurrentPosition)).Position
            Dim endPos As Integer = e.Position
            Dim curLineText As String = sender.GetTextRange(startPos, (endPos - startPos)) ' Text from the current line start up to the cursor (insertion point).
            ' Match the leading whitespace of the current line.
            Dim indent As Match = Regex.Match(curLineText, "^[ \t]*")
            ' Example: with "    If x {" before the caret, the new text becomes newline plus four
            ' spaces, and the check below adds a tab, giving a five-column indent on the next
            ' line.
            e.Text += indent.Value ' Append leading whitespace to the newline text being inserted.
            ' Extra indent after an opening curly bracket.
            ' (Note: Edits apply immediately to the Scintilla control. They are not batched for Undo purposes like typed text will be.
            '  This means the Change and InsertCheck events will fire again immediately as text is inserted. Lexing of the inserted text
            '  can also happen at this time.)
            If (Regex.IsMatch(curLineText, "{\s*$")) Then
                ' The pattern tests only the text before the insertion point, so a "{" after the
                ' caret does not add the tab.
                e.Text += vbTab ' Tab will be appended to the newly inserted whitespace.
            End If
        End If
    End Sub

    ' Scintila -- seleção de conchetes correspondente...
    Private Sub UpdateUI(ByVal sender As Object, ByVal e As UpdateUIEventArgs)
        ' has the caret changed position?
        Dim caretPos As Integer = sender.CurrentPosition
        ' Work happens only when the caret moved, so edits or scrolling that leave it in place
        ' keep the current highlight.
        If Me.lastcaretpos <> caretPos Then
            Me.lastcaretpos = caretPos
            Dim bracePos1 As Integer = -1
            Dim bracePos2 As Integer = -1

            ' is there a brace to the left or right?
            If caretPos > 0 And Me.isbrace(ChrW(CInt(sender.GetCharAt(caretPos - 1)))) Then
                ' The character before the caret is checked first, so with the caret between ")("
                ' the ")" on the left wins.
                bracePos1 = (caretPos - 1)
            Else
                ' Falls back to the character under the caret, e.g. caret at position 0 of "(a)"
                ' finds "(" at 0.
                If Me.isbrace(ChrW(CInt(sender.GetCharAt(caretPos)))) Then
                    bracePos1 = caretPos
                End If
            End If

            If bracePos1 >= 0 Then
                ' found a brace... is there a matching brace?
                bracePos2 = sender.BraceMatch(bracePos1)
                ' BraceMatch gives -1 when no partner exists, and the lone bracket is then shown
                ' with the BraceBad style.
                If bracePos2 = -1 Then
                    'no matching brace found
                    sender.BraceBadLight(bracePos1)
                    sender.HighlightGuide = 0
                Else
                    'highlight the matching braces
                    sender.BraceHighlight(bracePos1, bracePos2)
                    ' Example: for "(a)" with the caret after ")", bracePos1 is 2, BraceMatch
                    ' returns 0, both are highlighted and the indent guide at the column of
                    ' position 2 is lit.
                    sender.HighlightGuide = sender.GetColumn(bracePos1)
                End If
            Else
                ' no brace found so un-highlight
                sender.BraceHighlight(-1, -1)
                ' Passing -1 for both positions clears any previous highlight, and guide 0 turns
                ' the guide highlight off.
                sender.HighlightGuide = 0
            End If
        End If
    End Sub

    ' Scintila -- Em conjunto com a seleção de conchetes correspondente
    Private Function isbrace(ByVal c As Char) As Boolean
        'match any brace character
        If 0 = String.Compare(c, "(") Then
            ' Only "(", ")", "[" and "]" are recognised, so curly braces never trigger bracket
            ' highlighting.
            Return True
        ElseIf 0 = String.Compare(c, ")") Then
            Return True
        ElseIf 0 = String.Compare(c, "[") Then
            Return True
        ElseIf 0 = String.Compare(c, "]") Then
            Return True
        Else
            Return False
        End If
    End Function

    ' Evento para o menu da barra superior... 
    Private Sub AbrirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbrirToolStripMenuItem.Click
        ' Same path as the toolbar open button, so both ask for confirmation the same way.
        abrir_projeto()

    End Sub

    Private Sub FecharToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FecharToolStripMenuItem.Click
        ' Does nothing while no project is loaded; otherwise, after confirmation, it returns to
        ' the unsaved default path and empties the editor.
        If Not projeto_carregado Then Exit Sub
        If MsgBox("Deseja fechar o Projeto atual? Alterações não salvas serão perdidas.", vbYesNo) = MsgBoxResult.Yes Then
            source_file_path = My.Computer.FileSystem.CombinePath(Application.StartupPath, "bs_rom.nbs")
            projeto_carregado = False
            Scintilla1.Text = ""
            ToolStripStatusLabel1.Text = "Projeto fechado... "
            Me.Text = "TalsaVik"
        End If
    End Sub

    Private Sub SairToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SairToolStripMenuItem.Click
        If MsgBox("Deseja realmente sair? Alterações não salvas serão perdidas.", vbYesNo) = MsgBoxResult.Yes Then
            ' Dispose is called directly instead of Close, after this handler's own confirmation.
            Me.Dispose()
        End If
        Exit Sub

    End Sub

    Private Sub SalvarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalvarToolStripMenuItem.Click
        salvar()
    End Sub

    Private Sub SalvarComoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalvarComoToolStripMenuItem.Click
        salvar_como()
    End Sub

    Private Sub NovoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NovoToolStripMenuItem.Click
        ' Resets to the default bs_rom.nbs path and clears projeto_carregado, so the next save
        ' opens Save As instead of overwriting the previous file.
        If MsgBox("Descartar projeto atual? Alterações não salvas serão perdidas.", vbYesNo) = MsgBoxResult.Yes Then
            source_file_path = My.Computer.FileSystem.CombinePath(Application.StartupPath, "bs_rom.nbs")
            projeto_carregado = False
            Scintilla1.Text = ""
            ToolStripStatusLabel1.Text = "Novo Source File Criado"
            Me.Text = "TalsaVik - novo"
        End If

    End Sub

    Private Sub CopiarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiarToolStripMenuItem.Click
        Scintilla1.Copy()
    End Sub

    Private Sub ColarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ColarToolStripMenuItem.Click
        Scintilla1.Paste()
    End Sub

    Private Sub RecortarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecortarToolStripMenuItem.Click
        Scintilla1.Cut()
    End Sub

    Private Sub CompilarEExecutarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompilarEExecutarToolStripMenuItem.Click

        ' Saves only when a project is loaded; an unsaved buffer still compiles, because
        ' compilation reads the editor text, not the file.
        If autosave And projeto_carregado Then salvar()

        If compilar_codigo_no_editor() Then
            Try
                Dim full_exec As String = emu_exe
                ' With a $rom token the ROM path is put where the token stands; otherwise it is
                ' appended after a space. Example: emu_cmd "emu\x.exe" and source C:\p\game.nbs
                ' give "emu\x.exe C:\p\game.bin".
                If full_exec.Contains("$rom") Then
                    full_exec = full_exec.Replace("$rom", My.Computer.FileSystem.CombinePath(System.IO.Path.GetDirectoryName(source_file_path), System.IO.Path.GetFileNameWithoutExtension(source_file_path) + ".bin"))
                Else
                    full_exec += " " + My.Computer.FileSystem.CombinePath(System.IO.Path.GetDirectoryName(source_file_path), System.IO.Path.GetFileNameWithoutExtension(source_file_path) + ".bin")
                End If
                ' Shell starts the emulator with normal focus and returns without waiting, so the
                ' editor stays usable while it runs.
                Shell(full_exec, 1, False)

                RichTextBox1.Text += vbNewLine + "Executando Emulador: " + full_exec + vbNewLine

                RichTextBox1.SelectionStart = RichTextBox1.Text.Length
                RichTextBox1.ScrollToCaret()
                RichTextBox1.Refresh()

            Catch ex As Exception
                MsgBox(Convert.ToString(ex), vbCritical + vbOKOnly)
                ' Shown after the exception text, with the emulator setting and a rom.bin path in
                ' the source folder.
                MsgBox(emu_exe + " " + My.Computer.FileSystem.CombinePath(System.IO.Path.GetDirectoryName(source_file_path), "rom.bin"), vbOKOnly)
            End Try

        End If
    End Sub

    Private Sub SalvarECompilarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalvarECompilarToolStripMenuItem.Click
        If autosave And projeto_carregado Then salvar()
        ' Compiles without starting the emulator; the Boolean result is not used here.
        compilar_codigo_no_editor()
    End Sub

    Private Sub ExecutarEmuladorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExecutarEmuladorToolStripMenuItem.Click
        Dim executar_cmd As String = emu_exe
        Try


            ' The token is removed so the emulator starts without a ROM argument.
            If executar_cmd.Contains("$rom") Then executar_cmd = executar_cmd.Replace("$rom", "")

            Shell(executar_cmd, 1, False)

            RichTextBox1.Text += vbNewLine + "Executando Emulador: " + executar_cmd + vbNewLine

            RichTextBox1.SelectionStart = RichTextBox1.Text.Length
            RichTextBox1.ScrollToCaret()
            RichTextBox1.Refresh()

        Catch ex As Exception
            MsgBox(Convert.ToString(ex), vbCritical + vbOKOnly)
        End Try
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        ' Same save-compile-run path as the menu item, without the second message box on failure.
        If autosave And projeto_carregado Then salvar()

        If compilar_codigo_no_editor() Then
            Try
                Dim full_exec As String = emu_exe
                If full_exec.Contains("$rom") Then
                    full_exec = full_exec.Replace("$rom", My.Computer.FileSystem.CombinePath(System.IO.Path.GetDirectoryName(source_file_path), System.IO.Path.GetFileNameWithoutExtension(source_file_path) + ".bin"))
                Else
                    full_exec += " " + My.Computer.FileSystem.CombinePath(System.IO.Path.GetDirectoryName(source_file_path), System.IO.Path.GetFileNameWithoutExtension(source_file_path) + ".bin")
                End If
                Shell(full_exec, 1, False)

                RichTextBox1.Text += vbNewLine + "Executando Emulador: " + full_exec + vbNewLine

                RichTextBox1.SelectionStart = RichTextBox1.Text.Length
                RichTextBox1.ScrollToCaret()
                RichTextBox1.Refresh()

            Catch ex As Exception
                MsgBox(Convert.ToString(ex), vbCritical + vbOKOnly)
            End Try

        End If
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ' Compiles only, with no autosave, unlike the menu's save-and-compile item.
        compilar_codigo_no_editor()
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Scintilla1.Undo()
    End Sub

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Scintilla1.Redo()
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        Scintilla1.Cut()
    End Sub

    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Scintilla1.Paste()
    End Sub

    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        Scintilla1.Copy()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        salvar()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Same reset as the New menu item.
        If MsgBox("Descartar projeto atual? Alterações não salvas serão perdidas.", vbYesNo) = MsgBoxResult.Yes Then
            source_file_path = My.Computer.FileSystem.CombinePath(Application.StartupPath, "bs_rom.nbs")
            projeto_carregado = False
            Scintilla1.Text = ""
            ToolStripStatusLabel1.Text = "Novo Source File Criado"
            Me.Text = "TalsaVik - novo"
        End If
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Dim str_search As String = ToolStripTextBox1.Text
        ' Indicator 8 is also used by HighlightWord and cleared by a mouse click, so a search, a
        ' double-click highlight and a click all replace or clear each other's marks.
        Dim INDIC_SEARCH As Integer = 8
        If Not String.IsNullOrEmpty(str_search) Then
            ' Configurações do indicador de busca ###
            Scintilla1.IndicatorCurrent = INDIC_SEARCH
            ' Clears the previous match first so only the newest match stays marked.
            Scintilla1.IndicatorClearRange(0, Scintilla1.TextLength)
            Scintilla1.Indicators(INDIC_SEARCH).Style = IndicatorStyle.StraightBox
            Scintilla1.Indicators(INDIC_SEARCH).Under = True
            Scintilla1.Indicators(INDIC_SEARCH).ForeColor = Color.Green
            Scintilla1.Indicators(INDIC_SEARCH).OutlineAlpha = 300
            Scintilla1.Indicators(INDIC_SEARCH).Alpha = 180

            ' Case-insensitive match with the last text means "find next": resume after the
            ' previous match instead of at the caret.
            If 0 = String.Compare(str_search, src_str_old, True) Then
                ' Continuo com a mesma busca...
                Scintilla1.TargetStart = last_caret_search_f
                Scintilla1.TargetEnd = Scintilla1.TextLength
                ' Neither search sets MatchCase, so Scintilla matches case-insensitively,
                ' consistent with the case-insensitive compare against src_str_old.
                Scintilla1.SearchFlags = SearchFlags.WholeWord
            Else
                ' faz a busca normalmente
                Scintilla1.TargetStart = Scintilla1.CurrentPosition
                Scintilla1.TargetEnd = Scintilla1.TextLength
                Scintilla1.SearchFlags = SearchFlags.WholeWord
            End If

            ' SearchInTarget returns -1 when nothing is found; on success it moves TargetStart and
            ' TargetEnd onto the match.
            If -1 = Scintilla1.SearchInTarget(str_search) Then
                Scintilla1.IndicatorCurrent = INDIC_SEARCH
                Scintilla1.IndicatorClearRange(0, Scintilla1.TextLength)
                ' Resetting to 0 makes the next press with the same text start over from the top
                ' of the document.
                last_caret_search_f = 0
            Else
                ' Example: in "a b a" searching "a" from caret 0 marks 0 to 1 and stores f = 1, t
                ' = 0; the next press searches from 1 and finds 4 to 5.
                Scintilla1.IndicatorFillRange(Scintilla1.TargetStart, Scintilla1.TargetEnd - Scintilla1.TargetStart)
                Scintilla1.GotoPosition(Scintilla1.TargetStart)
                ' The end feeds the next forward press and the start the next backward press.
                last_caret_search_f = Scintilla1.TargetEnd
                last_caret_search_t = Scintilla1.TargetStart


            End If
            src_str_old = str_search
        Else
            Scintilla1.IndicatorCurrent = INDIC_SEARCH
            Scintilla1.IndicatorClearRange(0, Scintilla1.TextLength)
        End If
    End Sub

    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        Dim str_search As String = ToolStripTextBox1.Text
        Dim INDIC_SEARCH As Integer = 8
        If Not String.IsNullOrEmpty(str_search) Then
            ' Configurações do indicador de busca ###
            Scintilla1.IndicatorCurrent = INDIC_SEARCH
            Scintilla1.IndicatorClearRange(0, Scintilla1.TextLength)
            Scintilla1.Indicators(INDIC_SEARCH).Style = IndicatorStyle.StraightBox
            Scintilla1.Indicators(INDIC_SEARCH).Under = True
            Scintilla1.Indicators(INDIC_SEARCH).ForeColor = Color.Green
            Scintilla1.Indicators(INDIC_SEARCH).OutlineAlpha = 300
            Scintilla1.Indicators(INDIC_SEARCH).Alpha = 180

            ' src_str_old is shared with the forward search, so switching direction with the same
            ' text resumes from the last match, whose position each direction saves for the other.
            If 0 = String.Compare(str_search, src_str_old, True) Then
                ' Continuo com a mesma busca...
                Scintilla1.TargetStart = last_caret_search_t
                ' A TargetStart greater than TargetEnd makes Scintilla search backwards, from the
                ' resume point toward the document start.
                Scintilla1.TargetEnd = 0
                Scintilla1.SearchFlags = SearchFlags.WholeWord
            Else
                ' faz a busca normalmente
                Scintilla1.TargetStart = Scintilla1.CurrentPosition
                Scintilla1.TargetEnd = 0
                Scintilla1.SearchFlags = SearchFlags.WholeWord
            End If

            If -1 = Scintilla1.SearchInTarget(str_search) Then
                Scintilla1.IndicatorCurrent = INDIC_SEARCH
                Scintilla1.IndicatorClearRange(0, Scintilla1.TextLength)
                ' Resetting to the text length makes the next backward press with the same text
                ' wrap to the end of the document.
                last_caret_search_t = Scintilla1.TextLength
            Else
                ' The match is taken as the str_search.Length characters ending at TargetEnd, and
                ' its start becomes the resume point for the next backward press.
                Scintilla1.IndicatorFillRange(Scintilla1.TargetEnd - str_search.Length, str_search.Length)
                Scintilla1.GotoPosition(Scintilla1.TargetEnd - str_search.Length)
                last_caret_search_t = (Scintilla1.TargetEnd - str_search.Length)
                last_caret_search_f = Scintilla1.TargetEnd

            End If
            src_str_old = str_search
        Else
            Scintilla1.IndicatorCurrent = INDIC_SEARCH
            Scintilla1.IndicatorClearRange(0, Scintilla1.TextLength)
        End If
    End Sub

    Private Sub DesfazerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesfazerToolStripMenuItem.Click
        Scintilla1.Undo()
    End Sub

    Private Sub RefazerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefazerToolStripMenuItem.Click
        Scintilla1.Redo()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        abrir_projeto()
    End Sub

    Private Sub abrir_projeto()

        ' Asks only when a project is loaded; answering No leaves the current buffer and path
        ' untouched.
        If projeto_carregado Then
            If MsgBox("Deseja fechar o Projeto atual? Alterações não salvas serão perdidas.", vbYesNo) = MsgBoxResult.No Then
                Exit Sub
            End If

        End If

        ' Cancelling the dialog changes nothing, not even the loaded flag.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            source_file_path = OpenFileDialog1.FileName

            Scintilla1.Text = System.IO.File.ReadAllText(OpenFileDialog1.FileName)
            projeto_carregado = True
            ToolStripStatusLabel1.Text = "Projeto carregado: " + source_file_path
            Me.Text = "TalsaVik - " + IO.Path.GetFileNameWithoutExtension(source_file_path)
        End If

    End Sub

    Private Sub salvar()

        ' Writes straight to source_file_path only when a project is loaded; an unsaved buffer
        ' goes through Save As so it never overwrites the default bs_rom.nbs.
        If projeto_carregado Then
            System.IO.File.WriteAllText(source_file_path, Scintilla1.Text)
            ' "hh" is the 12-hour clock format, so the time shown carries no AM/PM marker.
            ToolStripStatusLabel1.Text = "Projeto salvo em: "" " + System.IO.Path.GetFileName(source_file_path) + " "" as " + TimeOfDay.ToString("hh:mm:ss")
        Else
            salvar_como()
            Exit Sub
        End If

    End Sub

    Private Sub salvar_como()

        If projeto_carregado Then
            ' Pre-fills the dialog with the current base name; a new buffer starts with an empty
            ' name.
            SaveFileDialog1.FileName = IO.Path.GetFileNameWithoutExtension(source_file_path)
        Else
            SaveFileDialog1.FileName = ""
        End If

        ' On cancel nothing is written and the path and loaded flag stay as they were; on OK the
        ' chosen file becomes the project for later saves and compiles.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            source_file_path = SaveFileDialog1.FileName
            System.IO.File.WriteAllText(source_file_path, Scintilla1.Text)
            ToolStripStatusLabel1.Text = "Projeto salvo em: "" " + System.IO.Path.GetFileName(source_file_path) + " "" as " + TimeOfDay.ToString("hh:mm:ss")
            projeto_carregado = True
            Me.Text = "TalsaVik - " + IO.Path.GetFileNameWithoutExtension(source_file_path)
        Else
            Exit Sub
        End If


    End Sub

    ' Seleciona todas as ocorrências da palavra quando der duplo clique...
    Private Sub HighlightWord(ByVal [text] As String)
        Const INDIC_SUGGEST As Integer = 8

        ' A null or empty selection returns before the indicator is cleared, so existing marks
        ' stay.
        If String.IsNullOrEmpty([text]) Then
            Return
        End If

        ' ### Configurações do indicador code sugestion ### 

        ' Indicate all matching text
        Scintilla1.IndicatorCurrent = INDIC_SUGGEST
        ' Clears indicator 8 across the whole text, removing any search mark, before marking the
        ' new occurrences.
        Scintilla1.IndicatorClearRange(0, Scintilla1.TextLength)
        Scintilla1.Indicators(INDIC_SUGGEST).Style = IndicatorStyle.StraightBox
        Scintilla1.Indicators(INDIC_SUGGEST).Under = True
        Scintilla1.Indicators(INDIC_SUGGEST).ForeColor = Color.Green
        Scintilla1.Indicators(INDIC_SUGGEST).OutlineAlpha = 300
        Scintilla1.Indicators(INDIC_SUGGEST).Alpha = 180

        Scintilla1.TargetStart = 0
        Scintilla1.TargetEnd = Scintilla1.TextLength
        ' Unlike the search buttons this uses no WholeWord flag, so double-clicking "a" also marks
        ' the "a" inside longer words.
        Scintilla1.SearchFlags = SearchFlags.None
        ' The loop stops when SearchInTarget finds nothing more between TargetStart and the end of
        ' the text.
        While Scintilla1.SearchInTarget([text]) <> -1
            Scintilla1.IndicatorFillRange(Scintilla1.TargetStart, Scintilla1.TargetEnd - Scintilla1.TargetStart)
            ' Moving the target start to the end of the match makes the next search begin after
            ' it, so each occurrence is marked once.
            Scintilla1.TargetStart = Scintilla1.TargetEnd
            Scintilla1.TargetEnd = Scintilla1.TextLength
        End While


    End Sub

    ' Essa função compila o codigo inserido do editor quando o item do menu comp/exec é clicado
    Private Function compilar_codigo_no_editor() As Boolean

        ' Replacing the log text and calling Update paints the message before the blocking
        ' compiler run starts.
        RichTextBox1.Text = " Iniciando Compilacao..." + vbNewLine + vbNewLine
        RichTextBox1.Update()

        ' Constroi uma nova instancia de processo para o compilador.
        Dim ShellCmdPrc As New Process()

        Dim temp_file_path As String

        ' executa o processo de compilação
        Try
            ' The temporary file sits beside source_file_path with the same base name; example:
            ' C:\p\game.nbs gives C:\p\game.p, and the run commands expect C:\p\game.bin.
            temp_file_path = My.Computer.FileSystem.CombinePath(System.IO.Path.GetDirectoryName(source_file_path), System.IO.Path.GetFileNameWithoutExtension(source_file_path) + ".p")

            System.IO.File.WriteAllText(temp_file_path, Scintilla1.Text)

            ' The compiler runs from the utils folder, so include paths it resolves relative to
            ' its working directory are taken from there.
            ShellCmdPrc.StartInfo.FileName = My.Computer.FileSystem.CombinePath(Application.StartupPath, "utils\nextbasic.exe") ' aponta para o compilador
            ShellCmdPrc.StartInfo.WorkingDirectory = My.Computer.FileSystem.CombinePath(Application.StartupPath, "utils") 'aponta para o diretorio raiz de NEXTBasic ( funções de inlcude )

            ' With default settings and C:\p\game.nbs the arguments are -rFF0000 -sFFFFFF -v -a
            ' "C:\p\game.p"; with auto_dec=0 the -a is replaced by an empty gap.
            ShellCmdPrc.StartInfo.Arguments = "-r" + ram_i + " -s" + ram_f + " -v " + autodec + " """ + temp_file_path + """  "
            ShellCmdPrc.StartInfo.UseShellExecute = False
            ShellCmdPrc.StartInfo.CreateNoWindow = True
            ShellCmdPrc.StartInfo.RedirectStandardOutput = True
            ShellCmdPrc.Start()

            ' Reading all output before WaitForExit keeps the child from blocking on a full output
            ' pipe, which could otherwise stall both processes.
            RichTextBox1.Text += ShellCmdPrc.StandardOutput.ReadToEnd() ' Depura no buffer. 
            ShellCmdPrc.WaitForExit()

            ' Deleted after the compiler exits, on success and on a compile error alike.
            If System.IO.File.Exists(temp_file_path) Then
                System.IO.File.Delete(temp_file_path)
            End If



            RichTextBox1.SelectionStart = RichTextBox1.Text.Length
            RichTextBox1.ScrollToCaret()
            RichTextBox1.Refresh()

            ' verifica o resultado

            If Not ShellCmdPrc.ExitCode = 0 Then
                ' A nonzero exit code counts as failure; the log already holds the compiler output
                ' that explains it.
                MsgBox("Erro de compilação! Verifique o Log para mais informações...", MsgBoxStyle.Critical)
                Return False
            Else
                ToolStripStatusLabel1.Text = "Projeto compilado com sucesso as: " + TimeOfDay.ToString("hh:mm:ss")
            End If

        Catch ex As Exception
            ' Shows the exception and then the executable, working folder and arguments, so a
            ' missing compiler or bad path can be identified.
            MsgBox(ex.ToString)
            MsgBox(ShellCmdPrc.StartInfo.FileName)
            MsgBox(ShellCmdPrc.StartInfo.WorkingDirectory)
            MsgBox(ShellCmdPrc.StartInfo.Arguments)
            Return False
        Finally
            ' Disposed on every path, including the early Return False in both branches.
            ShellCmdPrc.Dispose()
        End Try
        ' Reached only when the compiler exited with code 0.
        Return True
    End Function

    ' Executa um comando via shell e retorna um resultado...
    Function cmd_shell(ByVal comando As String) As String

        ' Variável responsável por capturar a resposta do comando...
        Dim string_resposta As String = String.Empty

        Dim trava_resposta As New Object ' stdout e stderr chegam por threads diferentes

        ' Cria uma nova instancia do processo
        Using proc As New Process

            ' contecta os delegates de output
            AddHandler proc.OutputDataReceived, Sub(sender As Object, LineOut As System.Diagnostics.DataReceivedEventArgs)
                                                    ' Append the new output data to string_resposta, adding a NewLine character.
                                                    SyncLock trava_resposta
                                                        ' At end of stream Data is Nothing, and Nothing
                                                        ' concatenated with vbNewLine gives just a newline,
                                                        ' so the result can end with extra blank lines.
                                                        string_resposta += LineOut.Data + vbNewLine
                                                    End SyncLock
                                                End Sub
            ' Standard error is merged into the same string, so callers get both streams in
            ' arrival order.
            AddHandler proc.ErrorDataReceived, Sub(sender As Object, LineOut As System.Diagnostics.DataReceivedEventArgs)
                                                   ' Append the new output data to string_resposta, adding a NewLine character.
                                                   SyncLock trava_resposta
                                                       string_resposta += LineOut.Data + vbNewLine
                                                   End SyncLock
                                               End Sub

            ' Configurações do processo
            proc.StartInfo.FileName = "cmd"
            ' UseShellExecute must be False for the redirection settings below to be allowed.
            proc.StartInfo.UseShellExecute = False
            proc.StartInfo.CreateNoWindow = True

            ' ### Para executar comandos via linha... ###
            proc.StartInfo.RedirectStandardInput = True
            ' Both output streams are read asynchronously through the events above, so neither
            ' pipe can fill and block cmd.
            proc.StartInfo.RedirectStandardOutput = True
            proc.StartInfo.RedirectStandardError = True
            proc.StartInfo.StandardOutputEncoding = Encoding.UTF8
            proc.StartInfo.StandardErrorEncoding = Encoding.UTF8

            ' Inicia o processo...
            proc.Start()

            ' habilita leitura de eventos
            proc.BeginOutputReadLine()
            proc.BeginErrorReadLine()

            ' escreve os dados via stream
            Using myStreamWriter As IO.StreamWriter = proc.StandardInput
                ' No flush happens until the writer is disposed at End Using, which flushes the
                ' command and closes stdin.
                myStreamWriter.AutoFlush = False
                ' Closing stdin after this single line makes cmd reach end of input and exit once
                ' the command has run.
                myStreamWriter.Write(comando + vbNewLine)
            End Using

            ' Espera o processo filho finalizar
            Do
                ' Pumping messages while waiting keeps the window responsive during a long
                ' command.
                Application.DoEvents()
            Loop While Not proc.HasExited
            ' After HasExited, the parameterless WaitForExit also waits for the asynchronous
            ' output events to finish, so string_resposta is complete when returned.
            proc.WaitForExit()


        End Using

        ' retorna a string de retono do comando.
        Return string_resposta
    End Function

    Private Sub OpçõesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpçõesToolStripMenuItem.Click
        ' Mostra a tela de configurações em dialog modal
        Opcoes.ShowDialog()
    End Sub

    Private Sub SobreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SobreToolStripMenuItem.Click
        ' Mosta a tela de informaçãoes
        Sobre.ShowDialog()
    End Sub

    Private Sub DocumentaçãoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentaçãoToolStripMenuItem.Click
        Process.Start("https://docs.example/p/documentacao-nextbasic-compiler-beta.html")
    End Sub

    Private Sub FerramentaConfiguraçãoDoVDPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FerramentaConfiguraçãoDoVDPToolStripMenuItem.Click
        Dim psinfo As New ProcessStartInfo
        ' Launched from the utils folder with that folder as the working directory; Process.Start
        ' returns without waiting for the tool.
        psinfo.FileName = Path.Combine(Application.StartupPath, "utils\VDP_Config_Tool.exe")
        psinfo.WorkingDirectory = Path.Combine(Application.StartupPath, "utils")

        Process.Start(psinfo)
    End Sub

    Private Sub BMPEncoderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BMPEncoderToolStripMenuItem.Click
        Process.Start(Path.Combine(Application.StartupPath, "utils\DDMA_Encoder.exe"))
    End Sub

    Private Sub CSV2BINToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CSV2BINToolStripMenuItem.Click
        Process.Start(Path.Combine(Application.StartupPath, "utils\CSV2Bin.exe"))
    End Sub

    ' Marca a palavra pesquisada ao verificar que o usuário apertou "ENTER"
    Private Sub ToolStripTextBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress

        ' Enter runs the forward search; the handler does not read its sender or arguments, so
        ' passing Nothing is enough.
        If e.KeyChar = ChrW(Keys.Return) Then ' Enter
            ToolStripButton4_Click(Nothing, Nothing)
        End If

    End Sub

    ' ### Eventos do scintilla...

    Private Sub Scintilla1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Scintilla1.KeyDown
        ' Ctrl+S is handled here because config_scintila cleared Scintilla's own binding for that
        ' combination.
        If e.KeyCode = Keys.S And e.Control Then
            salvar()
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 follows the full path: autosave when a project is loaded, compile, then start the
            ' emulator with the ROM.
            CompilarEExecutarToolStripMenuItem_Click(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.F6 Then
            ' F6 compiles only and, unlike the menu items, never autosaves first.
            compilar_codigo_no_editor()
        End If
    End Sub


    Private Sub Scintilla1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Scintilla1.KeyPress
        ' prevent Alert sounds
        If Convert.ToInt16(e.KeyChar) < 32 Then
            ' Covers every character below space, including those that Ctrl-letter combinations
            ' such as Ctrl+S produce.
            e.Handled = True
        End If
    End Sub

    Private Sub Scintilla1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Scintilla1.MouseClick
        Const INDIC_SUGGEST As Integer = 8
        ' Clearing indicator 8 on any click removes both double-click highlights and search marks.
        Scintilla1.IndicatorCurrent = INDIC_SUGGEST
        Scintilla1.IndicatorClearRange(0, Scintilla1.TextLength)
    End Sub
    Private Sub Scintilla1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Scintilla1.MouseDoubleClick
        ' Uses whatever is selected when the double-click event fires, which is normally the word
        ' just double-clicked.
        HighlightWord(Scintilla1.SelectedText)
    End Sub

    Private Sub SerialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SerialToolStripMenuItem.Click
        ' boot_check False tells the dialog it was opened from the menu, not at startup.
        Serial_Input.boot_check = False
        Serial_Input.ShowDialog()
    End Sub
End Class
