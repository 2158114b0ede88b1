Imports TalsaVik

Public Class FileTests

    ''' <summary>
    ''' Writes the text to a file beside the program, overwriting any earlier copy, and returns its
    ''' path. The function's own result variable holds that path while the write uses it.
    ''' </summary>
    Private Function Source(name As String, text As String) As String
        Source = Beside(name)
        File.WriteAllText(Source, text)
    End Function

    <Fact>
    Sub Novo_AsksAndOnYesEmptiesTheEditor()
        ' Answer queues one step for each modal box, in the order the boxes open. Start has
        ' already queued the step that closes the serial dialog.
        Run(Sub()
                Dim form As Form1 = Start()
                ' A "No" to the question keeps the template text. Only the later "Yes" empties the
                ' editor.
                Answer(Press("No"))
                form.ToolStripButton1.PerformClick()
                Assert.NotEmpty(form.Scintilla1.Text)
                Answer(Press("Yes"))
                form.NovoToolStripMenuItem.PerformClick()
                Assert.Equal("", form.Scintilla1.Text)
                Assert.Equal("Novo Source File Criado", form.ToolStripStatusLabel1.Text)
                Assert.Equal("TalsaVik - novo", form.Text)
            End Sub)
    End Sub

    <Fact>
    Sub Abrir_AsksFirstWhenAFileIsLoaded_ThenLoadsTheChosenFile()
        Run(Sub()
                ' A file named on the command line counts as loaded, so Abrir asks before
                ' replacing it. The two queued steps answer that question and then the open
                ' dialog, in that order.
                Dim form As Form1 = Start(commandLine:={Source("a.nbs", "A")})
                Dim other As String = Source("b.nbh", "B")
                Answer(Press("No"))
                form.ToolStripButton2.PerformClick()
                Assert.Equal("A", form.Scintilla1.Text)
                Answer(Press("Yes"), Choose(other, "Open"))
                form.AbrirToolStripMenuItem.PerformClick()
                Assert.Equal("B", form.Scintilla1.Text)
                Assert.Equal("Projeto carregado: " & other, form.ToolStripStatusLabel1.Text)
                ' The title keeps the file name without its extension, so "b.nbh" gives "TalsaVik
                ' - b".
                Assert.Equal("TalsaVik - b", form.Text)
            End Sub)
    End Sub

    <Fact>
    Sub Fechar_DoesNothingWithoutAFile_ElseAsksAndEmpties()
        Run(Sub()
                Dim form As Form1 = Start()
                ' With nothing loaded, Fechar must open no box. The Ui timer would close any box
                ' it did open and record it as unexpected, which fails the run.
                form.FecharToolStripMenuItem.PerformClick()
                Assert.NotEmpty(form.Scintilla1.Text)
                ' This replaces the first form in the variable. The first form stays open until
                ' Run disposes every open form.
                form = Start(commandLine:={Source("a.nbs", "A")})
                Answer(Press("Yes"))
                form.FecharToolStripMenuItem.PerformClick()
                Assert.Equal("", form.Scintilla1.Text)
                Assert.Equal("Projeto fechado... ", form.ToolStripStatusLabel1.Text)
                Assert.Equal("TalsaVik", form.Text)
            End Sub)
    End Sub

    <Fact>
    Sub Salvar_WritesTheLoadedFile_AndWithoutOneGoesToSalvarComo()
        Run(Sub()
                Dim loaded As String = Source("a.nbs", "A")
                Dim form As Form1 = Start(commandLine:={loaded})
                form.Scintilla1.Text = "A2"
                form.SalvarToolStripMenuItem.PerformClick()
                Assert.Equal("A2", File.ReadAllText(loaded))
                ' The status text puts the bare file name between spaces inside the quotes.
                Assert.StartsWith("Projeto salvo em: "" a.nbs """, form.ToolStripStatusLabel1.Text)
                Dim chosen As String = Beside("salvo.nbs")
                ' The file is deleted first, so whatever is read afterwards comes from this save.
                ' With no file loaded, Salvar opens a save dialog, and the editor still holds the
                ' template beginning "imports".
                File.Delete(chosen)
                form = Start()
                Answer(Choose(chosen, "Save"))
                form.ToolStripButton3.PerformClick()
                Assert.StartsWith("imports", File.ReadAllText(chosen))
            End Sub)
    End Sub

    <Fact>
    Sub SalvarComo_WritesTheChosenFileAndNamesIt()
        Run(Sub()
                Dim chosen As String = Beside("novo.nbs")
                File.Delete(chosen)
                Dim form As Form1 = Start()
                form.Scintilla1.Text = "Do"
                Answer(Choose(chosen, "Save"))
                form.SalvarComoToolStripMenuItem.PerformClick()
                Assert.Equal("Do", File.ReadAllText(chosen))
                ' Saving as "novo.nbs" gives the same title that Novo gives.
                Assert.Equal("TalsaVik - novo", form.Text)
                Assert.StartsWith("Projeto salvo em: "" novo.nbs """, form.ToolStripStatusLabel1.Text)
            End Sub)
    End Sub
End Class
