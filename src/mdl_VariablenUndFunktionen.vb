' Holds the application's global state and shared helpers: settings, PCDLRN COM handles and
' tolerance-table rows live in public module fields that any form can read and write. Errors
' caught in the helpers here go to DebugdateiSchreibenUndSchliessen, which shows a shortened
' message via RemovePathFromString, appends the full text to Debug.txt and then ends the process.
' A caught exception in any of these routines therefore terminates the application. RunningPCDMIS
' attaches to PCDLRN only after ProzesGestartet confirms that its process exists, and stores the
' handle in PCD.App.
Option Explicit On

Module mdl_VariablenUndFunktionen

    ''' <summary>
    ''' Global settings shared by all callers; FolderAlleUserEinstellungen is joined directly with a
    ''' file name, so it must end with a path separator.
    ''' </summary>
    Public AppSetting As Setting

    ''' <summary>
    ''' Shared COM handles; within this module only App is assigned, by RunningPCDMIS.
    ''' </summary>
    Public PCD As PcdApplicationHandles

    Public Toleranztabelle As ToleranztabellenEigenschaften

    Public TabellenName As GewaehlteTabelle

    Public Structure Setting

        Dim UsedCPU As String

        Dim BestehendeToleranzenBeibechalten As Boolean

        Dim FolderAlleUserEinstellungen As String
        Dim APPPath As String
        Dim APPName As String

        Dim MinusToleranz As Integer
        Dim Languege As String

        Dim AnwendungNachUebertragenSchließen As Boolean

        Dim TabellenPfad As String

        Dim ZuletztGeladeneTabelleBeimStartLaden As Boolean
        Dim LetzteGeladeneTabelle As String

        Dim ImmerImVordergrund As Boolean

        Dim Window As Windowsettings

    End Structure

    Public Structure Windowsettings

        Dim Left As Integer
        Dim Top As Integer
        Dim Height As Integer
        Dim Width As Integer

    End Structure

    Public Structure PcdApplicationHandles

        Dim App As PCDLRN.Application
        Dim Part As PCDLRN.PartProgram
        Dim Parts As PCDLRN.PartPrograms

        Dim Cmds As PCDLRN.Commands
        Dim Cmd As PCDLRN.Command
        Dim DimCmd As PCDLRN.DimensionCmd

    End Structure

    Public Structure ToleranztabellenEigenschaften

        Dim Nennbereich As Bereichswerte
        Dim Toleranzbereich As Bereichswerte

    End Structure

    ''' <summary>
    ''' Zeile is a reference type, so copying a Bereichswerte copies only the reference and both
    ''' copies share one list; it is Nothing until a list is assigned.
    ''' </summary>
    Public Structure Bereichswerte
        Dim ZeilenCounter As Integer
        Dim Zeile As List(Of String)
    End Structure

    Public Structure GewaehlteTabelle

        Dim Einstellungsdatei As String

    End Structure

    ''' <summary>
    ''' Erzeugt bzw. öffnet das Debugfile und schreibt den "Fehler" in die Datei. (Anschließend wird die Datei geschlossen).
    ''' </summary>
    ''' <param name="Fehler"> Fehlerinfo MyEx.StackTrace  </param>
    Public Sub DebugdateiSchreibenUndSchliessen(ByVal Fehler As String)
        ' Failures while logging are swallowed, and both the success and the catch path end with
        ' End, so this routine never returns to its caller.
        Try

            ' Shows the shortened text in a dialog; Fehler is passed ByVal and the result is
            ' ignored, so the file below still receives the full, unshortened text.
            RemovePathFromString(Fehler)
            '
            Dim BelegeDateinummer As Integer
            'Datei "Debug" erstellen (Hier bekommt die Variable die freie Dateinummer zugewiesen)
            BelegeDateinummer = FreeFile()
            ' Append mode creates Debug.txt on first use and adds to it afterwards, keeping older
            ' entries.
            FileOpen(BelegeDateinummer, AppSetting.FolderAlleUserEinstellungen & "Debug.txt", OpenMode.Append)
            PrintLine(BelegeDateinummer, Fehler)
            FileClose(BelegeDateinummer)
            '
            End

        Catch ex As Exception

            End
        End Try
    End Sub

    ''' <summary>
    ''' Strips directory parts from each line of a stack trace and shows the result in an error
    ''' dialog titled with the assembly version; returns True once the dialog is closed, False if
    ''' anything throws.
    ''' </summary>
    Private Function RemovePathFromString(ByVal MessageString As String) As Boolean

        Try

            Dim Error_Lines_New As New List(Of String)
            Dim Error_Lines As Array = Split(MessageString, vbNewLine)

            Dim Error_Strg As Array = Nothing '  Fehlerstring ( Zeilenweise )

            Dim Error_Lines_all As String = Nothing

            For ii As Integer = 0 To Error_Lines.Length - 1

                Error_Strg = Split(Error_Lines(ii), "\")

                If Error_Strg.Length > 1 Then
                    Select Case Split(Error_Strg(0).ToString, ") ").Length > 1
                        Case True
                            Error_Lines_New.Add(Split(Error_Strg(0).ToString, ") ")(0) & ") in " & Error_Strg(Error_Strg.Length - 1).ToString)
                        Case False
                            ' With no ') ' before the first backslash, only the last path segment
                            ' is kept, e.g. the file name with its line suffix.
                            Error_Lines_New.Add(Error_Strg(Error_Strg.Length - 1).ToString)
                    End Select
                Else
                    ' Lines without any backslash pass through unchanged.
                    Error_Lines_New.Add(Error_Lines(ii).ToString)
                End If

            Next

            For ii As Integer = 0 To Error_Lines_New.Count - 1
                Select Case IsNothing(Error_Lines_all)
                    ' The first line gets no leading line break.
                    Case True
                        Error_Lines_all &= Error_Lines_New(ii).ToString
                    Case False
                        Error_Lines_all &= vbNewLine & Error_Lines_New(ii).ToString
                End Select
            Next

            ' MessageBox.Show blocks until the user confirms, so the caller's logging happens only
            ' after the dialog is closed.
            Windows.Forms.MessageBox.Show(Error_Lines_all, "Error !                      Version: " & My.Application.Info.Version.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return True
        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

        Return False

    End Function

    Public Function RunningPCDMIS() As PCDLRN.Application

        Try
            ' GetObject runs only if a process named PCDLRN exists, so this returns Nothing rather
            ' than creating a new instance when the application is closed.
            Select Case ProzesGestartet("PCDLRN")

                Case True
                    PCD.App = GetObject("", "PCDLRN.Application")
                    ' WaitUntilReady and the 100 ms pause give the attached instance time before
                    ' callers use it.
                    PCD.App.WaitUntilReady(10)
                    System.Threading.Thread.Sleep(100)
                    Return PCD.App

            End Select

        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' GetProcessesByName expects the name without the .exe extension; one or more matching
    ''' processes give True.
    ''' </summary>
    Public Function ProzesGestartet(ByVal ProzessName As String) As Boolean

        Dim dProzess_Array() As Process

        Try

            dProzess_Array = Process.GetProcessesByName(ProzessName)

            If dProzess_Array.Length > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Cell and header backgrounds are hard-coded dark colors; only the text color and the
    ''' empty-area background come from the caller. Returns True when all properties were set.
    ''' </summary>
    Public Function SetDataGridViewColorsFormats(ByRef MyDGV As DataGridView, ByVal ForeColor As Drawing.Color, ByVal BackgroundColor As Drawing.Color, Optional ByVal UseAlternativeRowDefaultCellStyle As Boolean = False) As Boolean

        Dim FunctionReturnValue As Boolean = False

        Try

            With MyDGV

                .CellBorderStyle = DataGridViewCellBorderStyle.Single

                ' Header back colors set below only take effect while header visual styles are
                ' off.
                .EnableHeadersVisualStyles = False
                .BorderStyle = BorderStyle.None
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
                .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None

                .DefaultCellStyle.BackColor = Color.FromArgb(31, 56, 63)
                .BackgroundColor = BackgroundColor

                .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(63, 83, 90)
                .RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(63, 83, 90)
                .RowsDefaultCellStyle.BackColor = Color.FromArgb(31, 56, 63)

                .DefaultCellStyle.ForeColor = ForeColor
                .ColumnHeadersDefaultCellStyle.ForeColor = ForeColor
                .RowHeadersDefaultCellStyle.ForeColor = ForeColor
                .RowsDefaultCellStyle.ForeColor = ForeColor

                .Font = New Font("Open Sans", 9.75, FontStyle.Regular)
                .ColumnHeadersDefaultCellStyle.Font = New Font("Open Sans", 9.75, FontStyle.Regular)
                .DefaultCellStyle.Font = New Font("Open Sans", 9.75, FontStyle.Regular)
                .RowHeadersDefaultCellStyle.Font = New Font("Open Sans", 9.75, FontStyle.Regular)

                .RowsDefaultCellStyle.Font = New Font("Open Sans", 9.75, FontStyle.Regular)
                .RowTemplate.DefaultCellStyle.Font = New Font("Open Sans", 9.75, FontStyle.Regular)

                ' Alternating rows get their own darker background only on request; otherwise
                ' every row uses RowsDefaultCellStyle.
                If UseAlternativeRowDefaultCellStyle = True Then
                    .AlternatingRowsDefaultCellStyle.Font = New Font("Open Sans", 9.75, FontStyle.Regular)
                    .AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(10, 50, 50)
                    .AlternatingRowsDefaultCellStyle.ForeColor = ForeColor
                End If

            End With

            FunctionReturnValue = True

        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

        Return FunctionReturnValue

    End Function

    ''' <summary>
    ''' es folgt ein messagebox Balloon
    ''' </summary>
    ''' <param name="Expresion">Meldungstext</param>
    ''' <param name="Titel">Meldungstitel</param>
    Public Sub InfoSollDateiErstelltWerden(ByVal Expresion As String, ByVal Titel As String)

        ' SystemModal keeps the box above other applications' windows.
        Try

            MsgBox(Expresion, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, Titel)

        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the same on-top information box as InfoSollDateiErstelltWerden.
    ''' </summary>
    Public Sub InfoShowInformation(ByVal Expresion As String, ByVal Titel As String)

        Try
            MsgBox(Expresion, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, Titel)

        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Returns 0 for anything IsNumeric rejects, so '0', an empty string and 'abc' all give 0. Both
    ''' checks use the current culture, so under German settings '1,5' yields 1.5.
    ''' </summary>
    Public Function CheckedValue(ByVal Value As String) As Double

        Try
            Select Case IsNumeric(Value)

                Case True
                    Return CDbl(Value)

            End Select

        Catch ex As Exception
            Call DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

        Return 0

    End Function


End Module
