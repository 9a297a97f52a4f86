' Stand-in for PCDLRN.Application, the automation object of the measuring program (a host program,
' not rebuilt). GetObject("", "PCDLRN.Application") makes a new one on every call; each sees the
' part program that the running stand-in opened (Program.vb).
Public Class Application

    ''' <summary>
    ''' The part program as it stands in its file now, or Nothing when none is open.
    ''' </summary>
    Public ReadOnly Property ActivePartProgram As PartProgram
        Get
            Dim FileName As String = Program.ActivePartProgramFile()
            If FileName = "" OrElse Not File.Exists(FileName) Then Return Nothing
            Return New PartProgram(FileName)
        End Get
    End Property

    ''' <summary>
    ''' The stand-in is ready at once.
    ''' </summary>
    Public Function WaitUntilReady(ByVal Timeout As Integer) As Boolean
        Return True
    End Function

End Class

Public Class PartPrograms
End Class

Public Class PartProgramSettings
    ''' <summary>
    ''' -1: minus tolerances are shown with their sign; 0: they are shown as positive numbers.
    ''' </summary>
    Public Property MinusTolerancesShowNegative As Integer
End Class
