' Stand-in for the running measuring program (a host program, not rebuilt): "PCDLRN.exe [part
' program file]" opens the part program and stays open until it is ended. It names the file it
' opened in a file in the temp folder, where every Application of the automation library finds it.
Public Module Program

    Private ReadOnly ActiveFile As String = Path.Combine(Path.GetTempPath(), "PCDLRN.ActivePartProgram")

    Sub Main(ByVal Args() As String)
        OpenPartProgram(If(Args.Length > 0, Args(0), ""))
        Console.WriteLine("PCDLRN stand-in running with part program: " & ActivePartProgramFile())
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Makes the file the active part program; an empty name means no part program is open.
    ''' </summary>
    Public Sub OpenPartProgram(ByVal FileName As String)
        File.WriteAllText(ActiveFile, If(FileName = "", "", Path.GetFullPath(FileName)))
    End Sub

    Friend Function ActivePartProgramFile() As String
        If File.Exists(ActiveFile) Then Return File.ReadAllText(ActiveFile).Trim()
        Return ""
    End Function

End Module
