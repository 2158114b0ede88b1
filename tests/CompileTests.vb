Imports TalsaVik

Public Class CompileTests

    ''' <summary>
    ''' Emulator is the Tool program under the emulator's name; each of its runs appends a line to
    ''' emu/gens.log, the name it gets by changing its own extension to .log.
    ''' </summary>
    Private ReadOnly Emulator As String = Beside("emu/gens.exe")
    Private ReadOnly Rom As String = Beside("bs_rom.bin")

    ''' <summary>
    ''' Deletes the log before the run it checks and returns its path: the Tool program appends, so
    ''' a line left from an earlier test could otherwise satisfy a Contains below.
    ''' </summary>
    Private Function Logged(name As String) As String
        File.Delete(Beside(name))
        Return Beside(name)
    End Function

    <Fact>
    Sub Compilar_SavesFirst_RunsTheCompilerWithTheSettings_AndDeletesTheP()
        Run(Sub()
                ' With auto_dec=1 and sv_c=1 the form is expected to save the editor text to
                ' jogo.nbs before compiling and to pass -a to the compiler.
                Settings("ram_i=00FF00|ram_f=00FFFF|emu_cmd=x|auto_dec=1|sv_c=1")
                Dim source As String = Beside("jogo.nbs")
                File.WriteAllText(source, "Do")
                Dim form As Form1 = Start(commandLine:={source})
                form.Scintilla1.Text = "Do" & vbCrLf & "Loop"
                form.SalvarECompilarToolStripMenuItem.PerformClick()
                Assert.Equal("Do" & vbCrLf & "Loop", File.ReadAllText(source))
                ' The NextBasic program echoes its -r and -s values, prints sim for -a and counts
                ' the lines of the .p: "Do", CRLF, "Loop" reads as 2 lines.
                Assert.Contains("Compilando """ & Beside("jogo.p") & """: RAM 00FF00-00FFFF, autodeclaração sim, 2 linhas", form.RichTextBox1.Text)
                Assert.StartsWith("Projeto compilado com sucesso as: ", form.ToolStripStatusLabel1.Text)
                ' The intermediate jogo.p must be gone after a successful compile.
                Assert.False(File.Exists(Beside("jogo.p")))
                ' The NextBasic program copies the .p byte for byte to .bin, so this shows the .p
                ' held the edited text and not the file's older text.
                Assert.Equal("Do" & vbCrLf & "Loop", File.ReadAllText(Beside("jogo.bin")))
            End Sub)
    End Sub

    <Fact>
    Sub Compilar_AFailedCompileShowsTheError()
        Run(Sub()
                Dim form As Form1 = Start()
                ' A blank source makes the NextBasic program print its error line and exit with 1
                ' without writing a .bin.
                form.Scintilla1.Text = ""
                Dim status As String = form.ToolStripStatusLabel1.Text
                Answer(Press("OK"))
                form.ToolStripButton5.PerformClick()
                Assert.Contains("Erro: nenhum código", form.RichTextBox1.Text)
                ' The status label keeps its earlier text: the success message is not written
                ' after a failed compile.
                Assert.Equal(status, form.ToolStripStatusLabel1.Text)
                ' No file was named at Start, so the intermediate file checked here is bs_rom.p.
                Assert.False(File.Exists(Beside("bs_rom.p")))
            End Sub)
    End Sub

    <Fact>
    Sub Settings_RejectedAndUnknownKeysKeepTheDefaults_AutoDecAndSvcOff()
        Run(Sub()
                ' ram_i=XYZ is not hex and is rejected, ram_f is taken, the unknown key cor is
                ' ignored, and auto_dec=0 and sv_c=0 turn both switches off.
                Settings("ram_i=XYZ|ram_f=00ABCD|cor=azul|auto_dec=0|sv_c=0")
                Dim source As String = Beside("jogo.nbs")
                File.WriteAllText(source, "Do")
                Dim form As Form1 = Start(commandLine:={source})
                form.Scintilla1.Text = "Loop"
                form.SalvarECompilarToolStripMenuItem.PerformClick()
                ' With sv_c=0 the file on disk keeps its old text, so nothing was saved before the
                ' compile.
                Assert.Equal("Do", File.ReadAllText(source))
                ' The rejected start falls back to FF0000 for the compile, while 00ABCD is used as
                ' given; without -a the line reads não.
                Assert.Contains("RAM FF0000-00ABCD, autodeclaração não", form.RichTextBox1.Text)
                Dim shown As Object() = Nothing
                Answer(Sub(box)
                           Dim options As Opcoes = DirectCast(box, Opcoes)
                           shown = {options.TextBox1.Text, options.TextBox2.Text, options.CheckBox1.Checked, options.CheckBox2.Checked}
                           box.Close()
                       End Sub)
                form.OpçõesToolStripMenuItem.PerformClick()
                ' Opcoes shows the rejected start as an empty field, not as the FF0000 the compile
                ' used.
                Assert.Equal({"", "00ABCD", False, False}, shown)
            End Sub)
    End Sub

    <Fact>
    Sub Opcoes_ShowsTheSettings_SavesThem_AndTheNextStartUsesThem()
        Run(Sub()
                Settings("ram_i=00FF00|ram_f=00FFFF|emu_cmd=gens|auto_dec=0|sv_c=1")
                Dim form As Form1 = Start()
                Dim shown As Object() = Nothing
                Dim options As Opcoes = Nothing
                Answer(Sub(box)
                           options = DirectCast(box, Opcoes)
                           ' The three text fields hold ram_i, ram_f and emu_cmd, CheckBox1 is
                           ' auto_dec and CheckBox2 is sv_c, as the expected values below show.
                           shown = {options.TextBox1.Text, options.TextBox2.Text, options.TextBox3.Text, options.CheckBox1.Checked, options.CheckBox2.Checked}
                           options.TextBox1.Text = "0000FF"
                           options.CheckBox1.Checked = True
                           ' Set up inside the first handler, before Button1 is clicked: the box
                           ' that the save brings up is answered with OK, and only then is Opcoes
                           ' closed.
                           Answer(Sub(saved)
                                      Press("OK")(saved)
                                      box.Close()
                                  End Sub)
                           options.Button1.PerformClick()
                       End Sub)
                form.OpçõesToolStripMenuItem.PerformClick()
                options.Dispose()
                Assert.Equal({"00FF00", "00FFFF", "gens", False, True}, shown)
                ' nb.conf keeps one key=value per line in the order ram_i, ram_f, emu_cmd,
                ' auto_dec, sv_c; joining the lines with | lets one string compare them, with the
                ' edits showing as 0000FF and auto_dec=1.
                Assert.Equal("ram_i=0000FF|ram_f=00FFFF|emu_cmd=gens|auto_dec=1|sv_c=1", File.ReadAllText(Beside("utils/nb.conf")).Replace(vbCrLf, "|"))
                ' A new form reads nb.conf again, so its compile uses 0000FF and -a.
                form = Start()
                form.SalvarECompilarToolStripMenuItem.PerformClick()
                Assert.Contains("RAM 0000FF-00FFFF, autodeclaração sim", form.RichTextBox1.Text)
                Answer(Sub(box)
                           shown = {DirectCast(box, Opcoes).TextBox1.Text}
                           box.Close()
                       End Sub)
                form.OpçõesToolStripMenuItem.PerformClick()
                Assert.Equal({"0000FF"}, shown)
            End Sub)
    End Sub

    <Fact>
    Sub Opcoes_RamFieldsRefuseANonHexKey_AndLetBackspaceThrough()
        Run(Sub()
                Dim form As Form1 = Start()
                Dim refused As New List(Of Boolean)
                Answer(Sub(box)
                           Dim options As Opcoes = DirectCast(box, Opcoes)
                           For Each field In {options.TextBox1, options.TextBox2}
                               For Each c In {"g"c, "A"c, ChrW(Keys.Back)}
                                   Dim e As New KeyPressEventArgs(c)
                                   Raise(field, "OnKeyPress", e)
                                   refused.Add(e.Handled)
                               Next
                           Next
                           box.Close()
                       End Sub)
                form.OpçõesToolStripMenuItem.PerformClick()
                ' Handled set to True means the field refused the key: g is not hex, A is, and
                ' Backspace passes, giving True, False, False for each of the two fields.
                Assert.Equal({True, False, False, True, False, False}, refused)
            End Sub)
    End Sub

    <Fact>
    Sub CompilarEExecutar_StartsTheEmulatorWithRomInPlaceOfTheMark()
        Run(Sub()
                ' The $rom mark sits inside quotes in emu_cmd, so the command run keeps the quotes
                ' around the ROM path put in its place.
                Settings("emu_cmd=" & Emulator & " ""$rom""|sv_c=0")
                Dim log As String = Logged("emu/gens.log")
                Dim form As Form1 = Start()
                form.CompilarEExecutarToolStripMenuItem.PerformClick()
                Assert.Contains("Executando Emulador: " & Emulator & " """ & Rom & """", form.RichTextBox1.Text)
                ' The Tool program logs the size of each argument that names an existing file, so
                ' this line shows the emulator received the ROM's full path as one argument.
                Assert.Contains(Rom & ": " & New FileInfo(Rom).Length & " bytes", WaitFor(log))
                ' The source's folder is gone, so the compile fails and the emulator is not started.
                Dim folder As String = Beside("removida")
                Directory.CreateDirectory(folder)
                File.WriteAllText(Path.Combine(folder, "jogo.nbs"), "Do")
                form = Start(commandLine:={Path.Combine(folder, "jogo.nbs")})
                ' Deleted after Start has opened the file, so the form keeps a source path whose
                ' folder no longer exists.
                Directory.Delete(folder, True)
                Answer(Press("OK"), Press("OK"), Press("OK"), Press("OK"))
                form.CompilarEExecutarToolStripMenuItem.PerformClick()
                Assert.DoesNotContain("Executando Emulador", form.RichTextBox1.Text)
            End Sub)
    End Sub

    <Fact>
    Sub CompilarEExecutar_WithoutTheMarkAppendsTheRom()
        Run(Sub()
                ' Without $rom in emu_cmd the ROM path is added after one space and without
                ' quotes, unlike the quoted path in the test above.
                Settings("emu_cmd=" & Emulator)
                Dim log As String = Logged("emu/gens.log")
                Dim form As Form1 = Start()
                form.ToolStripButton6.PerformClick()
                Assert.Contains("Executando Emulador: " & Emulator & " " & Rom, form.RichTextBox1.Text)
                Assert.Contains(Rom & ": ", WaitFor(log))
            End Sub)
    End Sub

    <Fact>
    Sub ExecutarEmulador_StartsTheEmulatorWithTheMarkRemoved()
        Run(Sub()
                ' This menu item runs the emulator without compiling, and the $rom mark is removed
                ' rather than replaced, leaving -r followed by empty quotes.
                Settings("emu_cmd=" & Emulator & " -r ""$rom""")
                Dim log As String = Logged("emu/gens.log")
                Dim form As Form1 = Start()
                form.ExecutarEmuladorToolStripMenuItem.PerformClick()
                Assert.Contains("Executando Emulador: " & Emulator & " -r """"", form.RichTextBox1.Text)
                ' Only -r is checked in the log: the emptied quotes add no file name whose size
                ' could be logged.
                Assert.Contains(" | -r ", WaitFor(log))
            End Sub)
    End Sub

    <Fact>
    Sub Ferramentas_StartTheThreeTools()
        Run(Sub()
                ' Each tool has its own log, named after the executable the Tool program runs as,
                ' and each is cleared first.
                Dim logs As String() = {Logged("utils/VDP_Config_Tool.log"), Logged("utils/DDMA_Encoder.log"), Logged("utils/CSV2Bin.log")}
                Dim form As Form1 = Start()
                form.FerramentaConfiguraçãoDoVDPToolStripMenuItem.PerformClick()
                form.BMPEncoderToolStripMenuItem.PerformClick()
                form.CSV2BINToolStripMenuItem.PerformClick()
                ' The Tool program writes its working folder first, so this checks that the VDP
                ' tool starts in utils; the other two logs are only checked for a line.
                Assert.StartsWith(Beside("utils") & " | ", WaitFor(logs(0)))
                Assert.NotEmpty(WaitFor(logs(1)))
                Assert.NotEmpty(WaitFor(logs(2)))
            End Sub)
    End Sub

    <Fact>
    Sub CmdShell_ReturnsTheOutputAndErrors()
        Run(Sub()
                Dim form As Form1 = Start()
                ' echo erro 1>&2 writes to the error stream, so finding both words shows cmd_shell
                ' returns standard output and standard error together.
                Dim answer As String = form.cmd_shell("echo saida && echo erro 1>&2")
                Assert.Contains("saida", answer)
                Assert.Contains("erro", answer)
            End Sub)
    End Sub
End Class
