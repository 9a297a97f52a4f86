' Declares the nested data structures that frmHaupt uses, and helpers that show transfer progress.
' ShowProgressBar locks the transfer button and menu, then sizes the bar to the PCD command count.
' StepProgressBar advances it by one per command. HideProgressBar unlocks the controls and resets
' the bar.
Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The parameterless method that ToleranzenErsetzen hands to Me.Invoke from its thread.
    ''' </summary>
    Delegate Sub VoidCallback()

    Structure CellParameter_

        Dim Value As String
        Dim Row As Integer
        Dim Col As Integer
    End Structure


    Structure FitParameter_
        Dim TK As String
        Dim Index As Integer
        Dim UTol As String
        Dim LTol As String

    End Structure

    Public Structure FCFStructur

        Dim AnzahlDerAusgegebenenElemente As Integer
        Dim AnzahlDerAusgegebenenAchsen As AchsenAnzahl
        Dim AnzahlDerGesetztenBezuege As Integer

    End Structure

    Public Structure AchsenAnzahl

        Dim Zusammen As Integer
        Dim Merkmal As Integer
        Dim Element As ElementAchsen

    End Structure
    Public Structure ElementAchsen

        Dim HauptAchsen As Integer
        Dim ErweiterteAchsen As Integer

    End Structure

    Structure TolValues
        Dim Nominal As Double
        Dim Ueber As Double
        Dim Bis As Double
        Dim Minus As Double
        Dim Plus As Double
        Dim AxisLetter As String
    End Structure


#Region "Werteausgabe"

#Region "MyProgressBar"
    Private Sub ShowProgressBar()
        ' The transfer button and menu stay disabled until HideProgressBar, so no second run can
        ' start during a transfer.
        butUebertragen.Enabled = False
        AusfuehrenMenu.Enabled = False
        With MyProgressBar
            .Width = Status.Width - 20
            .Value = 0
            ' With Maximum equal to the command count, one step per command fills the bar. A step
            ' beyond that count makes the bar's Value setter throw.
            .Maximum = PCD.Cmds.Count
            .Visible = True
        End With
    End Sub

    Private Sub StepProgressBar()
        MyProgressBar.Value += 1
    End Sub

    Private Sub HideProgressBar()
        butUebertragen.Enabled = True
        AusfuehrenMenu.Enabled = True
        With MyProgressBar
            .Value = 0
            ' The bar is reset and hidden so the next ShowProgressBar starts from zero.
            .Maximum = 1
            .Visible = False
        End With
    End Sub

#End Region

#End Region

    Private Sub CloseForm()
        Me.Close()
    End Sub

End Class
