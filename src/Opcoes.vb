' Loads, edits and saves a key=value settings file at utils\nb.conf under the application's
' startup folder. On load it reads the file, or first writes a default set of five settings if it
' is absent, then fills two hex text boxes, an emulator command box and two check boxes from the
' matching lines. Saving rebuilds the whole file from the controls in a fixed order, so any other
' keys in the file are dropped. Key filtering on the two hex boxes mirrors the hex check the
' loader applies to ram_i and ram_f.
Option Explicit On

Imports System.Text.RegularExpressions

Public Class Opcoes

    ''' <summary>
    ''' Characters the KeyPress handlers of TextBox1 and TextBox2 let through.
    ''' </summary>
    Private hex_ok As String = "1234567890abcdefABCDEF"
    ''' <summary>
    ''' Holds the file text parsed on load and is replaced with the saved text on save.
    ''' </summary>
    Private conf_data As String

    Private Sub Opcoes_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Anchored at both ends with at least one digit required, so a value such as "ram_i=" or
        ' "ram_i=FFZZ" leaves TextBox1 unchanged.
        Dim hex_valido As New Regex("^[0-9a-fA-F]+$", RegexOptions.IgnorePatternWhitespace)
        If System.IO.File.Exists(My.Computer.FileSystem.CombinePath(Application.StartupPath, "utils\nb.conf")) Then
            conf_data = System.IO.File.ReadAllText(My.Computer.FileSystem.CombinePath(Application.StartupPath, "utils\nb.conf"))
        Else
            ' The trailing vbCrLf yields an empty last element after Split, which the
            ' Contains("=") test skips.
            conf_data = "ram_i=FF0000" + vbCrLf + _
            "ram_f=FFFFFF" + vbCrLf + _
            "emu_cmd=emu\gens.exe ""$rom"" " + vbCrLf + _
            "auto_dec=1" + vbCrLf + _
            "sv_c=1" + vbCrLf
            System.IO.File.WriteAllText(My.Computer.FileSystem.CombinePath(Application.StartupPath, "utils\nb.conf"), conf_data)
        End If
        ' Only CRLF separates lines; with bare LF endings the lines stay joined and a value runs
        ' on into the following lines.
        Dim conf_lines() As String = Split(conf_data, vbCrLf)
        For i As Integer = 0 To UBound(conf_lines)
            If conf_lines(i).Contains("=") Then
                ' Key is the text before the first "=", value everything after it; "emu_cmd=a=b"
                ' gives key "emu_cmd" and value "a=b". The nested Select Case blocks act as an
                ' if/else chain over the five keys, and a repeated key overwrites the earlier one.
                Select Case String.Compare(conf_lines(i).Substring(0, conf_lines(i).IndexOf("=")), "ram_i")
                    Case 0 : If hex_valido.IsMatch(conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1)) Then TextBox1.Text = conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1)
                    Case Else
                        Select Case String.Compare(conf_lines(i).Substring(0, conf_lines(i).IndexOf("=")), "ram_f")
                            Case 0 : If hex_valido.IsMatch(conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1)) Then TextBox2.Text = conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1)
                            Case Else
                                Select Case String.Compare(conf_lines(i).Substring(0, conf_lines(i).IndexOf("=")), "emu_cmd")
                                    Case 0 : TextBox3.Text = conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1)
                                    Case Else
                                        Select Case String.Compare(conf_lines(i).Substring(0, conf_lines(i).IndexOf("=")), "auto_dec")
                                            Case 0
                                                ' Only the exact value "0" unchecks; "", "false" or
                                                ' "2" all check the box.
                                                If String.Compare(conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1), "0") = 0 Then
                                                    CheckBox1.Checked = False
                                                Else
                                                    CheckBox1.Checked = True
                                                End If
                                            Case Else
                                                Select Case String.Compare(conf_lines(i).Substring(0, conf_lines(i).IndexOf("=")), "sv_c")
                                                    Case 0
                                                        If String.Compare(conf_lines(i).Substring(conf_lines(i).IndexOf("=") + 1, conf_lines(i).Length - conf_lines(i).IndexOf("=") - 1), "0") = 0 Then
                                                            CheckBox2.Checked = False
                                                        Else
                                                            CheckBox2.Checked = True
                                                        End If
                                                End Select
                                        End Select
                                End Select
                        End Select
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the control values without validation, so empty hex boxes are saved as "ram_i=" and
    ''' are ignored on the next load.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim configuracao As String = ""
        configuracao &= "ram_i=" + TextBox1.Text + vbCrLf
        configuracao &= "ram_f=" + TextBox2.Text + vbCrLf
        configuracao &= "emu_cmd=" + TextBox3.Text + vbCrLf
        configuracao &= "auto_dec=" + return_chr(CheckBox1.Checked) + vbCrLf
        configuracao &= "sv_c=" + return_chr(CheckBox2.Checked)
        System.IO.File.WriteAllText(My.Computer.FileSystem.CombinePath(Application.StartupPath, "utils\nb.conf"), configuracao)
        conf_data = configuracao
        MsgBox("Configuração Salva com sucesso!" + vbCrLf + "Reinicie o compilador para que as modificações tenham efeito.")
    End Sub

    ''' <summary>
    ''' Inverse of the load rule: True becomes "1", False becomes "0".
    ''' </summary>
    Private Function return_chr(ByVal valor As Boolean) As String
        If valor Then
            Return "1"
        Else
            Return "0"
        End If
    End Function

    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Backspace always passes; any other key is suppressed unless listed in hex_ok, e.g.
        ' typing "g" sets Handled to True and nothing is inserted.
        If e.KeyChar <> ChrW(Keys.Back) Then e.Handled = Not hex_ok.Contains(e.KeyChar.ToString)
    End Sub

    ''' <summary>
    ''' Same filter as TextBox1.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar <> ChrW(Keys.Back) Then e.Handled = Not hex_ok.Contains(e.KeyChar.ToString)
    End Sub
End Class
