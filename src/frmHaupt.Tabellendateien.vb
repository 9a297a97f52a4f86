' Loads, saves, deletes and displays tolerance tables for the main form, and looks up fit
' tolerances from letter-named ".tol" files in the program folder. Table files come in two
' layouts: TabellenFormat inspects the first line, EintraegeAusDateiLesen parses either a
' quoted-value layout or an INI "[Values]" section into TolValues, and ShowFileSettings puts them
' into dgvTabelle, while TabelleSpeichern always writes the INI layout.
' AppSetting.LetzteGeladeneTabelle and lblTabellenName both hold the full path of the loaded
' table, and TabelleLoeschen compares against that path. Each method logs exceptions through
' DebugdateiSchreibenUndSchliessen with the stack trace instead of rethrowing.
Imports System.IO

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    '**************************************************************************************************************************
    '                                                  LOCAL FUNKTIONS                                                                    '
    '**************************************************************************************************************************
#Region "LOCAL FUNKTIONS"

    Private Sub TabelleLoeschen()
        Try

            Dim OpenFileDialog As New OpenFileDialog

            With OpenFileDialog

                .Title = LanguageStrings_Menu(14)
                .Multiselect = False
                .InitialDirectory = AppSetting.TabellenPfad
                .Filter = "Tabelle files (*.tabelle)|*.tabelle"

                Dim result As DialogResult = .ShowDialog()

                If result = DialogResult.OK Then

                    ' A failure here, such as a locked file, goes to the Catch and leaves the grid
                    ' and settings as they were.
                    Kill(.FileName)

                    ' The label holds the full path set by EintraegeAusDateiLesen, so an equal
                    ' .FileName means the table on screen was just deleted; only then are the
                    ' remembered path, label and grid cleared.
                    If lblTabellenName.Text = .FileName Then

                        AppSetting.LetzteGeladeneTabelle = ""

                        lblTabellenName.Text = Nothing
                        dgvTabelle.Rows.Clear()

                        ActivateTabelleFunctionsButtons("LoeschenMenu")

                    End If

                End If

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only switches the button state; the grid content is left as it is.
    ''' </summary>
    Private Sub TabelleNeuErstellen()
        Try

            ActivateTabelleFunctionsButtons("NeuErstellenMenu")

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only switches the button state; the grid content is left as it is.
    ''' </summary>
    Private Sub TabelleBearbeiten()
        Try

            ActivateTabelleFunctionsButtons("BearbeitenMenu")

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' returns 0 for File with Delimiter, 1 for File with INI-Format, -1 for other Format and -2 for Error
    ''' </summary>
    Private Function TabellenFormat(Tabelle As String) As Integer
        Try
            If File.Exists(Tabelle) Then
                ' FreeFile gives an unused file number for the FileOpen/LineInput API; the file is
                ' closed before the format is decided, so no Return leaves it open.
                Dim FileNum As Integer = FreeFile()
                Dim ReadLine As String = Nothing

                FileOpen(FileNum, Tabelle, OpenMode.Input)
                ' The EOF check keeps LineInput from failing on an empty file.
                If Not EOF(FileNum) Then ReadLine = LineInput(FileNum)
                FileClose(FileNum)

                Select Case True
                    ' Only the first line decides the format, and a double quote wins over
                    ' "[Values]". A file that does not exist falls through to -2, and an empty
                    ' file gives -1.
                    Case Split(ReadLine, ControlChars.Quote).Length > 1
                        Return 0
                    Case ReadLine = "[Values]", Split(ReadLine, "[Values]").Length > 1
                        Return 1
                    Case Else
                        Return -1
                End Select
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' Reached when the file does not exist or when opening or reading it threw.
        Return -2
    End Function

    ''' <summary>
    ''' Nothing, and also "" because VB string comparison treats them as equal, opens a file dialog;
    ''' any other value is loaded directly. The buttons switch to "OeffnenMenu" even after a
    ''' cancelled dialog or a failed load, since EintraegeAusDateiLesen catches its own errors.
    ''' </summary>
    Private Sub TabelleLaden(Optional TabelleFullName As String = Nothing)
        Try

            Select Case TabelleFullName
                Case Nothing

                    Dim OpenFileDialog As New OpenFileDialog

                    With OpenFileDialog
                        .Title = LanguageStrings_Menu(14)
                        .InitialDirectory = AppSetting.TabellenPfad
                        .Filter = "Tabelle files (*.tabelle)|*.tabelle"

                        Dim result As DialogResult = .ShowDialog()

                        If result = DialogResult.OK Then
                            EintraegeAusDateiLesen(.FileName)
                        End If
                    End With

                Case Else
                    EintraegeAusDateiLesen(TabelleFullName)
            End Select

            ActivateTabelleFunctionsButtons("OeffnenMenu")

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Parses the file by the layout TabellenFormat reports; a successful parse also stores the
    ''' path in AppSetting and the label. For -1, InfoSollDateiErstelltWerden gets a menu text and
    ''' the form caption; -2 does nothing.
    ''' </summary>
    Private Sub EintraegeAusDateiLesen(TabelleFullName As String)
        Try

            Dim ls_TVs As New List(Of TolValues)
            Dim TV As New TolValues

            Select Case TabellenFormat(TabelleFullName)
                Case 0
                    Dim FileNum As Integer = FreeFile()
                    Dim ReadLine As String = Nothing
                    Dim Lines As New List(Of String)
                    Dim Limit As Integer = 0

                    FileOpen(FileNum, TabelleFullName, OpenMode.Input)

                    While Not EOF(FileNum)
                        Lines.Add(LineInput(FileNum))
                    End While

                    FileClose(FileNum)

                    Dim i As Integer = 0

                    ' Limit is a quarter of the line count: "/" yields a Double that is rounded on
                    ' assignment to Integer, e.g. 12 lines give 3.
                    Limit = Lines.Count / 4

                    Do
                        ReadLine = Split(Lines(i), ControlChars.Quote)(1)

                        Select Case i
                            Case 0
                                TV.Ueber = CheckedValue(0)
                            Case Else
                                TV.Ueber = CheckedValue(Split(Lines(i - 1), ControlChars.Quote)(1))
                        End Select

                        TV.Bis = CheckedValue(Split(Lines(i + Limit - 1), ControlChars.Quote)(1))
                        TV.Plus = CheckedValue(Split(Lines(i + Limit * 2 - 1), ControlChars.Quote)(1))
                        TV.Minus = CheckedValue(Split(Lines(i + Limit * 3 - 1), ControlChars.Quote)(1))

                        ls_TVs.Add(TV)

                        i += 1
                    Loop While ReadLine <> ""

                    ShowFileSettings(ls_TVs)

                    AppSetting.LetzteGeladeneTabelle = TabelleFullName

                    lblTabellenName.Text = AppSetting.LetzteGeladeneTabelle
                Case 1
                    Dim ReadLine As String = Nothing

                    ' Counter tells how many B<n> keys to read; with the default 0 no rows are
                    ' read, ShowFileSettings leaves the grid unchanged, yet the path is still
                    ' stored and shown.
                    Dim counter As Integer = CInt(iniDatei.IniRead("Values", "Counter", 0, TabelleFullName))

                    For i As Integer = 0 To counter - 1
                        TV = New TolValues

                        ReadLine = iniDatei.IniRead("Values", "B" & i, Nothing, TabelleFullName)
                        ' Empty keys are skipped; TabelleSpeichern writes Counter from all grid
                        ' rows but B<n> only for fully numeric rows, so gaps are expected.
                        If ReadLine <> "" Then

                            ' A value has the form "Ueber/Bis|Plus/Minus", e.g. "10/18|0.1/-0.05"
                            ' gives 10, 18, 0.1 and -0.05 before CheckedValue; a value lacking "|"
                            ' or "/" throws into the outer Catch and stops the whole load.
                            TV.Ueber = CheckedValue(Split(Split(ReadLine, "|")(0), "/")(0))
                            TV.Bis = CheckedValue(Split(Split(ReadLine, "|")(0), "/")(1))
                            TV.Plus = CheckedValue(Split(Split(ReadLine, "|")(1), "/")(0))
                            TV.Minus = CheckedValue(Split(Split(ReadLine, "|")(1), "/")(1))

                            ls_TVs.Add(TV)
                        End If
                    Next

                    ShowFileSettings(ls_TVs)

                    AppSetting.LetzteGeladeneTabelle = TabelleFullName

                    lblTabellenName.Text = AppSetting.LetzteGeladeneTabelle
                Case -1
                    InfoSollDateiErstelltWerden(LanguageStrings_Menu(5), Text)
            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the list has entries; then the grid is rebuilt in list order and
    ''' locked against editing, adding and deleting rows. An empty list leaves the grid and its edit
    ''' settings untouched and returns False, as does an exception.
    ''' </summary>
    Public Function ShowFileSettings(Tabellenwerte As List(Of TolValues)) As Boolean
        Try
            If (Tabellenwerte.Count > 0) Then
                With dgvTabelle
                    .Rows.Clear()
                    For i As Integer = 0 To Tabellenwerte.Count - 1
                        .Rows.Add()
                        .Rows(i).Cells("Ueber").Value = CStr(Tabellenwerte(i).Ueber)
                        .Rows(i).Cells("Bis").Value = CStr(Tabellenwerte(i).Bis)
                        .Rows(i).Cells("Plus").Value = CStr(Tabellenwerte(i).Plus)
                        .Rows(i).Cells("Minus").Value = CStr(Tabellenwerte(i).Minus)
                    Next

                    .ReadOnly = True
                    .AllowUserToDeleteRows = False
                    .AllowUserToAddRows = False

                End With

                Return True
            End If

            Return False
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Saves the grid in the INI layout that case 1 of EintraegeAusDateiLesen reads back. The old
    ''' file is deleted first so that it holds only keys written in this call; otherwise an earlier
    ''' B&lt;n&gt; could be read back for a row skipped here as non-numeric.
    ''' </summary>
    Private Sub TabelleSpeichern(ByVal TabelleFullName As String)
        Try

            With Me.dgvTabelle
                If IO.File.Exists(TabelleFullName) Then
                    Kill(TabelleFullName)
                End If

                ' Counter counts every grid row, including rows skipped below, so key names stay
                ' aligned with row indices.
                iniDatei.IniWrite("Values", "Counter", .Rows.Count, False, TabelleFullName)

                For i As Integer = 0 To .Rows.Count - 1
                    ' A row is written only if all four cells are numeric, so one blank cell drops
                    ' the whole row.
                    If IsNumeric(.Rows(i).Cells("Ueber").Value) And IsNumeric(.Rows(i).Cells("Bis").Value) _
                        And IsNumeric(.Rows(i).Cells("Plus").Value) And IsNumeric(.Rows(i).Cells("Minus").Value) Then

                        iniDatei.IniWrite("Values", "B" & i, .Rows(i).Cells("Ueber").Value & "/" & .Rows(i).Cells("Bis").Value & "|" & .Rows(i).Cells("Plus").Value & "/" & .Rows(i).Cells("Minus").Value, False, TabelleFullName)

                    End If
                Next

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the deviations for a tolerance code such as "H7" at a nominal size in a tab-separated
    ''' file named after the code's letters. Gives 0 and 0 when the file or a matching size row is
    ''' missing, and Nothing after a logged exception.
    ''' </summary>
    Private Function GetFitParameter(ByVal ToleranceCode As String, ByVal Nominal As Double) As FitParameter_
        Try

            Dim Passung As New FitParameter_
            Dim Ub As String = 0
            Dim Lb As String = 0

            Dim Programmordner As String

            ' Every non-numeric character is appended to TK and the remaining length is taken from
            ' the right as Index, so "js6" gives TK "js" and Index 6; this relies on the letters
            ' preceding the digits.
            For i As Integer = 1 To ToleranceCode.Length
                If Not IsNumeric(Mid(ToleranceCode, i, 1)) Then Passung.TK += Mid(ToleranceCode, i, 1)
            Next
            Passung.Index = CInt(Microsoft.VisualBasic.Right(ToleranceCode, ToleranceCode.Length - Passung.TK.Length))

            Programmordner = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\"
            If Microsoft.VisualBasic.Right(Programmordner, 1) <> "\" Then Programmordner &= "\"

            ' The file name uses the lower-cased letters, so "H" and "h" share "h.tol"; the letter
            ' case only decides the sign handling further down.
            If IO.File.Exists(Programmordner & Passung.TK.ToLower & ".tol") Then

                Dim FileNum As Integer = FreeFile()
                FileOpen(FileNum, Programmordner & Passung.TK.ToLower & ".tol", OpenMode.Input)

                ' The first two lines are read and discarded before any range row is checked.
                Dim ReadLine As String = LineInput(FileNum)
                ReadLine = LineInput(FileNum)

                Do Until EOF(FileNum)
                    ReadLine = LineInput(FileNum)

                    ' Column 0 is the lower bound and column 1 the upper bound. A non-numeric
                    ' column 0 matches any Nominal above 0 up to column 1; otherwise the range
                    ' excludes its lower and includes its upper bound, so Nominal 10 matches "6
                    ' 10" but not "10 18". The first matching row wins.
                    Select Case IsNumeric(Split(ReadLine, vbTab)(0))
                        Case False
                            If Nominal > 0 Then
                                If Nominal <= CDbl(Split(ReadLine, vbTab)(1)) Then

                                    Try
                                        ' Index n uses columns 2n and 2n+1, e.g. Index 7 reads
                                        ' columns 14 and 15; values are divided by 1000, and a
                                        ' missing or non-numeric column counts as 0.
                                        Select Case IsNumeric(Split(ReadLine, vbTab)(2 * Passung.Index + 1))
                                            Case False
                                                Ub = 0
                                            Case True
                                                Ub = CDbl(Split(ReadLine, vbTab)(2 * Passung.Index + 1)) / 1000
                                        End Select
                                    Catch ex As Exception
                                        Ub = 0
                                    End Try

                                    Try
                                        Select Case IsNumeric(Split(ReadLine, vbTab)(2 * Passung.Index))
                                            Case False
                                                Lb = 0
                                            Case True
                                                Lb = CDbl(Split(ReadLine, vbTab)(2 * Passung.Index)) / 1000
                                        End Select
                                    Catch ex As Exception
                                        Lb = 0
                                    End Try

                                    ' Closed here because the Return below leaves the loop before
                                    ' the close after it.
                                    FileClose(FileNum)

                                    ' All-lowercase letters keep the values as read (LTol from
                                    ' column 2n+1, UTol from column 2n); otherwise both are
                                    ' negated and swapped, e.g. columns "25" and "0" give LTol
                                    ' -0.025 and UTol 0.
                                    Select Case Passung.TK.ToLower = Passung.TK
                                        Case True
                                            Passung.LTol = Ub
                                            Passung.UTol = Lb
                                        Case False
                                            Passung.LTol = -Lb
                                            Passung.UTol = -Ub
                                    End Select

                                    Return Passung
                                End If
                            End If
                        Case True
                            If Nominal > CDbl(Split(ReadLine, vbTab)(0)) Then
                                If Nominal <= CDbl(Split(ReadLine, vbTab)(1)) Then

                                    Try
                                        Select Case IsNumeric(Split(ReadLine, vbTab)(2 * Passung.Index + 1))
                                            Case False
                                                Ub = 0
                                            Case True
                                                Ub = CDbl(Split(ReadLine, vbTab)(2 * Passung.Index + 1)) / 1000
                                        End Select
                                    Catch ex As Exception
                                        Ub = 0
                                    End Try

                                    Try
                                        Select Case IsNumeric(Split(ReadLine, vbTab)(2 * Passung.Index))
                                            Case False
                                                Lb = 0
                                            Case True
                                                Lb = CDbl(Split(ReadLine, vbTab)(2 * Passung.Index)) / 1000
                                        End Select
                                    Catch ex As Exception
                                        Lb = 0
                                    End Try

                                    FileClose(FileNum)

                                    Select Case Passung.TK.ToLower = Passung.TK
                                        Case True
                                            Passung.LTol = Ub
                                            Passung.UTol = Lb
                                        Case False
                                            Passung.LTol = -Lb
                                            Passung.UTol = -Ub
                                    End Select

                                    Return Passung
                                End If
                            End If
                    End Select
                Loop
                ' No row covered Nominal, so both tolerances are set to 0.
                Passung.LTol = 0
                Passung.UTol = 0

                FileClose(FileNum)
            Else
                Passung.LTol = 0
                Passung.UTol = 0
            End If

            Return Passung
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

        ' Reached only after an exception has been logged.
        Return Nothing
    End Function

#End Region

End Class
