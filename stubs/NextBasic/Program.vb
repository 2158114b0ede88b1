' Stand-in for the NEXTBasic compiler for the MC68000 (utils\nextbasic.exe), which is not part
' of this project. It takes what TalsaVik passes, -r<hex> -s<hex> -v [-a] "<name>.p", prints
' one line about the source and writes its bytes to <name>.bin; a missing or blank source is
' an error (exit 1, no .bin).
Module Program

    Function Main(args As String()) As Integer
        Dim ramStart As String = ""
        Dim ramEnd As String = ""
        Dim autoDeclare As Boolean = False
        Dim source As String = ""
        For Each arg In args
            If arg.StartsWith("-r") Then
                ramStart = arg.Substring(2)
            ElseIf arg.StartsWith("-s") Then
                ramEnd = arg.Substring(2)
            ElseIf arg = "-a" Then
                autoDeclare = True
            ElseIf Not arg.StartsWith("-") Then
                source = arg
            End If
        Next

        If Not File.Exists(source) OrElse File.ReadAllText(source).Trim() = "" Then
            Console.WriteLine("Erro: nenhum código a compilar em """ & source & """")
            Return 1
        End If

        Console.WriteLine("Compilando """ & source & """: RAM " & ramStart & "-" & ramEnd &
                          ", autodeclaração " & If(autoDeclare, "sim", "não") & ", " &
                          File.ReadAllLines(source).Length & " linhas")
        File.Copy(source, Path.ChangeExtension(source, ".bin"), True)
        Return 0
    End Function
End Module
