Imports TalsaVik

Public Class StartTests

    ''' <summary>
    ''' The start of the editor text on a fresh start. The doubled quotes stand for single quotes
    ''' around the header path.
    ''' </summary>
    Private Const Template As String = "imports""\system\genesis_header.asm"""

    <Fact>
    Sub Start_ShowsSerialDialogFirst_ThenTemplateLogAndDefaultSettings()
        Run(Sub()
                ' Deleting the three files makes the test check that starting the form recreates
                ' them with defaults.
                For Each name In {"utils/nb.conf", "utils/func_lex.txt", "utils/nb_lex.txt"}
                    File.Delete(Beside(name))
                Next
                Dim bootCheck As Boolean = False
                ' The serial dialog is the first box Load shows. Start's queued step hands it to
                ' this lambda before closing it, so bootCheck records the dialog's flag as it was
                ' at start.
                Dim form As Form1 = Start(Sub(serial) bootCheck = serial.boot_check)
                Assert.True(bootCheck)
                Assert.StartsWith(Template, form.Scintilla1.Text)
                Assert.Equal("NEXTBasic MC68000 Compiler V3.0", form.RichTextBox1.Text)
                ' Each CRLF becomes "|" so the whole file compares as one string. The five
                ' settings each end a line, which leaves a trailing "|".
                Assert.Equal("ram_i=FF0000|ram_f=FFFFFF|emu_cmd=emu\gens.exe|auto_dec=1|sv_c=1|", File.ReadAllText(Beside("utils/nb.conf")).Replace(vbCrLf, "|"))
                Assert.Contains("std_init", File.ReadAllText(Beside("utils/func_lex.txt")))
                Assert.Contains("elseif", File.ReadAllText(Beside("utils/nb_lex.txt")))
            End Sub)
    End Sub

    <Fact>
    Sub CommandLine_LoadsAnNbsInAnyCase()
        Run(Sub()
                ' The upper-case ".NBS" shows that the extension check ignores case. The title
                ' drops the extension, giving "TalsaVik - Jogo".
                Dim source As String = Beside("Jogo.NBS")
                File.WriteAllText(source, "Do" & vbCrLf & "Loop")
                Dim form As Form1 = Start(commandLine:={source})
                Assert.Equal("Do" & vbCrLf & "Loop", form.Scintilla1.Text)
                Assert.Equal("Projeto carregado: " & source, form.ToolStripStatusLabel1.Text)
                Assert.Equal("TalsaVik - Jogo", form.Text)
            End Sub)
    End Sub

    <Fact>
    Sub CommandLine_AnotherExtensionOrAMissingFileLeavesTheTemplate()
        Run(Sub()
                Dim other As String = Beside("notas.txt")
                File.WriteAllText(other, "texto")
                ' A file of another type and an .nbs file that does not exist must both leave the
                ' template and the plain title. Each pass starts a fresh form.
                For Each argument In {other, Beside("falta.nbs")}
                    Dim form As Form1 = Start(commandLine:={argument})
                    Assert.StartsWith(Template, form.Scintilla1.Text)
                    Assert.Equal("TalsaVik", form.Text)
                Next
            End Sub)
    End Sub

    <Fact>
    Sub Serial_RefusesATypedSerial_AndTheCloseBoxThenClosesWithoutAsking()
        Run(Sub()
                Dim refused As Boolean = True
                Dim form As Form1 = Start(Sub(serial)
                                              serial.TextBox1.Text = "ABCD-1234-EFGH"
                                              ' This step runs while the serial dialog is open, so
                                              ' the "OK" it queues answers the box that Button1
                                              ' opens after the typed serial is checked.
                                              Answer(Press("OK"))
                                              serial.Button1.PerformClick()
                                              refused = Not serial.serial_OK
                                          End Sub)
                Assert.True(refused)
                ' After the refusal, closing the form must dispose it without asking anything. Any
                ' box would be recorded as unexpected.
                form.Close()
                Assert.True(form.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Sub SerialMenu_ShowsTheSerialDialogWithoutBootCheck()
        Run(Sub()
                Dim form As Form1 = Start()
                Dim bootCheck As Boolean = True
                ' The serial dialog opened from the menu is answered directly here. Its flag is
                ' read before the step closes it.
                Answer(Sub(box)
                           bootCheck = DirectCast(box, Serial_Input).boot_check
                           box.Close()
                       End Sub)
                form.SerialToolStripMenuItem.PerformClick()
                Assert.False(bootCheck)
            End Sub)
    End Sub

    <Fact>
    Sub Sobre_ShowsTheAboutDialog()
        Run(Sub()
                Dim form As Form1 = Start()
                Dim shown As Form = Nothing
                ' Captures whatever modal box the menu opens, so its type can be checked after it
                ' closes.
                Answer(Sub(box)
                           shown = box
                           box.Close()
                       End Sub)
                form.SobreToolStripMenuItem.PerformClick()
                Assert.IsType(Of Sobre)(shown)
            End Sub)
    End Sub

    <Fact>
    Sub Sair_AsksAndClosesOnlyOnYes()
        Run(Sub()
                Dim form As Form1 = Start()
                ' Only "Yes" closes and disposes the form. After "No" the form stays open.
                Answer(Press("No"))
                form.SairToolStripMenuItem.PerformClick()
                Assert.False(form.IsDisposed)
                Answer(Press("Yes"))
                form.SairToolStripMenuItem.PerformClick()
                Assert.True(form.IsDisposed)
            End Sub)
    End Sub
End Class
