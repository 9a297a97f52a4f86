''' <summary>
''' Info dialog that shows three language strings in a read-only text box and stands in for the main
''' form while it is open. On load it takes the main form's position and minimizes that form. When
''' it closes, by its OK button or otherwise, it restores the main form to normal state at the
''' dialog's final position, so the main form reappears where the user left the dialog.
''' </summary>
Public Class frm_Info
    Private Sub frm_Info_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            With My.Forms.frmHaupt
                .WindowState = FormWindowState.Normal
                .Left = Me.Left
                .Top = Me.Top
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub frm_Info_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            tbx_Info.ReadOnly = True

            ' Entry 0 labels the button, and entries 2, 3 and 4 form the text, each separated by a
            ' blank line; entry 1 is not read here.
            but_InfoOK.Text = LanguageStrings_Info(0)

            tbx_Info.Text = (LanguageStrings_Info(2) & vbNewLine _
                                            & vbNewLine & LanguageStrings_Info(3) & vbNewLine _
                                            & vbNewLine & LanguageStrings_Info(4))
            With My.Forms.frmHaupt

                Me.Left = .Left
                Me.Top = .Top

                ' Copying the position must come before minimizing, because the main form's Left
                ' and Top are read for the dialog while it is still in its normal state.
                .WindowState = FormWindowState.Minimized
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


    Private Sub but_InfoOK_Click(sender As Object, e As EventArgs) Handles but_InfoOK.Click
        Try
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
End Class
