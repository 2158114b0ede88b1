Public Class Serial_Input

    ' True only while Form1_Load shows this dialog at start; the Serial menu shows it with False.
    Public boot_check As Boolean
    ' Form1 reads this after the dialog closes and when its window closes.
    Public serial_OK As Boolean

    ' O esquema de serial do fabricante não faz parte deste projeto: todo serial é recusado.
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        serial_OK = False
        MsgBox("Serial inválido!", MsgBoxStyle.Critical)
    End Sub
End Class
