Option Explicit On

Module mdl_Sprache

    ''' <summary>
    ''' Texts of the chosen language, by the numbers of the keys in the sections [Menu], [Info] and
    ''' [Einstellungen] of its language file. A key that the file lacks gives "".
    ''' </summary>
    Public LanguageStrings_Menu As New List(Of String)
    Public LanguageStrings_Info As New List(Of String)
    Public LanguageStrings_Einstellungen As New List(Of String)

    Private Const AnzahlMenu As Integer = 21
    Private Const AnzahlInfo As Integer = 6
    Private Const AnzahlEinstellungen As Integer = 11

    ''' <summary>
    ''' Liest die Sprachdatei LanguageFiles\Sprache.ini im Ordner der Einstellungen, füllt die drei
    ''' Listen und beschriftet die Menüs und Spalten des Hauptfensters in dieser Sprache.
    ''' </summary>
    ''' <param name="Sprache">z.B. "English", "German", "Chinese Simplified"</param>
    Public Sub SpracheAendern(ByVal Sprache As String)

        Try
            Dim Sprachdatei As String = AppSetting.FolderAlleUserEinstellungen & "LanguageFiles\" & Sprache & ".ini"

            LanguageStrings_Menu = SprachAbschnittLesen(Sprachdatei, "Menu", AnzahlMenu)
            LanguageStrings_Info = SprachAbschnittLesen(Sprachdatei, "Info", AnzahlInfo)
            LanguageStrings_Einstellungen = SprachAbschnittLesen(Sprachdatei, "Einstellungen", AnzahlEinstellungen)

            With My.Forms.frmHaupt
                .DateiMenu.Text = LanguageStrings_Menu(0)
                .SpracheMenu.Text = LanguageStrings_Menu(1)
                .AusfuehrenMenu.Text = LanguageStrings_Menu(2)
                .BeendenMenu.Text = LanguageStrings_Menu(3)
                .TabelleMenu.Text = LanguageStrings_Menu(4)
                .OeffnenMenu.Text = LanguageStrings_Menu(6)
                .BearbeitenMenu.Text = LanguageStrings_Menu(7)
                .SpeichernMenu.Text = LanguageStrings_Menu(8)
                .SpeichernUnterMenu.Text = LanguageStrings_Menu(9)
                .NeuErstellenMenu.Text = LanguageStrings_Menu(10)
                .LoeschenMenu.Text = LanguageStrings_Menu(13)
                .EinstellunegnToolStripMenuItem.Text = LanguageStrings_Menu(15)
                .InfoMenu.Text = LanguageStrings_Menu(16)
                .Ueber.HeaderText = LanguageStrings_Menu(17)
                .Bis.HeaderText = LanguageStrings_Menu(18)
                .Otol.HeaderText = LanguageStrings_Menu(19)
                .Utol.HeaderText = LanguageStrings_Menu(20)
                .dgvTabelle.Invalidate()
            End With

        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    Private Function SprachAbschnittLesen(ByVal Sprachdatei As String, ByVal Abschnitt As String, ByVal Anzahl As Integer) As List(Of String)

        Dim Texte As New List(Of String)

        For Schluessel As Integer = 0 To Anzahl - 1
            Texte.Add(iniDatei.IniRead(Abschnitt, CStr(Schluessel), "", Sprachdatei))
        Next

        Return Texte

    End Function

End Module
