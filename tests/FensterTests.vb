''' <summary>
''' These tests drive the main window through its private handlers, which Aufruf calls by
''' reflection, and then check the grid, the buttons, the labels and the shared AppSetting values
''' those handlers leave behind. Each test sets up what it needs: a fresh temp folder with a table
''' file, rows shown through TabelleZeigen, or the language texts loaded by SpracheLaden. Haupt is
''' the program's one default window and AppSetting is shared, so the helper module turns off
''' parallel test runs.
''' </summary>
Public Class FensterTests

    <Fact>
    Public Sub StartAppliesTheIniSettingsAndReloadsTheLastTable()
        Dim Ordner As String = NeuerOrdner()
        ' A new settings folder for this test keeps the ini and table it writes apart from the
        ' files of other tests.
        AppSetting.FolderAlleUserEinstellungen = Ordner
        ' Tabellendatei stores these two rows as B0 and B1 under [Values] with Counter=2.
        Dim Tabelle As String = Tabellendatei(Ordner, "0/10|0.1/-0.1", "10/30|0.2/-0.2")
        File.WriteAllText(IniPath(), String.Join(vbLf, "[Settings]", "Window.Left=40", "Window.Top=30", "Window.Height=500", "Window.Width=600",
                                                 "ZuletztGeladeneTabelleBeimStartLaden=True", "LetzteGeladeneTabelle=" & Tabelle, "ImmerImVordergrund=False"))
        ' MinusTolerancesShowNegative = -1 in the part program is the value the test later expects
        ' in AppSetting.MinusToleranz.
        TeileprogrammOeffnen(-1)
        IniLesen()
        ' The timer tick is invoked directly with no sender, and the assertions expect it to apply
        ' the ini bounds and reload the last table, since ZuletztGeladeneTabelleBeimStartLaden is
        ' True.
        Aufruf(Haupt, "TimerSetStartSettings_Tick", Nothing, EventArgs.Empty)

        ' Rectangle takes x, y, width, height, so Left 40, Top 30, Width 600 and Height 500 become
        ' (40, 30, 600, 500), although the ini lists the height first.
        Assert.Equal(New Drawing.Rectangle(40, 30, 600, 500), Haupt.Bounds)
        Assert.Equal(-1, AppSetting.MinusToleranz)
        ' "10" and "30" are the Bis values of the two stored rows in file order, which shows the
        ' file was actually loaded.
        Assert.Equal({"10", "30"}, Spalte("Bis"))
        Assert.Equal(Tabelle, Haupt.lblTabellenName.Text)
        ' An opened table starts read-only, so only editing is offered and saving is not.
        Assert.True(Haupt.butBearbeiten.Enabled)
        Assert.False(Haupt.butSpeichern.Enabled)
        Assert.False(Haupt.TopMost)
    End Sub

    <Fact>
    Public Sub NewAndEditUnlockTheGridAndSetTheButtons()
        ' An opened table shows read-only until editing is chosen.
        TabelleZeigen("0/10|0.1/-0.1")
        Assert.True(Haupt.dgvTabelle.ReadOnly)

        ' Editing keeps the rows and only unlocks the grid.
        Aufruf(Haupt, "TabelleBearbeiten")
        Assert.False(Haupt.dgvTabelle.ReadOnly)
        Assert.Equal({"0"}, Spalte("Ueber"))
        Assert.False(Haupt.butBearbeiten.Enabled)
        Assert.True(Haupt.butSpeichern.Enabled)

        ' A new table empties the grid and the table name, and AllowUserToAddRows gives the user a
        ' blank row to type into.
        Aufruf(Haupt, "TabelleNeuErstellen")
        Assert.False(Haupt.dgvTabelle.ReadOnly)
        Assert.True(Haupt.dgvTabelle.AllowUserToAddRows)
        ' Spalte skips the grid's new-row placeholder, so the column counts as empty.
        Assert.Empty(Spalte("Ueber"))
        Assert.Equal("", Haupt.lblTabellenName.Text)
        Assert.False(Haupt.butNeuErstellen.Enabled)
        Assert.True(Haupt.butSpeichern.Enabled)
    End Sub

    <Fact>
    Public Sub CellCheckRestoresTextThatIsNoNumberAndTurnsCommaIntoDot()
        Aufruf(Haupt, "TabelleLaden", Tabellendatei(NeuerOrdner(), "0/10|0.2/-0.2"))
        Aufruf(Haupt, "TabelleBearbeiten")

        ' Column 2 is "Plus": the text "abc" is no number and falls back to the former 0.2, and
        ' "1,5" is stored with a dot as "1.5".
        Assert.Equal("0.2", Bearbeiten(0, 2, "abc"))
        Assert.Equal("1.5", Bearbeiten(0, 2, "1,5"))
    End Sub

    ''' <summary>
    ''' Types the text into the cell through the grid's own editor and leaves the cell.
    ''' </summary>
    Private Function Bearbeiten(ByVal Zeile As Integer, ByVal Spalte As Integer, ByVal Text As String) As String
        With Haupt.dgvTabelle
            ' BeginEdit works on the current cell, so the cell has to be made current first.
            .CurrentCell = .Rows(Zeile).Cells(Spalte)
            .BeginEdit(True)
            ' Text typed into the editing control goes through the grid's validation and parsing,
            ' which setting Value directly would bypass.
            .EditingControl.Text = Text
            ' EndEdit returns False when validation cancels, so requiring True means bad input
            ' must be restored rather than refused.
            Assert.True(.EndEdit())
            Return CStr(.Rows(Zeile).Cells(Spalte).Value)
        End With
    End Function

    <Fact>
    Public Sub RightClickMenuInsertsAndDeletesRows()
        ' The menu action is chosen from the item's text, so the texts of the loaded language are
        ' needed.
        SpracheLaden()
        TabelleZeigen("0/10|0.1/-0.1", "10/30|0.2/-0.2", "30/60|0.3/-0.3")
        Aufruf(Haupt, "TabelleBearbeiten")

        ' No mouse click happens here, so the right-clicked cell is written straight into
        ' CellParameter, here row 1.
        FeldSetzen(Haupt, "CellParameter", New frmHaupt.CellParameter_ With {.Row = 1, .Col = 0})
        ' Item 12 inserts an empty row at row 1: Ueber goes from 0, 10, 30 to 0, Nothing, 10, 30.
        Aufruf(Haupt, "ContextMenuTabelle_Click", New ToolStripMenuItem(LanguageStrings_Menu(12)), EventArgs.Empty)
        Assert.Equal({"0", Nothing, "10", "30"}, Spalte("Ueber"))
        Assert.Equal({"10", Nothing, "30", "60"}, Spalte("Bis"))

        FeldSetzen(Haupt, "CellParameter", New frmHaupt.CellParameter_ With {.Row = 2, .Col = 0})
        ' Item 11 deletes row 2, the former 10/30 row, so Bis goes from 10, Nothing, 30, 60 to 10,
        ' Nothing, 60.
        Aufruf(Haupt, "ContextMenuTabelle_Click", New ToolStripMenuItem(LanguageStrings_Menu(11)), EventArgs.Empty)
        Assert.Equal({"10", Nothing, "60"}, Spalte("Bis"))
    End Sub

    <Fact>
    Public Sub DeletingTheLoadedTableFileClearsTheGrid()
        SpracheLaden()
        Dim Tabelle As String = Tabellendatei(NeuerOrdner(), "0/10|0.1/-0.1")
        Aufruf(Haupt, "TabelleLaden", Tabelle)
        Assert.Equal(Tabelle, AppSetting.LetzteGeladeneTabelle)

        ' The timer is armed before the call because the file dialog blocks it; the timer ticks
        ' inside the dialog's message loop and answers it with the file.
        DateiImDialogWaehlen(Tabelle)
        Aufruf(Haupt, "TabelleLoeschen")

        Assert.False(File.Exists(Tabelle))
        Assert.Empty(Spalte("Ueber"))
        Assert.Equal("", Haupt.lblTabellenName.Text)
        ' Deleting the loaded file also forgets it as the last table, so it isn't reloaded at the
        ' next start.
        Assert.Equal("", AppSetting.LetzteGeladeneTabelle)
        Assert.False(Haupt.butLoeschen.Enabled)
    End Sub

    <Fact>
    Public Sub SettingsWindowStoresOnOkAndLeavesTheSettingsOnCancel()
        SpracheLaden()
        ' Both settings start True, so the changes to False below can be seen.
        AppSetting.BestehendeToleranzenBeibechalten = True
        AppSetting.ImmerImVordergrund = True

        Aufruf(Haupt, "EinstellunegnToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim Fenster As frmEinstellungen = Global.Toleranztabelle.My.MyProject.Forms.frmEinstellungen
        Assert.Equal(LanguageStrings_Einstellungen(10), Fenster.chkBestehendeToleranzenBeibechalten.Text)
        Assert.True(Fenster.chkBestehendeToleranzenBeibechalten.Checked)
        Fenster.chkBestehendeToleranzenBeibechalten.Checked = False
        ' Cancel throws away the unchecked box, and the setting stays True.
        Fenster.but_Cancel.PerformClick()
        Assert.True(AppSetting.BestehendeToleranzenBeibechalten)

        Aufruf(Haupt, "EinstellunegnToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Fenster = Global.Toleranztabelle.My.MyProject.Forms.frmEinstellungen
        Fenster.chkBestehendeToleranzenBeibechalten.Checked = False
        Fenster.chkImmerImVordergrund.Checked = False
        ' OK stores both boxes, and turning ImmerImVordergrund off also clears TopMost on the main
        ' window.
        Fenster.but_OK.PerformClick()
        Assert.False(AppSetting.BestehendeToleranzenBeibechalten)
        Assert.False(AppSetting.ImmerImVordergrund)
        Assert.False(Haupt.TopMost)
        Assert.Equal(FormWindowState.Normal, Haupt.WindowState)
    End Sub

    <Fact>
    Public Sub InfoWindowShowsTheInfoTextsOfTheLanguage()
        SpracheLaden()
        Aufruf(Haupt, "InfoToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim Info As frm_Info = Global.Toleranztabelle.My.MyProject.Forms.frm_Info

        Assert.Equal("OK", Info.but_InfoOK.Text)
        ' The info text is items 2, 3 and 4 of the list, each pair joined by two line breaks.
        Assert.Equal(LanguageStrings_Info(2) & vbNewLine & vbNewLine & LanguageStrings_Info(3) & vbNewLine & vbNewLine & LanguageStrings_Info(4), Info.tbx_Info.Text)
        Info.but_InfoOK.PerformClick()
    End Sub

    <Fact>
    Public Sub LanguageMenuLoadsTheTextsOfEachLanguageFile()
        SpracheLaden()
        Aufruf(Haupt, "EnglishToolStripMenuItem_Click_1", Nothing, EventArgs.Empty)
        Assert.Equal("File", Haupt.DateiMenu.Text)
        Assert.Equal("Delete row", LanguageStrings_Menu(11))
        Assert.Equal("Keep existing tolerances", LanguageStrings_Einstellungen(10))

        Aufruf(Haupt, "DeutschToolStripMenuItem_Click_1", Nothing, EventArgs.Empty)
        ' Choosing the German item also stores it as the language setting.
        Assert.Equal("German", AppSetting.Languege)
        Assert.Equal("Datei", Haupt.DateiMenu.Text)
        Assert.Equal("Zeile löschen", LanguageStrings_Menu(11))
        Assert.Equal("Das Messprogramm läuft nicht. Starten Sie es, öffnen Sie ein Teileprogramm und starten Sie Toleranztabelle erneut.", LanguageStrings_Info(5))
    End Sub

    <Fact>
    Public Sub EveryLanguageItemFillsEveryTextUsed()
        SpracheLaden()
        For Each Eintrag As ToolStripItem In Haupt.SpracheMenu.DropDownItems
            ' Clearing the list first makes an item that loads nothing fail at index 11, rather
            ' than pass with the texts left by the previous language.
            LanguageStrings_Menu.Clear()
            Eintrag.PerformClick()
            Dim Texte As New List(Of String)(LanguageStrings_Menu)
            Texte.AddRange(LanguageStrings_Info)
            Texte.AddRange({0, 3, 4, 5, 7, 8, 9, 10}.Select(Function(i) LanguageStrings_Einstellungen(i)))
            Assert.DoesNotContain("", Texte)
            ' The context menu tells insert from delete by text alone, so each language needs two
            ' different texts.
            Assert.NotEqual(LanguageStrings_Menu(11), LanguageStrings_Menu(12))
            ' Menu text 15 is the caption of the settings menu item.
            Assert.Equal(LanguageStrings_Menu(15), Haupt.EinstellunegnToolStripMenuItem.Text)
        Next
    End Sub

End Class
