' This partial form class drives the table toolbar, where each menu item has a matching button.
' The click handlers pass work on to the Tabelle methods. ActivateTabelleFunctionsButtons sets,
' for a given action name, which menu items are enabled and whether the grid can be edited, and
' then copies each menu item's Enabled value onto its button, so the menu and the buttons show the
' same state. The hover and leave handlers switch a button's flat border between a lighter and a
' darker colour. Every handler catches its own exceptions and passes the stack trace to
' DebugdateiSchreibenUndSchliessen instead of letting them reach the message loop.
Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Menü-Aktionen und Buttons"
    ''' <summary>
    ''' Returns True once the state for FunctionName has been applied, and False if an exception was
    ''' caught and logged. FunctionName is compared with the menu item names, and Nothing or any
    ''' name not listed falls to Case Else, which gives the state with no table loaded.
    ''' </summary>
    Private Function ActivateTabelleFunctionsButtons(Optional ByVal FunctionName As String = Nothing) As Boolean
        Try
            With Me
                ' Every case sets all six menu items, so the result does not depend on the earlier
                ' state. The grid's AllowUserToAddRows is set only in the edit, save and new
                ' cases, and the others keep whatever value it had.
                Select Case FunctionName
                    ' After opening, the grid is shown read-only and deletion is off. Save is
                    ' disabled because nothing has changed, and editing stays possible.
                    Case "OeffnenMenu"
                        dgvTabelle.ReadOnly = True
                        dgvTabelle.AllowUserToDeleteRows = False
                        .OeffnenMenu.Enabled = True
                        .BearbeitenMenu.Enabled = True
                        .SpeichernMenu.Enabled = False
                        .SpeichernUnterMenu.Enabled = True
                        .NeuErstellenMenu.Enabled = True
                        .LoeschenMenu.Enabled = True
                    ' In edit mode the grid lets the user add, delete and change rows. Save is
                    ' enabled, and Bearbeiten is disabled because editing is already active.
                    Case "BearbeitenMenu"
                        .SpeichernMenu.Enabled = True
                        .OeffnenMenu.Enabled = True
                        .BearbeitenMenu.Enabled = False
                        .SpeichernUnterMenu.Enabled = True
                        .NeuErstellenMenu.Enabled = True
                        .LoeschenMenu.Enabled = True
                        With dgvTabelle
                            .ReadOnly = False
                            .AllowUserToDeleteRows = True
                            .AllowUserToAddRows = True
                        End With
                    ' Both save variants lead back to the same read-only view, which blocks adding
                    ' and deleting rows again.
                    Case "SpeichernMenu", "SpeichernUnterMenu"
                        .OeffnenMenu.Enabled = True
                        .BearbeitenMenu.Enabled = True
                        .SpeichernMenu.Enabled = False
                        .SpeichernUnterMenu.Enabled = True
                        .NeuErstellenMenu.Enabled = True
                        .LoeschenMenu.Enabled = True
                        With dgvTabelle
                            .ReadOnly = True
                            .AllowUserToDeleteRows = False
                            .AllowUserToAddRows = False
                        End With
                        .BearbeitenMenu.Enabled = True
                    ' The label is cleared and the grid is opened for input. Bearbeiten and
                    ' NeuErstellen are disabled because the new table is already editable.
                    Case "NeuErstellenMenu"
                        lblTabellenName.Text = Nothing
                        .OeffnenMenu.Enabled = True
                        .BearbeitenMenu.Enabled = False
                        .SpeichernMenu.Enabled = True
                        .SpeichernUnterMenu.Enabled = True
                        .NeuErstellenMenu.Enabled = False
                        .LoeschenMenu.Enabled = True
                        With dgvTabelle
                            .ReadOnly = False
                            .AllowUserToDeleteRows = True
                            .AllowUserToAddRows = True
                        End With
                        ' Rows are cleared only after the flags above are set. If the clear
                        ' throws, the label and menu items have already changed, but the button
                        ' sync below is skipped.
                        dgvTabelle.Rows.Clear()
                    Case "LoeschenMenu"
                        dgvTabelle.ReadOnly = True
                        dgvTabelle.AllowUserToDeleteRows = False
                        .OeffnenMenu.Enabled = True
                        .BearbeitenMenu.Enabled = True
                        .SpeichernMenu.Enabled = False
                        ' Save-as is offered only while the grid still has rows, so with
                        ' Rows.Count = 0 it is disabled. When AllowUserToAddRows is still True
                        ' from an earlier state, the new-row placeholder counts, which makes
                        ' Rows.Count at least 1.
                        .SpeichernUnterMenu.Enabled = dgvTabelle.Rows.Count > 0
                        .NeuErstellenMenu.Enabled = True
                        .LoeschenMenu.Enabled = False
                    ' Default state with no table: the name label is cleared, the grid is
                    ' read-only, and only open, new and delete stay enabled.
                    Case Else
                        dgvTabelle.ReadOnly = True
                        lblTabellenName.Text = Nothing
                        dgvTabelle.AllowUserToDeleteRows = False
                        .OeffnenMenu.Enabled = True
                        .BearbeitenMenu.Enabled = False
                        .SpeichernMenu.Enabled = False
                        .SpeichernUnterMenu.Enabled = False
                        .NeuErstellenMenu.Enabled = True
                        .LoeschenMenu.Enabled = True
                End Select

                ' This must run after the Select so that each button takes the Enabled value its
                ' menu item has just received. It is skipped if any earlier step threw.
                butOeffnen.Enabled = .OeffnenMenu.Enabled
                butBearbeiten.Enabled = .BearbeitenMenu.Enabled
                butSpeichern.Enabled = .SpeichernMenu.Enabled
                butSpeichernUnter.Enabled = .SpeichernUnterMenu.Enabled
                butNeuErstellen.Enabled = .NeuErstellenMenu.Enabled
                butLoeschen.Enabled = .LoeschenMenu.Enabled
            End With
            Return True
        Catch ex As Exception
            ' After logging, control falls through to Return False, which tells the caller the
            ' state may be applied only in part.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Running only starts TimerThreadStarten, and the work happens in that timer's handler.
    ''' </summary>
    Private Sub AusfuehrenMenu_Click(sender As Object, e As EventArgs) Handles AusfuehrenMenu.Click
        Try
            TimerThreadStarten.Start()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Tabelle öffnen
    Private Sub butOeffnen_Click(sender As Object, e As EventArgs) Handles butOeffnen.Click
        Try
            ' The Tabelle calls in these click handlers do not change the menu state here. That is
            ' left to ActivateTabelleFunctionsButtons.
            TabelleLaden(Nothing)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Tabelle bearbeiten
    Private Sub butBearbeiten_Click(sender As Object, e As EventArgs) Handles butBearbeiten.Click
        Try
            TabelleBearbeiten()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Tabelle speichern
    Private Sub butSpeichern_Click(sender As Object, e As EventArgs) Handles butSpeichern.Click
        Try
            TabelleSpeichern()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Tabelle unter anderem Namen speichern
    Private Sub butSpeichernUnter_Click(sender As Object, e As EventArgs) Handles butSpeichernUnter.Click
        Try
            TabelleSpeichernUnter()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Neue Tabelle anlegen
    Private Sub butNeuErstellen_Click(sender As Object, e As EventArgs) Handles butNeuErstellen.Click
        Try
            TabelleNeuErstellen()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Tabelle löschen
    Private Sub butLoeschen_Click(sender As Object, e As EventArgs) Handles butLoeschen.Click
        Try
            TabelleLoeschen()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' sender is typed as Object, so FlatAppearance is resolved late-bound at run time. A sender
    ''' without that member raises an exception, which is caught and logged.
    ''' </summary>
    Private Sub butOeffnen_MouseHover(sender As Object, e As EventArgs) Handles butOeffnen.MouseHover
        Try
            ' Each colour channel here (44, 109, 124) is higher than its leave counterpart (19,
            ' 46, 53), so the border brightens on hover.
            sender.FlatAppearance.BorderColor = Color.FromArgb(44, 109, 124)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butBearbeiten_MouseHover(sender As Object, e As EventArgs) Handles butBearbeiten.MouseHover
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(44, 109, 124)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butSpeichern_MouseHover(sender As Object, e As EventArgs) Handles butSpeichern.MouseHover
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(44, 109, 124)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butSpeichernUnter_MouseHover(sender As Object, e As EventArgs) Handles butSpeichernUnter.MouseHover
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(44, 109, 124)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butNeuErstellen_MouseHover(sender As Object, e As EventArgs) Handles butNeuErstellen.MouseHover
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(44, 109, 124)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butLoeschen_MouseHover(sender As Object, e As EventArgs) Handles butLoeschen.MouseHover
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(44, 109, 124)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' butUebertragen gets the same hover styling but is not part of
    ''' ActivateTabelleFunctionsButtons, so its Enabled state is not managed there.
    ''' </summary>
    Private Sub butUebertragen_MouseHover(sender As Object, e As EventArgs) Handles butUebertragen.MouseHover
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(44, 109, 124)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The leave handlers undo the hover by setting back the darker border (19, 46, 53). If a hover
    ''' sets a colour and no leave follows, the lighter border stays.
    ''' </summary>
    Private Sub butOeffnen_MouseLeave(sender As Object, e As EventArgs) Handles butOeffnen.MouseLeave
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(19, 46, 53)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butBearbeiten_MouseLeave(sender As Object, e As EventArgs) Handles butBearbeiten.MouseLeave
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(19, 46, 53)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butSpeichern_MouseLeave(sender As Object, e As EventArgs) Handles butSpeichern.MouseLeave
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(19, 46, 53)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butSpeichernUnter_MouseLeave(sender As Object, e As EventArgs) Handles butSpeichernUnter.MouseLeave
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(19, 46, 53)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butNeuErstellen_MouseLeave(sender As Object, e As EventArgs) Handles butNeuErstellen.MouseLeave
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(19, 46, 53)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butLoeschen_MouseLeave(sender As Object, e As EventArgs) Handles butLoeschen.MouseLeave
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(19, 46, 53)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butUebertragen_MouseLeave(sender As Object, e As EventArgs) Handles butUebertragen.MouseLeave
        Try
            sender.FlatAppearance.BorderColor = Color.FromArgb(19, 46, 53)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Formular-Aktionen"
    ''' <summary>
    ''' The debugger steps over this method because it is marked as non-user code.
    ''' </summary>
    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the components throws.
        Try
            ' components can be Nothing when the designer created none. With disposing False, as
            ' on the finalizer path, the managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
