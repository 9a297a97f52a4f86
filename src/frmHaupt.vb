Imports System.IO
Imports Engine

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    Private WirdGeladen As Boolean = True
    Dim CellParameter As CellParameter_
    ''' <summary>
    ''' This Thread object can be started only once; a second Start on it throws
    ''' ThreadStateException.
    ''' </summary>
    Dim MyThread As New Threading.Thread(AddressOf ToleranzenErsetzen) 'Thread, damit fortschritt angezeigt

    Dim MyProgressBar As New ToolStripProgressBar 'fortschritsanzeigen in Progressbar beim Ersetzen von Toleranzen
    Dim FCF As FCFStructur
    Public FCFParameters As FCFStructur 'Für frm.feature

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Bis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Otol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Utol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblTabellenName As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmHaupt_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            If Not WirdGeladen Then
                SetColumnsWidht()
                ' Kept 20 pixels narrower than the status strip, the same rule as in
                ' SetColumnsWidht.
                MyProgressBar.Width = Status.Width - 20
            End If
        Catch ex As Exception
            mdl_VariablenUndFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Function SetColumnsWidht() As Boolean
        Try
            With dgvTabelle
                ' Width divided by all four columns, e.g. 400 / 4 = 100 each; Minus is not set
                ' because its Fill mode takes the rest.
                .Columns("Ueber").Width = .Width / .Columns.Count
                .Columns("Bis").Width = .Width / .Columns.Count
                .Columns("Plus").Width = .Width / .Columns.Count
            End With
            MyProgressBar.Width = Status.Width - 20
            Return True
        Catch ex As Exception
            mdl_VariablenUndFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

    Private Sub frmHaupt_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            IniSchreiben()
            ' End also ends any running MyThread, so the reference to the measuring program is
            ' dropped just before.
            mdl_VariablenUndFunktionen.PCD.App = Nothing
            End
        Catch ex As Exception
            mdl_VariablenUndFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub frmHaupt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The list includes this process, so more than one entry means another instance with
            ' the same assembly name is already running.
            Dim Prozesse = Process.GetProcessesByName(My.Application.Info.AssemblyName)
            ' End stops the process at once without raising FormClosing, so IniSchreiben does not
            ' run and no settings are saved; the same holds for every End in this method.
            If Prozesse.Length > 1 Then End
            'wird ausgeführt wenn das programm als x86 installiert wurde
            If Split(My.Application.Info.LoadedAssemblies(0).CodeBase, "Framework64").Length <> 1 Then
                ' Split yields more than one part only when the first loaded assembly's CodeBase
                ' contains "Framework64", meaning the process runs on the 64-bit runtime.
                AppSetting.UsedCPU = "x64"
            Else
                AppSetting.UsedCPU = "x86"
            End If

            AppSetting.APPPath = Application.StartupPath & "\" ' Mein Pfad
            ' Later paths are built by plain concatenation and rely on this trailing backslash.
            If Strings.Right(AppSetting.APPPath, 1) <> "\" Then AppSetting.APPPath &= "\" 'Pfad wird richtig festgelegt
            Dim PfadZuUserDaten As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\" ' Standardpfad für alle Benutzer
            ' Ends in a backslash, so names like "LanguageFiles" are appended directly, e.g.
            ' CommonApplicationData\<AssemblyName>\LanguageFiles.
            AppSetting.FolderAlleUserEinstellungen = PfadZuUserDaten & My.Application.Info.AssemblyName & "\" 'Pfad von den Benutzerdaten um ein Unterordner erweitern
            AppSetting.APPName = My.Application.Info.AssemblyName 'Einlesen den Namen der Datei mit der Erweiterung

            'Addtiton von töpftigen spaltennamen/headers
            With dgvTabelle
                ' SetColumnsWidht and Resize look columns up by these names, so renaming must
                ' happen before WirdGeladen turns False.
                .Columns(0).Name = "Ueber"
                .Columns(1).Name = "Bis"
                .Columns(2).Name = "Plus"
                .Columns(3).Name = "Minus"
                ' Minus absorbs whatever width the other three columns leave.
                .Columns("Minus").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With

            SetDataGridViewColorsFormats(dgvTabelle, Color.White, BackColor, True)
            ' The checks run in order: create the settings folder, then registry write rights,
            ' then read rights on the folder and on its LanguageFiles subfolder. Any failure ends
            ' the program without a message.
            Dim WindowsUsers As New UserAccessRights(PfadZuUserDaten) 'Klasse UserAccessRights wird erstellt
            Dim Existiert As Boolean = Directory.Exists(AppSetting.FolderAlleUserEinstellungen) 'Soll prüfen ob der Pfad von den Einstellungen sich gibt
            If Not Existiert Then 'Wenn es die nicht gibt
                'prüfen ob die Rechte vorhanden sind mit schreibn/WriteData und Verzeichnis erstellen/CreateDirectories kann man leich Rechte prüfen
                If WindowsUsers.DirectoryPermissionsExist(AppSetting.FolderAlleUserEinstellungen, PfadZuUserDaten, "MkDir") Then
                    MkDir(AppSetting.FolderAlleUserEinstellungen) 'einen Ordner Erstellen
                Else
                    End 'Programm beenden da keine Rechte
                End If
            End If
            'Rechte für Registry prüfen
            WindowsUsers = New UserAccessRights("")
            Dim RechteVorhanden As Boolean = WindowsUsers.WritePermissionsForRegistryExist(AppSetting.FolderAlleUserEinstellungen, "HKEY_CLASSES_ROOT\PCDLRN.Application\")
            If Not RechteVorhanden Then 'Wenn Recht nicht vorhanden
                End 'Programm beenden da keine Rechte
            End If

            'Recht zum lesen prüfen
            WindowsUsers = New UserAccessRights(AppSetting.FolderAlleUserEinstellungen)
            RechteVorhanden = WindowsUsers.DirectoryPermissionsExist(AppSetting.FolderAlleUserEinstellungen, AppSetting.FolderAlleUserEinstellungen, "FileRead")
            If Not RechteVorhanden Then 'Wenn Recht nicht vorhanden
                End 'Programm beenden da keine Rechte
            End If

            WindowsUsers = New UserAccessRights(AppSetting.FolderAlleUserEinstellungen & "LanguageFiles")
            RechteVorhanden = WindowsUsers.DirectoryPermissionsExist(AppSetting.FolderAlleUserEinstellungen, AppSetting.FolderAlleUserEinstellungen & "LanguageFiles", "FileRead")
            If Not RechteVorhanden Then 'Wenn Recht nicht vorhanden
                End 'Programm beenden da keine Rechte
            End If
            ' IniLesen must come before SpracheAendern, which must come before the messages below,
            ' because those read LanguageStrings_Info in the chosen language.
            IniLesen()
            'Einlesen Sprachdateien von LanguageStings in einer Arry
            SpracheAendern(AppSetting.Languege)
            PCD.App = RunningPCDMIS() 'wird gerade das Programm ausgeführt?
            If PCD.App Is Nothing Then
                mdl_VariablenUndFunktionen.InfoShowInformation(LanguageStrings_Info(5), Me.Text)
                End 'Programm beenden da es fehlerhaft ist oder PCDMIS gerade nicht läuft
            Else
                ' Nothing here means the measuring program runs but has no part program open.
                PCD.Part = PCD.App.ActivePartProgram

                If PCD.Part Is Nothing Then 'Prüfen ob eine neue Datei angelegt ist
                    mdl_VariablenUndFunktionen.InfoShowInformation(LanguageStrings_Info(1), Me.Text)
                    End 'Programm beenden da es fehlerhaft ist oder PCDMIS gerade nicht läuft
                End If
            End If
            ' Set only after every check passed; until then Resize skips SetColumnsWidht. If an
            ' exception lands in the Catch, this stays True and the timer never starts.
            WirdGeladen = False

            ' The timer lets Load return first, so window position, size and the last table are
            ' applied to the shown form.
            TimerSetStartSettings.Start()
        Catch ex As Exception
            mdl_VariablenUndFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub TimerSetStartSettings_Tick(sender As Object, e As EventArgs) Handles TimerSetStartSettings.Tick
        Try
            ' Stopped first so the start settings are applied exactly once.
            TimerSetStartSettings.Stop()
            SetColumnsWidht()
            With AppSetting.Window
                Me.Left = .Left
                Me.Top = .Top
                Me.Height = .Height
                Me.Width = .Width
            End With
            ' Read from the active part program on every start, not taken from the saved settings.
            AppSetting.MinusToleranz = PCD.Part.PartProgramSettings.MinusTolerancesShowNegative

            If AppSetting.ZuletztGeladeneTabelleBeimStartLaden Then
                If AppSetting.LetzteGeladeneTabelle <> "" Then
                    EintraegeAusDateiLesen(AppSetting.LetzteGeladeneTabelle)
                    ActivateTabelleFunctionsButtons("OeffnenMenu")
                Else
                    ActivateTabelleFunctionsButtons(Nothing)
                End If
            Else
                ActivateTabelleFunctionsButtons(Nothing)
            End If
            TopMost = AppSetting.ImmerImVordergrund
            ' Form.Opacity ranges from 0 to 1; a larger value is clamped, so 100 means fully
            ' opaque.
            Opacity = 100
        Catch ex As Exception
            mdl_VariablenUndFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    Private Sub InfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InfoMenu.Click
        Try
            frm_Info.Show()
        Catch ex As Exception
            mdl_VariablenUndFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    Private Sub EnglishToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles EnglishMenu.Click
        Try
            AppSetting.Languege = "English"

            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            mdl_VariablenUndFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    Private Sub DeutschToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles GermanMenu.Click
        Try
            AppSetting.Languege = "German"

            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            mdl_VariablenUndFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ChineseSimplifiedToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ChineseSimplifiedMenu.Click
        Try
            AppSetting.Languege = "Chinese Simplified"

            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            mdl_VariablenUndFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
End Class
