''' <summary>
''' A settings dialog that copies the shared AppSetting values into its controls when it opens and
''' writes them back only when OK is pressed. On load it also sets its captions from
''' LanguageStrings_Einstellungen, places itself at the main form's position and minimizes frmHaupt.
''' The folder button only fills the text box, so a chosen path is kept only if OK follows. Every
''' way of closing runs the Closing handler, which restores the main form at the dialog's current
''' position. Each handler sends exception stack traces to DebugdateiSchreibenUndSchliessen.
''' </summary>
Public Class frmEinstellungen
    Public checked_LT As Boolean
    Public LetzteTabelle As String

    Private Sub but_OK_Click(sender As Object, e As EventArgs) Handles but_OK.Click
        Try
            ' The settings are written only here, so Cancel or the window's close button leave
            ' AppSetting unchanged.
            With AppSetting
                .AnwendungNachUebertragenSchließen = chkAPPNachUebertragungBeenden.Checked
                .TabellenPfad = txtVerzeichniss.Text
                .ZuletztGeladeneTabelleBeimStartLaden = chkZuletztGeladeneTabelleBeimStartLaden.Checked
                .ImmerImVordergrund = chkImmerImVordergrund.Checked
                .BestehendeToleranzenBeibechalten = chkBestehendeToleranzenBeibechalten.Checked
            End With
            ' This applies the new topmost choice to the open main form at once.
            frmHaupt.TopMost = AppSetting.ImmerImVordergrund
            ' Closing the dialog raises the Closing handler, which brings the main form back.
            Me.Close()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub but_Cancel_Click(sender As Object, e As EventArgs) Handles but_Cancel.Click
        Try
            Me.Close()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    Private Sub frmEinstellungen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Captions are read by fixed index up to 10. If the list is shorter, Item throws, and
            ' the remaining captions and all setting values stay unset.
            Me.Text = LanguageStrings_Einstellungen.Item(0)
            chkAPPNachUebertragungBeenden.Text = LanguageStrings_Einstellungen.Item(7)
            chkZuletztGeladeneTabelleBeimStartLaden.Text = LanguageStrings_Einstellungen.Item(8)
            but_OK.Text = LanguageStrings_Einstellungen.Item(4)
            but_Cancel.Text = LanguageStrings_Einstellungen.Item(5)
            lblVerzeichniss.Text = LanguageStrings_Einstellungen.Item(3)
            chkImmerImVordergrund.Text = LanguageStrings_Einstellungen.Item(9)
            chkBestehendeToleranzenBeibechalten.Text = LanguageStrings_Einstellungen.Item(10)

            ' The dialog takes the same topmost state as the main form.
            Me.TopMost = AppSetting.ImmerImVordergrund

            With AppSetting
                chkAPPNachUebertragungBeenden.Checked = .AnwendungNachUebertragenSchließen
                txtVerzeichniss.Text = .TabellenPfad
                chkZuletztGeladeneTabelleBeimStartLaden.Checked = .ZuletztGeladeneTabelleBeimStartLaden
                chkImmerImVordergrund.Checked = .ImmerImVordergrund
                chkBestehendeToleranzenBeibechalten.Checked = .BestehendeToleranzenBeibechalten
            End With

            With frmHaupt
                ' The dialog takes the main form's top-left corner before the main form is
                ' minimized. Closing copies the position back.
                Me.Left = .Left
                Me.Top = .Top
                .WindowState = FormWindowState.Minimized
            End With


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    Private Sub butVerzeichniss_Click(sender As Object, e As EventArgs) Handles butVerzeichniss.Click
        Try
            Dim dlg As New FolderBrowserDialog()
            With dlg
                ' The browser starts at the saved path, not at the text currently in the box.
                .SelectedPath = AppSetting.TabellenPfad
                Dim result As DialogResult = .ShowDialog()
                If result = DialogResult.OK Then
                    txtVerzeichniss.Text = .SelectedPath
                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' This runs for OK, Cancel and the title-bar close, so the main form is always restored. If
    ''' the dialog was moved, the main form opens at the new spot.
    ''' </summary>
    Private Sub frmEinstellungen_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try

            With frmHaupt
                .WindowState = FormWindowState.Normal
                .Left = Me.Left
                .Top = Me.Top
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
End Class
