' Walks every command of the active part program and writes plus and minus tolerances from
' GetToleranzValues, looked up by each command's nominal value. The commands covered are
' constructed inspection point sets, ISO and ASME size dimensions, location, true position and
' distance dimensions, and the size and datum parts of some feature control frames. All work goes
' through the shared PCD fields Part, Cmds, Cmd and DimCmd, which the loop overwrites command by
' command, and it reads the fields FCFParameters and AppSetting. A value is only replaced when its
' plus and minus are both zero or the setting to keep existing tolerances is off. Every form
' update goes through Me.Invoke when called off the UI thread, so the pass can run on a worker
' thread while the form shows progress.
Imports PCDLRN
Imports Engine.PCDMIS

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Deklaration"

#End Region

#Region "Toleranzen suchen und aktualisieren"
    ''' <summary>
    ''' Runs one pass over the whole program. The transfer button and the menu stay disabled for the
    ''' pass, and the form may close at the end depending on
    ''' AppSetting.AnwendungNachUebertragenSchließen.
    ''' </summary>
    Private Sub ToleranzenErsetzen() ' Toleranzwerte einsetzen
        Try
            ' Holds what GetToleranzValues returned for the current nominal. It is reassigned
            ' right before every write, so no value from an earlier command is ever written.
            Dim ToleranzTabellenWert As New TolValues
            ' Nominal, plus, minus and axis letter of the field being processed. Inside the loop
            ' it is set to Nothing and its fields are then assigned directly, so TolValues has to
            ' be a value type for those assignments to work.
            Dim AktuellerDimensionsWert As New TolValues
            ' Gibt es ein aktives Partprogramm
            PCD.Part = PCD.App.ActivePartProgram
            ' Without an active part program the routine does nothing, not even the progress bar
            ' setup.
            If IsNothing(PCD.Part) = False Then
                ' The command collection is read 1-based below, from 1 up to Count.
                PCD.Cmds = PCD.Part.Commands
                ' Progressbar aktivieren
                If Me.InvokeRequired Then
                    ' Invoke blocks until the UI thread has run the lambda, so the bar's Maximum
                    ' is set before the loop's first increment.
                    Me.Invoke(New VoidCallback(Sub()
                                                   butUebertragen.Enabled = False
                                                   AusfuehrenMenu.Enabled = False
                                                   With MyProgressBar
                                                       .Width = Status.Width - 20
                                                       .Value = 0
                                                       ' Maximum equals the number of commands, and the
                                                       ' loop adds one per command, so the bar ends exactly
                                                       ' full.
                                                       .Maximum = PCD.Cmds.Count
                                                       .Visible = True
                                                   End With
                                               End Sub))
                Else
                    ' Same setup as the Invoke branch, run directly when the call is already on
                    ' the UI thread.
                    butUebertragen.Enabled = False
                    AusfuehrenMenu.Enabled = False
                    With MyProgressBar
                        .Width = Status.Width - 20
                        .Value = 0
                        .Maximum = PCD.Cmds.Count
                        .Visible = True
                    End With
                End If
                ' alle Befehle auswerten
                For h As Integer = 1 To PCD.Cmds.Count
                    ' Nominalwert, Plustoleranz und Minustoleranz resetten
                    AktuellerDimensionsWert = Nothing
                    ' Welcher Befehl liegt vor
                    PCD.Cmd = PCD.Cmds.Item(h)
                    ' Ist es ein Geometrieelement für inspektion?
                    If PCD.Cmd.IsConstructedFeature = True And PCD.Cmd.Type <> OBTYPE.DATDEF_COMMAND Then
                        ' DimCmd an aktuellem CMD anpassen
                        PCD.DimCmd = PCD.Cmd.DimensionCommand
                        ' Welcher Merkmaltyp liegt vor
                        Select Case PCD.Cmd.Type
                            ' Point sets are the only constructed features handled; other
                            ' constructed types pass through unchanged. Field index 0 addresses
                            ' the command's single value set.
                            Case OBTYPE.INSPECTION_POINT_SET ' Punktmenge "Geometrieelement für Inspektion in Extern"
                                AktuellerDimensionsWert.Nominal = PCD.Cmd.GetRealValue(ENUM_FIELD_TYPES.NOMINAL, 0)
                                AktuellerDimensionsWert.Plus = PCD.Cmd.GetRealValue(ENUM_FIELD_TYPES.F_PLUS_TOL, 0)
                                ' The minus value is negated on read. In this branch it is only
                                ' used in the zero test below, and -0 equals 0, so the sign does
                                ' not change which commands are rewritten.
                                AktuellerDimensionsWert.Minus = -PCD.Cmd.GetRealValue(ENUM_FIELD_TYPES.F_MINUS_TOL, 0)
                                AktuellerDimensionsWert.AxisLetter = "M"
                                ' Rewrites when both tolerances are zero, or always when keeping
                                ' existing tolerances is off. For example, plus 0.05 with minus 0
                                ' counts as an existing tolerance and is left alone while keeping
                                ' is on. VB's And and Or evaluate both sides, which does no harm
                                ' here because both sides are plain comparisons.
                                If (AktuellerDimensionsWert.Plus = 0 And AktuellerDimensionsWert.Minus = 0) Or AppSetting.BestehendeToleranzenBeibechalten = False Then
                                    ' The lookup uses only the nominal. The sign of the returned
                                    ' Minus, together with the program setting below, decides what
                                    ' lands in the minus field.
                                    ToleranzTabellenWert = GetToleranzValues(AktuellerDimensionsWert.Nominal)
                                    ' Toleranzwerte aktualisieren
                                    PCD.Cmd.PutText(ToleranzTabellenWert.Plus, ENUM_FIELD_TYPES.F_PLUS_TOL, 0)
                                    ' The program's display setting picks the sign written to the
                                    ' minus field; -1 and 0 are the integer forms of VB True and
                                    ' False. If the table returns Minus -0.1, the -1 case writes
                                    ' -0.1 and the 0 case writes 0.1. Plus is written the same way
                                    ' in both cases.
                                    Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                                        Case -1 ' Minusummerung ausgewählt
                                            PCD.Cmd.PutText(ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.F_MINUS_TOL, 0)
                                        Case 0 ' Minussumme als positive Zahl
                                            PCD.Cmd.PutText(-ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.F_MINUS_TOL, 0)
                                    End Select
                                End If
                        End Select ' Ende Select Case
                    End If
                    ' Ist es ein Form-, Lagefehler, Laufmaß oder Profilbemaßung?
                    If PCD.Cmd.IsDimension = True And PCD.Cmd.Type <> OBTYPE.DATDEF_COMMAND Then
                        ' DimCmd an aktuellem CMD anpassen
                        PCD.DimCmd = PCD.Cmd.DimensionCommand
                        ' Welcher Merkmaltyp liegt vor
                        Select Case PCD.Cmd.Type
                            ' ISO size dimensions keep their tolerances in UPPER_TOLERANCE and
                            ' LOWER_TOLERANCE, not in the F_PLUS_TOL and F_MINUS_TOL fields used
                            ' by the other branches.
                            Case OBTYPE.ISO_SIZE_COMMAND ' ISO      Längenbemaßung  
                                ' Welcher Mode liegt vor?
                                Const MODE_POINT As Integer = 1
                                Const MODE_LINEAR As Integer = 2
                                Const MODE_ANGULAR As Integer = 3
                                ' Receives what GetDataFrom_ISO_SIZE_COMMAND reads for the
                                ' requested size type at index -1.
                                Dim ISOSizeCmdTemp As New TolValues
                                ' The MODE_TYPE toggle is compared with the three constants. A
                                ' mode value other than 1, 2 or 3 leaves the command unchanged.
                                Select Case PCD.Cmd.GetToggleValue(ENUM_FIELD_TYPES.MODE_TYPE, 0)
                                    Case MODE_POINT, MODE_LINEAR ' Punktbemaßung, Linearbemaßung
                                        ISOSizeCmdTemp = GetDataFrom_ISO_SIZE_COMMAND(PCD.Cmd, ENUM_SIZE_TYPE.SIZE_TYPE_SIZE, -1)
                                        ISOSizeCmdTemp = GetDataFrom_ISO_SIZE_COMMAND(PCD.Cmd, ENUM_SIZE_TYPE.SIZE_TYPE_LOCATION, -1)
                                        ' Plus and Minus are copied here without negation, so
                                        ' their sign is whatever the helper returns. The zero test
                                        ' is not affected by that sign.
                                        AktuellerDimensionsWert.Nominal = ISOSizeCmdTemp.Nominal
                                        AktuellerDimensionsWert.Plus = ISOSizeCmdTemp.Plus
                                        AktuellerDimensionsWert.Minus = ISOSizeCmdTemp.Minus
                                        AktuellerDimensionsWert.AxisLetter = ISOSizeCmdTemp.AxisLetter
                                        ' Same rewrite rule as for point sets: both tolerances
                                        ' zero, or keeping existing tolerances switched off.
                                        If (AktuellerDimensionsWert.Plus = 0 And AktuellerDimensionsWert.Minus = 0) Or AppSetting.BestehendeToleranzenBeibechalten = False Then
                                            ToleranzTabellenWert = GetToleranzValues(AktuellerDimensionsWert.Nominal)
                                            ' Toleranzwerte aktualisieren
                                            PCD.Cmd.PutText(ToleranzTabellenWert.Plus, ENUM_FIELD_TYPES.UPPER_TOLERANCE, 0)
                                            ' Same sign choice as for point sets, written to
                                            ' LOWER_TOLERANCE at index 0.
                                            Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                                                Case -1 ' Minusummerung ausgewählt
                                                    PCD.Cmd.PutText(ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0)
                                                Case 0 ' Minussumme als positive Zahl
                                                    PCD.Cmd.PutText(-ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0)
                                            End Select
                                        End If
                                    ' Angular mode reads the SIZE_TYPE_DEFINED variant. Everything
                                    ' after that read matches the point and linear case.
                                    Case MODE_ANGULAR ' Winkelbemaßung
                                        ISOSizeCmdTemp = GetDataFrom_ISO_SIZE_COMMAND(PCD.Cmd, ENUM_SIZE_TYPE.SIZE_TYPE_DEFINED, -1)
                                        AktuellerDimensionsWert.Nominal = ISOSizeCmdTemp.Nominal
                                        AktuellerDimensionsWert.Plus = ISOSizeCmdTemp.Plus
                                        AktuellerDimensionsWert.Minus = ISOSizeCmdTemp.Minus
                                        AktuellerDimensionsWert.AxisLetter = ISOSizeCmdTemp.AxisLetter
                                        If (AktuellerDimensionsWert.Plus = 0 And AktuellerDimensionsWert.Minus = 0) Or AppSetting.BestehendeToleranzenBeibechalten = False Then
                                            ToleranzTabellenWert = GetToleranzValues(AktuellerDimensionsWert.Nominal)
                                            ' Toleranzwerte aktualisieren
                                            PCD.Cmd.PutText(ToleranzTabellenWert.Plus, ENUM_FIELD_TYPES.UPPER_TOLERANCE, 0)
                                            Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                                                Case -1 ' Minusummerung ausgewählt
                                                    PCD.Cmd.PutText(ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0)
                                                Case 0 ' Minussumme als positive Zahl
                                                    PCD.Cmd.PutText(-ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0)
                                            End Select
                                        End If

                                End Select
                            ' ASME size dimensions follow the same path as ISO point and linear
                            ' mode, without a mode switch, and also write UPPER_TOLERANCE and
                            ' LOWER_TOLERANCE.
                            Case OBTYPE.ASME_SIZE_COMMAND ' ASME Längenbemaßung
                                Dim ASMESizeCmdTemp As New TolValues
                                ASMESizeCmdTemp = GetDataFrom_ASME_SIZE_COMMAND(PCD.Cmd, ENUM_SIZE_TYPE.SIZE_TYPE_SIZE, -1)
                                ASMESizeCmdTemp = GetDataFrom_ASME_SIZE_COMMAND(PCD.Cmd, ENUM_SIZE_TYPE.SIZE_TYPE_LOCATION, -1)
                                AktuellerDimensionsWert.Nominal = ASMESizeCmdTemp.Nominal
                                AktuellerDimensionsWert.Plus = ASMESizeCmdTemp.Plus
                                AktuellerDimensionsWert.Minus = ASMESizeCmdTemp.Minus
                                AktuellerDimensionsWert.AxisLetter = ASMESizeCmdTemp.AxisLetter
                                If (AktuellerDimensionsWert.Plus = 0 And AktuellerDimensionsWert.Minus = 0) Or AppSetting.BestehendeToleranzenBeibechalten = False Then
                                    ToleranzTabellenWert = GetToleranzValues(AktuellerDimensionsWert.Nominal)
                                    ' Toleranzwerte aktualisieren
                                    PCD.Cmd.PutText(ToleranzTabellenWert.Plus, ENUM_FIELD_TYPES.UPPER_TOLERANCE, 0)
                                    Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                                        Case -1 ' Minusummerung ausgewählt
                                            PCD.Cmd.PutText(ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0)
                                        Case 0 ' Minussumme als positive Zahl
                                            PCD.Cmd.PutText(-ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0)
                                    End Select
                                End If
                            ' All other dimension types are read through the DimCmd object. The
                            ' three If blocks below are independent, and the third runs only when
                            ' neither of the first two flags is set.
                            Case Else
                                ' Handelt es sich um eine Lagemaßbemaaßung wie Abstand-X oder Abstand-Y
                                If PCD.DimCmd.IsLocationAxis = True Then ' Lagerbemaßungen
                                    ' As with point sets, minus is negated on read and here feeds
                                    ' only the zero test.
                                    AktuellerDimensionsWert.Nominal = PCD.DimCmd.NOMINAL
                                    AktuellerDimensionsWert.Minus = -PCD.DimCmd.Minus
                                    AktuellerDimensionsWert.Plus = PCD.DimCmd.Plus
                                    AktuellerDimensionsWert.AxisLetter = PCD.DimCmd.AxisLetter
                                    If (AktuellerDimensionsWert.Plus = 0 And AktuellerDimensionsWert.Minus = 0) Or AppSetting.BestehendeToleranzenBeibechalten = False Then
                                        ' The lookup runs before the axis letter is checked. For a
                                        ' letter outside the list below it still runs, but nothing
                                        ' is written.
                                        ToleranzTabellenWert = GetToleranzValues(AktuellerDimensionsWert.Nominal)
                                        Select Case AktuellerDimensionsWert.AxisLetter
                                            ' Only these axis letters get new tolerances. A
                                            ' location dimension with any other letter keeps its
                                            ' values.
                                            Case "X", "Y", "Z", "PR", "D", "R", "L", "H", "T" ' Abstandsbemaßung 
                                                ' Toleranzwerte aktualisieren
                                                PCD.Cmd.PutText(ToleranzTabellenWert.Plus, ENUM_FIELD_TYPES.F_PLUS_TOL, 0)
                                                Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                                                    Case -1 ' Minusummerung ausgewählt
                                                        PCD.Cmd.PutText(ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.F_MINUS_TOL, 0)
                                                    Case 0 ' Minussumme als positive Zahl
                                                        PCD.Cmd.PutText(-ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.F_MINUS_TOL, 0)
                                                End Select
                                        End Select
                                    End If
                                End If
                                ' Handelt es sich um eine True Location?
                                If PCD.DimCmd.IsTruePosAxis = True Then ' Position Datum X
                                    ' True position axes are read the same way as location axes,
                                    ' with minus negated.
                                    AktuellerDimensionsWert.Nominal = PCD.DimCmd.NOMINAL
                                    AktuellerDimensionsWert.Minus = -PCD.DimCmd.Minus
                                    AktuellerDimensionsWert.Plus = PCD.DimCmd.Plus
                                    AktuellerDimensionsWert.AxisLetter = PCD.DimCmd.AxisLetter
                                    If (AktuellerDimensionsWert.Plus = 0 And AktuellerDimensionsWert.Minus = 0) Or AppSetting.BestehendeToleranzenBeibechalten = False Then
                                        ToleranzTabellenWert = GetToleranzValues(AktuellerDimensionsWert.Nominal)
                                        Select Case AktuellerDimensionsWert.AxisLetter
                                            ' Only the DF axis of a true position dimension is
                                            ' updated. Other axes of the same command keep their
                                            ' tolerances.
                                            Case "DF" ' Datumsabstandsbemaßung
                                                ' Toleranzwerte aktualisieren
                                                PCD.Cmd.PutText(ToleranzTabellenWert.Plus, ENUM_FIELD_TYPES.F_PLUS_TOL, 0)
                                                Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                                                    Case -1 ' Minusummerung ausgewählt
                                                        PCD.Cmd.PutText(ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.F_MINUS_TOL, 0)
                                                    Case 0 ' Minussumme als positive Zahl
                                                        PCD.Cmd.PutText(-ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.F_MINUS_TOL, 0)
                                                End Select
                                        End Select
                                    End If
                                End If
                                ' Skips the start commands of location and true position
                                ' dimensions, and any dimension already handled as a location or
                                ' true position axis above.
                                If PCD.DimCmd.IsLocationAxis = False And PCD.DimCmd.IsTruePosAxis = False And PCD.Cmd.Type <> OBTYPE.DIMENSION_START_LOCATION And PCD.Cmd.Type <> OBTYPE.DIMENSION_TRUE_START_POSITION Then
                                    ' Of the remaining dimensions, only key-in, 2D distance and 3D
                                    ' distance are rewritten.
                                    If PCD.Cmd.Type = OBTYPE.DIMENSION_KEYIN Or PCD.Cmd.Type = OBTYPE.DIMENSION_2D_DISTANCE Or PCD.Cmd.Type = OBTYPE.DIMENSION_3D_DISTANCE Then
                                        AktuellerDimensionsWert.Nominal = PCD.DimCmd.NOMINAL
                                        AktuellerDimensionsWert.Minus = -PCD.DimCmd.Minus
                                        AktuellerDimensionsWert.Plus = PCD.DimCmd.Plus
                                        AktuellerDimensionsWert.AxisLetter = PCD.DimCmd.AxisLetter
                                        If (AktuellerDimensionsWert.Plus = 0 And AktuellerDimensionsWert.Minus = 0) Or AppSetting.BestehendeToleranzenBeibechalten = False Then
                                            ToleranzTabellenWert = GetToleranzValues(AktuellerDimensionsWert.Nominal)
                                            ' Toleranzwerte aktualisieren
                                            PCD.Cmd.PutText(ToleranzTabellenWert.Plus, ENUM_FIELD_TYPES.F_PLUS_TOL, 0)
                                            Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                                                Case -1 ' Minusummerung ausgewählt
                                                    PCD.Cmd.PutText(ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.F_MINUS_TOL, 0)
                                                Case 0 ' Minussumme als positive Zahl
                                                    PCD.Cmd.PutText(-ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.F_MINUS_TOL, 0)
                                            End Select
                                        End If
                                    End If
                                End If
                        End Select ' Ende Select Case
                    End If
                    ' Ist es ein FCF Merkmal?
                    If PCD.Cmd.Type = OBTYPE.FEATURE_CONTROL_FRAME Then
                        ' Die Befehlsparameter lesen
                        FCFParameters = FCFParameterLesen(PCD.Cmd)
                        ' DimCmd an aktuellem CMD anpassen
                        PCD.DimCmd = PCD.Cmd.DimensionCommand
                        ' Welcher Merkmaltyp liegt vor
                        Select Case PCD.Cmd.GetToggleValue(ENUM_FIELD_TYPES.GDT_SYMBOL, 1)
                            ' The GDT symbol toggle at index 1 selects which frame types are
                            ' handled; any other symbol leaves the frame unchanged. FCFParameters,
                            ' filled just before by FCFParameterLesen, gives the element and axis
                            ' counts that decide which field indices are visited.
                            Case 2, 6, 17 ' Position, Projizierte Toleranzzone, Gesamtlagetoleranz
                                ' Beim Lesen der der Werte sind alle im CMD gespeicherten 'erste Werte' zu berücksichtigen --> Werte 1,2 und 3 
                                For f As Integer = 1 To FCFParameters.AnzahlDerAusgegebenenElemente Step 1
                                    ' Nominalwert, Plustoleranz und Minustoleranz resetten
                                    AktuellerDimensionsWert = Nothing
                                    ' Field index f addresses the f-th size entry of the frame,
                                    ' counting from 1. Unlike the dimension branches, minus is
                                    ' read here without negation.
                                    AktuellerDimensionsWert.Nominal = PCD.Cmd.GetRealValue(ENUM_FIELD_TYPES.NOMINAL, f)
                                    AktuellerDimensionsWert.Minus = PCD.Cmd.GetRealValue(ENUM_FIELD_TYPES.F_MINUS_TOL, f)
                                    AktuellerDimensionsWert.Plus = PCD.Cmd.GetRealValue(ENUM_FIELD_TYPES.F_PLUS_TOL, f)
                                    ' The size symbol is turned into a letter only to choose the
                                    ' write below: 1 gives D, 2 gives R, 3 gives W, and any other
                                    ' value gives M.
                                    Select Case PCD.Cmd.GetToggleValue(ENUM_FIELD_TYPES.SIZE_SYMBOL, f)
                                        Case 1 : AktuellerDimensionsWert.AxisLetter = "D"
                                        Case 2 : AktuellerDimensionsWert.AxisLetter = "R" ' Rundung
                                        Case 3 : AktuellerDimensionsWert.AxisLetter = "W" ' Keilnut
                                        Case Else ' Messmerkmal
                                            AktuellerDimensionsWert.AxisLetter = "M"
                                    End Select
                                    If (AktuellerDimensionsWert.Plus = 0 And AktuellerDimensionsWert.Minus = 0) Or AppSetting.BestehendeToleranzenBeibechalten = False Then
                                        ToleranzTabellenWert = GetToleranzValues(AktuellerDimensionsWert.Nominal)
                                        Select Case AktuellerDimensionsWert.AxisLetter
                                            ' Only D and R sizes are rewritten. W and M sizes keep
                                            ' their tolerances even when the rewrite condition
                                            ' holds.
                                            Case "D", "R" ' Rund
                                                ' Toleranzwerte aktualisieren
                                                PCD.Cmd.PutText(ToleranzTabellenWert.Plus, ENUM_FIELD_TYPES.F_PLUS_TOL, f)
                                                Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                                                    Case -1 ' Minusummerung ausgewählt
                                                        PCD.Cmd.PutText(ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.F_MINUS_TOL, f)
                                                    Case 0 ' Minussumme als positive Zahl
                                                        PCD.Cmd.PutText(-ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.F_MINUS_TOL, f)
                                                End Select
                                        End Select
                                    End If
                                Next
                                ' Nun eventuelle Datumstoleranzen bearbeiten
                                ' Beim Lesen der der Werte sind alle im CMD gespeicherten 'erste Werte' zu berücksichtigen --> Werte 4,5 und 6 !!
                                Dim start As Integer = FCFParameters.AnzahlDerAusgegebenenAchsen.Zusammen + FCFParameters.AnzahlDerAusgegebenenElemente + 1 ' 4
                                ' Datum tolerance indices come after the axis fields and a first
                                ' block of element entries. With Zusammen 0 and 3 elements, start
                                ' is 0+3+1 = 4 and ende is 0+2*3 = 6, so indices 4 to 6 are
                                ' visited. With 0 elements, ende is one below start and the loop
                                ' does not run.
                                Dim ende As Integer = FCFParameters.AnzahlDerAusgegebenenAchsen.Zusammen + 2 * FCFParameters.AnzahlDerAusgegebenenElemente ' 6
                                For g As Integer = start To ende Step 1
                                    AktuellerDimensionsWert = Nothing
                                    ' The three values are read before HasField is checked. For an
                                    ' index without these fields the reads still happen, but
                                    ' nothing is written.
                                    AktuellerDimensionsWert.Nominal = PCD.Cmd.GetRealValue(ENUM_FIELD_TYPES.AXIS_NOMINAL, g)
                                    AktuellerDimensionsWert.Minus = PCD.Cmd.GetRealValue(ENUM_FIELD_TYPES.AXIS_MINUS_TOL, g)
                                    AktuellerDimensionsWert.Plus = PCD.Cmd.GetRealValue(ENUM_FIELD_TYPES.AXIS_PLUS_TOL, g)
                                    ' DF is fixed here, so the Select below always takes its DF
                                    ' case.
                                    AktuellerDimensionsWert.AxisLetter = "DF"
                                    ' Sind die abzufragenden Toleranzen im Befehl vorhanden
                                    If PCD.Cmd.HasField(ENUM_FIELD_TYPES.AXIS_PLUS_TOL, g) Or PCD.Cmd.HasField(ENUM_FIELD_TYPES.AXIS_MINUS_TOL, g) Then
                                        If (AktuellerDimensionsWert.Plus = 0 And AktuellerDimensionsWert.Minus = 0) Or AppSetting.BestehendeToleranzenBeibechalten = False Then
                                            ToleranzTabellenWert = GetToleranzValues(AktuellerDimensionsWert.Nominal)
                                            ' Welcher Datenbereich wurde abgefragt
                                            Select Case AktuellerDimensionsWert.AxisLetter
                                                Case "DF" ' Datum abc wobei abc Datumsbuchstaben / Zahlen sind
                                                    ' Writes the axis tolerance fields at index g, with
                                                    ' the same minus sign choice as everywhere else.
                                                    PCD.Cmd.PutText(ToleranzTabellenWert.Plus, ENUM_FIELD_TYPES.AXIS_PLUS_TOL, g)
                                                    Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                                                        Case -1 ' Minusummerung ausgewählt
                                                            PCD.Cmd.PutText(ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.AXIS_MINUS_TOL, g)
                                                        Case 0 ' Minussumme als positive Zahl
                                                            PCD.Cmd.PutText(-ToleranzTabellenWert.Minus, ENUM_FIELD_TYPES.AXIS_MINUS_TOL, g)
                                                    End Select
                                            End Select
                                        End If
                                    End If
                                Next
                        End Select
                    End If
                    ' One increment per command, including commands that matched no branch, keeps
                    ' the bar in step with its Maximum.
                    If Me.InvokeRequired Then
                        Me.Invoke(New VoidCallback(Sub()
                                                       MyProgressBar.Value += 1
                                                   End Sub))
                    Else
                        MyProgressBar.Value += 1
                    End If
                Next ' Befehl auswerten
                ' Restores the form after the pass: controls enabled again, and the bar hidden
                ' with Value 0 and Maximum 1 so the next pass starts from the same state.
                If Me.InvokeRequired Then
                    Me.Invoke(New VoidCallback(Sub()
                                                   butUebertragen.Enabled = True
                                                   AusfuehrenMenu.Enabled = True
                                                   With MyProgressBar
                                                       .Value = 0
                                                       .Maximum = 1
                                                       .Visible = False
                                                   End With
                                               End Sub))
                Else
                    butUebertragen.Enabled = True
                    AusfuehrenMenu.Enabled = True
                    With MyProgressBar
                        .Value = 0
                        .Maximum = 1
                        .Visible = False
                    End With
                End If
                ' Programm nach Überragung beenden
                If AppSetting.AnwendungNachUebertragenSchließen Then
                    ' Close is routed to the UI thread like every other form call in this routine.
                    If Me.InvokeRequired Then
                        Me.Invoke(New VoidCallback(Sub()
                                                       Me.Close()
                                                   End Sub))
                    Else
                        Me.Close()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception from the pass lands here, and only its stack trace is handed on. Steps
            ' after the failing point, including re-enabling the controls and hiding the bar, do
            ' not run.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region


End Class
