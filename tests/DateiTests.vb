''' <summary>
''' Tests of frmHaupt and the settings routines that share the global AppSetting and the form Haupt;
''' each test first points AppSetting.FolderAlleUserEinstellungen at a new folder from NeuerOrdner,
''' so files of one test do not reach another. The form's routines are called by name through
''' Aufruf, and columns of dgvTabelle are read back with Spalte. The tests cover writing and reading
''' the settings INI, saving and loading tolerance tables, telling table file formats apart, and
''' reading fit deviations for a tolerance code.
''' </summary>
Public Class DateiTests

    <Fact>
    Public Sub SettingsWrittenAtExitAreReadAtTheNextStart()
        Dim Ordner As String = NeuerOrdner()
        ' Each value differs from the default that MissingSettingsGiveTheDefaults expects (for
        ' example "Swedish" against "German"), so a passing assertion shows that the value came
        ' from the file.
        AppSetting = New Setting With {.FolderAlleUserEinstellungen = Ordner, .Languege = "Swedish", .AnwendungNachUebertragenSchließen = True,
            .TabellenPfad = Ordner, .ZuletztGeladeneTabelleBeimStartLaden = False, .LetzteGeladeneTabelle = Ordner & "a.tabelle",
            .ImmerImVordergrund = False, .BestehendeToleranzenBeibechalten = False}
        ' SetBounds takes left, top, width, height; the check below lists height before width,
        ' which gives {10, 20, 450, 600}.
        Haupt.SetBounds(10, 20, 600, 450)
        IniSchreiben()
        ' The second write must replace each key's line rather than add another; the Assert.Single
        ' check at the end proves this for one key.
        IniSchreiben()

        ' Only the folder is kept, so every later value can only come from the written file.
        AppSetting = New Setting With {.FolderAlleUserEinstellungen = Ordner}
        IniLesen()
        With AppSetting
            Assert.Equal("Swedish", .Languege)
            Assert.True(.AnwendungNachUebertragenSchließen)
            Assert.Equal(Ordner, .TabellenPfad)
            Assert.False(.ZuletztGeladeneTabelleBeimStartLaden)
            Assert.Equal(Ordner & "a.tabelle", .LetzteGeladeneTabelle)
            Assert.False(.ImmerImVordergrund)
            Assert.False(.BestehendeToleranzenBeibechalten)
            Assert.Equal({10, 20, 450, 600}, { .Window.Left, .Window.Top, .Window.Height, .Window.Width})
        End With
        Assert.Single(File.ReadAllLines(IniPath()), "Anwendung nach übertragen schließen=True")
    End Sub

    <Fact>
    Public Sub MissingSettingsGiveTheDefaults()
        ' With an empty folder nothing is stored, and TabellenPfad falls back to APPPath.
        AppSetting = New Setting With {.FolderAlleUserEinstellungen = NeuerOrdner(), .APPPath = "/nowhere/"}
        IniLesen()
        With AppSetting
            Assert.Equal("German", .Languege)
            Assert.False(.AnwendungNachUebertragenSchließen)
            Assert.Equal("/nowhere/", .TabellenPfad)
            Assert.True(.ZuletztGeladeneTabelleBeimStartLaden)
            Assert.Equal("", .LetzteGeladeneTabelle)
            Assert.True(.ImmerImVordergrund)
            Assert.True(.BestehendeToleranzenBeibechalten)
            Assert.Equal({0, 0, 430, 546}, { .Window.Left, .Window.Top, .Window.Height, .Window.Width})
        End With

        ' A stored table folder that no longer exists gives the program's folder.
        AppSetting.TabellenPfad = AppSetting.FolderAlleUserEinstellungen & "weg/"
        IniSchreiben()
        IniLesen()
        Assert.Equal("/nowhere/", AppSetting.TabellenPfad)
    End Sub

    <Fact>
    Public Sub SavedTableOpensWithItsRowsAndWithoutRowsThatAreNoNumbers()
        ' The row whose Bis cell is "abc" must be dropped on loading, so two of the three rows
        ' return.
        AppSetting.FolderAlleUserEinstellungen = NeuerOrdner()
        Aufruf(Haupt, "TabelleNeuErstellen")
        Haupt.dgvTabelle.Rows.Add("0", "10", "0.1", "-0.1")
        Haupt.dgvTabelle.Rows.Add("10", "abc", "0.2", "-0.2")
        Haupt.dgvTabelle.Rows.Add("10", "30", "0.2", "-0.2")
        Dim Tabelle As String = AppSetting.FolderAlleUserEinstellungen & "neu.tabelle"
        Aufruf(Haupt, "TabelleSpeichern", Tabelle)

        Haupt.dgvTabelle.Rows.Clear()
        Aufruf(Haupt, "TabelleLaden", Tabelle)
        Assert.Equal({"0", "10"}, Spalte("Ueber"))
        Assert.Equal({"10", "30"}, Spalte("Bis"))
        Assert.Equal({"0.1", "0.2"}, Spalte("Plus"))
        Assert.Equal({"-0.1", "-0.2"}, Spalte("Minus"))
        Assert.Equal(Tabelle, Haupt.lblTabellenName.Text)
        ' A table that has just been loaded is shown read-only until it is edited.
        Assert.True(Haupt.dgvTabelle.ReadOnly)
    End Sub

    <Fact>
    Public Sub SaveMenuWritesTheEditedTableIntoItsFile()
        Dim Tabelle As String = Tabellendatei(NeuerOrdner(), "0/10|0.1/-0.1", "10/30|0.2/-0.2", "30/60|0.3/-0.3")
        Aufruf(Haupt, "TabelleLaden", Tabelle)
        Aufruf(Haupt, "TabelleBearbeiten")
        ' Row 1's Plus is changed and row 2 removed, so the reloaded table must hold two rows with
        ' 0.25 in the second.
        Haupt.dgvTabelle.Rows(1).Cells("Plus").Value = "0.25"
        Haupt.dgvTabelle.Rows.RemoveAt(2)
        Aufruf(Haupt, "SpeichernToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        ' A successful save disables the save button.
        Assert.False(Haupt.butSpeichern.Enabled)

        Aufruf(Haupt, "TabelleLaden", Tabelle)
        Assert.Equal({"0.1", "0.25"}, Spalte("Plus"))
    End Sub

    <Fact>
    Public Sub TableFormatTellsIniQuotedAndUnknownFilesApart()
        Dim Ordner As String = NeuerOrdner()
        File.WriteAllText(Ordner & "alt.tabelle", """10""" & vbLf)
        File.WriteAllText(Ordner & "fremd.tabelle", "Ueber;Bis" & vbLf)

        ' Return codes: 1 for the INI table format, 0 for the quoted format, -1 for an unknown
        ' layout, -2 for a missing file.
        Assert.Equal(1, Aufruf(Haupt, "TabellenFormat", Tabellendatei(Ordner, "0/10|0.1/-0.1")))
        Assert.Equal(0, Aufruf(Haupt, "TabellenFormat", Ordner & "alt.tabelle"))
        Assert.Equal(-1, Aufruf(Haupt, "TabellenFormat", Ordner & "fremd.tabelle"))
        Assert.Equal(-2, Aufruf(Haupt, "TabellenFormat", Ordner & "fehlt.tabelle"))
    End Sub

    <Fact>
    Public Sub FitParameterReadsTheDeviationsOfTheToleranceCode()
        ' h7 at 25 mm: upper deviation 0 and lower -0.021; comparisons use 9 decimal places.
        Dim Welle As frmHaupt.FitParameter_ = Aufruf(Haupt, "GetFitParameter", "h7", 25.0)
        Assert.Equal(0, CDbl(Welle.UTol))
        Assert.Equal(-0.021, CDbl(Welle.LTol), 9)

        ' H7 mirrors h7: upper +0.021, lower 0.
        Dim Bohrung As frmHaupt.FitParameter_ = Aufruf(Haupt, "GetFitParameter", "H7", 25.0)
        Assert.Equal(0.021, CDbl(Bohrung.UTol), 9)
        Assert.Equal(0, CDbl(Bohrung.LTol))

        ' Outside the covered sizes (4000) and for code k6, both deviations come back as 0.
        Dim Ausserhalb As frmHaupt.FitParameter_ = Aufruf(Haupt, "GetFitParameter", "h7", 4000.0)
        Assert.Equal({0.0, 0.0}, {CDbl(Ausserhalb.UTol), CDbl(Ausserhalb.LTol)})
        Dim OhneDatei As frmHaupt.FitParameter_ = Aufruf(Haupt, "GetFitParameter", "k6", 25.0)
        Assert.Equal({0.0, 0.0}, {CDbl(OhneDatei.UTol), CDbl(OhneDatei.LTol)})
    End Sub

End Class
