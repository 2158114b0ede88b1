' Stand-in for the programs TalsaVik starts and that are not part of it: the emulator
' (emu\gens.exe) and the tools utils\VDP_Config_Tool.exe, utils\DDMA_Encoder.exe and
' utils\CSV2Bin.exe, one program placed under those four names. Each run appends one line to
' <its own name>.log beside itself: its working folder, its arguments and the size of each
' argument that names a file.
Module Program

    Sub Main(args As String())
        Dim line As String = Environment.CurrentDirectory & " | " & String.Join(" ", args)
        For Each arg In args.Where(AddressOf File.Exists)
            line &= " | " & arg & ": " & New FileInfo(arg).Length & " bytes"
        Next
        Dim self As String = Reflection.Assembly.GetEntryAssembly().Location
        File.AppendAllText(Path.ChangeExtension(self, ".log"), line & Environment.NewLine)
    End Sub
End Module
