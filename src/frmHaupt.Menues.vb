' Handles the main form's menu and grid events: language selection, table file commands, cell edit
' checks and the start of a background worker. Each language item stores an English language name
' in AppSetting.Languege and passes it to SpracheAendern. Cell edits run in two steps that share
' the CellParameter field: CellBeginEdit records the cell's position and old text, and CellEndEdit
' validates the new text against it. Saving shows a SaveFileDialog whenever lblTabellenName is
' empty, and the chosen path becomes both the label text and AppSetting.LetzteGeladeneTabelle.
' Every method catches any exception and passes only its stack trace to
' DebugdateiSchreibenUndSchliessen.
Imports System.Threading

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The language handlers all follow this pattern: store the name in the setting first, then
    ''' pass the stored value to SpracheAendern, so the setting and the applied language agree.
    ''' </summary>
    Private Sub TraditionalChineseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChineseTraditionalMenu.Click
        Try
            ' The English name is stored, not the native-script caption of the menu item.
            AppSetting.Languege = "Traditional Chinese"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ČeskýToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CzechMenu.Click
        Try
            AppSetting.Languege = "Czech"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub NederlandsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DutschMenu.Click
        Try
            AppSetting.Languege = "Dutch"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub FrançaisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FrenchMenu.Click
        Try
            AppSetting.Languege = "French"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub MagyarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HungarianMenu.Click
        Try
            AppSetting.Languege = "Hungarian"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ItalianoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ItalianMenu.Click
        Try
            AppSetting.Languege = "Italian"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub 日本のToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JapaneseMenu.Click
        Try
            AppSetting.Languege = "Japanese"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub 한국의ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KoreanMenu.Click
        Try
            AppSetting.Languege = "Korean"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub PolskiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PolishMenu.Click
        Try
            AppSetting.Languege = "Polish"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub PortuguêsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortugueseMenu.Click
        Try
            AppSetting.Languege = "Portuguese"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub РусскийToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RussianMenu.Click
        Try
            AppSetting.Languege = "Russian"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub EspañolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpanishMenu.Click
        Try
            AppSetting.Languege = "Spanish"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub SvenskaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SwedishMenu.Click
        Try
            AppSetting.Languege = "Swedish"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub TürkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TurkishMenu.Click
        Try
            AppSetting.Languege = "Turkish"
            SpracheAendern(AppSetting.Languege)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub



    ''' <summary>
    ''' Runs before the cell enters edit mode and snapshots the cell so CellEndEdit can restore the
    ''' old text if the new entry is rejected.
    ''' </summary>
    Private Sub dgvTabelle_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvTabelle.CellBeginEdit
        Try
            With dgvTabelle
                ' A fresh instance per edit, so fields from the previously edited cell never carry
                ' over.
                CellParameter = New CellParameter_
                CellParameter.Row = e.RowIndex
                CellParameter.Col = e.ColumnIndex
                ' The value is kept as a string because CellEndEdit writes it back verbatim on
                ' rejection.
                CellParameter.Value = CStr(.Rows(CellParameter.Row).Cells(CellParameter.Col).Value)
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Validates only the first four columns; edits in any other column are left as typed.
    ''' </summary>
    Private Sub dgvTabelle_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTabelle.CellEndEdit
        Try
            With dgvTabelle
                ' Reads the cell recorded at CellBeginEdit, which for a normal edit is the same
                ' cell that e reports.
                Dim Value As String = CStr(.Rows(CellParameter.Row).Cells(CellParameter.Col).Value)
                Select Case e.ColumnIndex
                    Case 0 To 3
                        ' IsNumeric is culture-aware, so whether a text such as "1,5" counts as
                        ' numeric depends on the current culture.
                        Select Case IsNumeric(Value)
                            Case False
                                ' Non-numeric input, e.g. "abc" typed over "2.5", puts "2.5" back.
                                .Rows(CellParameter.Row).Cells(CellParameter.Col).Value = CellParameter.Value
                            Case True
                                ' Accepted numbers are stored with a dot decimal separator, e.g.
                                ' "1,5" becomes "1.5"; text without a comma is written back
                                ' unchanged.
                                .Rows(CellParameter.Row).Cells(CellParameter.Col).Value = Value.Replace(",", ".")
                        End Select
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Close raises the form's closing events rather than ending the process directly.
    ''' </summary>
    Private Sub BeendenMenu_Click(sender As Object, e As EventArgs) Handles BeendenMenu.Click
        Try
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub EinstellunegnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EinstellunegnToolStripMenuItem.Click
        Try
            ' Show opens the default settings form modelessly, so the main form stays usable.
            frmEinstellungen.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    Private Sub SpeichernUnterMenu_Click(sender As System.Object, e As System.EventArgs) Handles SpeichernUnterMenu.Click
        Try
            TabelleSpeichernUnter()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike TabelleSpeichern, this always asks for a path, even when a table name is already set.
    ''' </summary>
    Private Sub TabelleSpeichernUnter()
        Try
            Dim SaveFile As New SaveFileDialog
            With SaveFile
                ' The dialog title comes from the localized menu strings, so it follows the
                ' language chosen above.
                .Title = LanguageStrings_Menu(14)
                .InitialDirectory = AppSetting.TabellenPfad
                .Filter = "Tabelle files (*.tabelle)|*.tabelle"
                Dim Dr As DialogResult = .ShowDialog()
                ' On Cancel nothing is written and the label, setting and buttons keep their
                ' current state.
                If Dr = DialogResult.OK Then
                    ' The file is written before the label and setting change, so if writing
                    ' throws, the catch runs and the old name stays.
                    TabelleSpeichern(.FileName)
                    lblTabellenName.Text = .FileName
                    AppSetting.LetzteGeladeneTabelle = lblTabellenName.Text
                    ' The argument identifies which command triggered the button update.
                    ActivateTabelleFunctionsButtons("SpeichernUnterMenu")
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub SpeichernToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SpeichernMenu.Click
        Try
            TabelleSpeichern()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Save without a path argument: an empty lblTabellenName means the table has never been saved,
    ''' so a path is asked for first.
    ''' </summary>
    Private Sub TabelleSpeichern()
        Try
            If lblTabellenName.Text = "" Then
                Dim SaveFile As New SaveFileDialog
                With SaveFile
                    .Title = LanguageStrings_Menu(14)
                    .InitialDirectory = AppSetting.TabellenPfad
                    .Filter = "Tabelle files (*.tabelle)|*.tabelle"
                    Dim Dr As DialogResult = .ShowDialog()
                    ' Cancel leaves the method at once, so the label stays empty and the next save
                    ' asks again.
                    If Dr = DialogResult.OK Then TabelleSpeichern(.FileName) Else Exit Sub
                    lblTabellenName.Text = .FileName
                    AppSetting.LetzteGeladeneTabelle = lblTabellenName.Text
                    ActivateTabelleFunctionsButtons("SpeichernMenu")
                End With
            Else
                ' With a known name the file is overwritten in place and no dialog appears.
                TabelleSpeichern(lblTabellenName.Text)
                ActivateTabelleFunctionsButtons("SpeichernMenu")
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ÖffnenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OeffnenMenu.Click
        Try
            ' Opening passes Nothing to TabelleLaden instead of a file path.
            TabelleLaden(Nothing)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub BearbeitenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BearbeitenMenu.Click
        Try
            TabelleBearbeiten()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub LöschenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LoeschenMenu.Click
        Try
            TabelleLoeschen()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ErstellenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NeuErstellenMenu.Click
        Try
            TabelleNeuErstellen()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Does the same as TabelleSpeichern but without updating the function buttons afterwards.
    ''' </summary>
    Private Sub butTabelleSpeichern_Click(sender As Object, e As EventArgs)
        Try
            If lblTabellenName.Text = "" Then
                Dim SaveFile As New SaveFileDialog
                With SaveFile
                    .Title = LanguageStrings_Menu(14)
                    .InitialDirectory = AppSetting.TabellenPfad
                    .Filter = "Tabelle files (*.tabelle)|*.tabelle"
                    Dim Dr As DialogResult = .ShowDialog()
                    If Dr = DialogResult.OK Then TabelleSpeichern(.FileName) Else Exit Sub
                    lblTabellenName.Text = .FileName
                    AppSetting.LetzteGeladeneTabelle = lblTabellenName.Text
                End With
            Else
                TabelleSpeichern(lblTabellenName.Text)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Fires once per click on butUebertragen, because the timer is stopped at the start of the
    ''' tick.
    ''' </summary>
    Private Sub TimerThreadStarten_Tick(sender As Object, e As EventArgs) Handles TimerThreadStarten.Tick
        Try
            ' Stopping before the thread starts keeps a second tick from launching another worker
            ' while the first one runs.
            TimerThreadStarten.Stop()
            ' Hands the form's progress bar to the shared MyProgressBar field before the worker
            ' starts, so ToleranzenErsetzen finds it already set.
            MyProgressBar = ProgressBar
            ' A new Thread is created on each tick; MyThread holds only the latest one.
            MyThread = New Thread(AddressOf ToleranzenErsetzen)
            MyThread.Start()
        Catch ex As Exception
            ' Stops the timer again so a failure does not repeat on every later tick.
            TimerThreadStarten.Stop()
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub but_Uebertragen_Click(sender As Object, e As EventArgs) Handles butUebertragen.Click
        Try
            ' Only arms the timer; the worker itself starts in TimerThreadStarten_Tick after the
            ' timer's interval elapses.
            TimerThreadStarten.Start()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

End Class
