' Helpers of the tests: the program's main window (its default instance, as the program uses it),
' calls of its private members, folders of their own, a table in the grid, the stand-in's sample
' part program, and an answer to the next file dialog.
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helfer

    ''' <summary>
    ''' The main window with the column names that frmHaupt_Load gives the grid at the start.
    ''' </summary>
    Public ReadOnly Property Haupt As frmHaupt
        Get
            Dim Fenster As frmHaupt = Global.Toleranztabelle.My.MyProject.Forms.frmHaupt
            Fenster.dgvTabelle.Columns(2).Name = "Plus"
            Fenster.dgvTabelle.Columns(3).Name = "Minus"
            Return Fenster
        End Get
    End Property

    ''' <summary>
    ''' Calls the private method of that name that takes as many arguments.
    ''' </summary>
    Public Function Aufruf(ByVal Ziel As Object, ByVal Name As String, ParamArray Argumente() As Object) As Object
        Dim Methode As MethodInfo = Ziel.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance).First(Function(M) M.Name = Name AndAlso M.GetParameters().Length = Argumente.Length)
        Return Methode.Invoke(Ziel, Argumente)
    End Function

    Public Sub FeldSetzen(ByVal Ziel As Object, ByVal Name As String, ByVal Wert As Object)
        Ziel.GetType().GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Ziel, Wert)
    End Sub

    ''' <summary>
    ''' A new empty folder, its name ending in a separator as the program's folders do.
    ''' </summary>
    Public Function NeuerOrdner() As String
        Dim Ordner As String = Path.Combine(Path.GetTempPath(), "Toleranztabelle.Tests." & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Ordner)
        Return Ordner
    End Function

    ''' <summary>
    ''' Loads the language from the language files that the build puts beside the program.
    ''' </summary>
    Public Sub SpracheLaden(Optional ByVal Sprache As String = "English")
        AppSetting.FolderAlleUserEinstellungen = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        SpracheAendern(Sprache)
    End Sub

    Public Function Tabellendatei(ByVal Ordner As String, ParamArray Zeilen() As String) As String
        Dim Datei As String = Ordner & Guid.NewGuid().ToString("N") & ".tabelle"
        Dim Text As String = "[Values]" & vbLf & "Counter=" & Zeilen.Length & vbLf
        For i As Integer = 0 To Zeilen.Length - 1
            Text &= "B" & i & "=" & Zeilen(i) & vbLf
        Next
        File.WriteAllText(Datei, Text)
        Return Datei
    End Function

    ''' <summary>
    ''' Shows rows "Ueber/Bis|Plus/Minus" in the grid as an opened table.
    ''' </summary>
    Public Sub TabelleZeigen(ParamArray Zeilen() As String)
        Dim Werte As New List(Of frmHaupt.TolValues)
        For Each Zeile As String In Zeilen
            Dim Zahlen() As String = Zeile.Split("/"c, "|"c)
            Werte.Add(New frmHaupt.TolValues With {.Ueber = CDbl(Zahlen(0)), .Bis = CDbl(Zahlen(1)), .Plus = CDbl(Zahlen(2)), .Minus = CDbl(Zahlen(3))})
        Next
        Haupt.ShowFileSettings(Werte)
    End Sub

    Public Function Spalte(ByVal Name As String) As List(Of String)
        Return Haupt.dgvTabelle.Rows.Cast(Of DataGridViewRow)().Where(Function(Z) Not Z.IsNewRow).Select(Function(Z) CStr(Z.Cells(Name).Value)).ToList()
    End Function

    ''' <summary>
    ''' Opens a copy of the sample part program in the stand-in, with the minus-sign setting given,
    ''' and attaches the program to it as its start does (no measuring program runs as a process here).
    ''' </summary>
    Public Function TeileprogrammOeffnen(Optional ByVal MinusTolerancesShowNegative As Integer = 0) As String
        Dim Datei As String = NeuerOrdner() & "Sample.prg"
        File.WriteAllText(Datei, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Sample.prg")).Replace("MinusTolerancesShowNegative = 0", "MinusTolerancesShowNegative = " & MinusTolerancesShowNegative))
        PCDLRN.Program.OpenPartProgram(Datei)
        PCD.App = GetObject("", "PCDLRN.Application")
        PCD.Part = PCD.App.ActivePartProgram
        Return Datei
    End Function

    ''' <summary>
    ''' A field of a command of the part program as the stand-in now holds it.
    ''' </summary>
    Public Function Feldtext(ByVal Befehl As String, ByVal Feld As PCDLRN.ENUM_FIELD_TYPES, Optional ByVal Index As Integer = 0) As String
        Return New PCDLRN.Application().ActivePartProgram.Commands.Item(Befehl).GetText(Feld, Index)
    End Function

    ''' <summary>
    ''' Answers the next file dialog that opens on this thread with the file given.
    ''' </summary>
    Public Sub DateiImDialogWaehlen(ByVal Datei As String)
        Dim Zeitgeber As New Timer With {.Interval = 100}
        AddHandler Zeitgeber.Tick,
            Sub()
                For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    Dim Knopf As Button = Dialog.Controls.OfType(Of Button)().FirstOrDefault(Function(B) B.Text = "Open")
                    If Knopf IsNot Nothing Then
                        Zeitgeber.Stop()
                        Dialog.Controls.OfType(Of ComboBox)().First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = Datei
                        Knopf.PerformClick()
                    End If
                Next
            End Sub
        Zeitgeber.Start()
    End Sub

End Module
