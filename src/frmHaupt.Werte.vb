' Reads tolerance data out of PCDLRN commands and maintains the form's editable tolerance table
' dgvTabelle. The two size readers turn an ISO or ASME size dimension into a TolValues holding
' axis text, nominal and signed plus and minus values, asking the shared PCD.App how the part
' program shows minus tolerances; ISO tolerance codes go through GetFitParameter instead.
' FCFParameterLesen counts the elements, axes and datums of a feature control frame into the
' shared FCF field by probing indexed fields until one stops answering. GetToleranzValues looks a
' nominal up in the table, whose rows the right-click menu deletes or inserts; the menu's click
' handler relies on CellParameter having been set by the MouseDown that opened it.
Imports Toleranztabelle.My.Resources
Imports System.Environment
Imports Engine.PCDMIS
Imports PCDLRN


Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form


   
#Region "Get Data from CMDBlock"


    ''' <summary>
    ''' Builds a TolValues from an ISO size command: axis text from the modifier fields chosen by
    ''' SizeType, the nominal, and tolerances either from the tolerance fields or, when a tolerance
    ''' code is set, from GetFitParameter. Any exception is logged and an empty TolValues is
    ''' returned, so callers cannot tell a failure from a command without data. CommandIndex is not
    ''' read here.
    ''' </summary>
    Private Function GetDataFrom_ISO_SIZE_COMMAND(ByRef Cmmd As PCDLRN.Command, ByVal SizeType As Integer, Optional ByVal CommandIndex As Integer = -1) As TolValues

        Dim ValueAsString As String
        Dim ReturnValue As New TolValues

        Try

            Select Case SizeType

                ' Modifier texts that are empty or "__" count as unset; two set modifiers are
                ' joined with a space, e.g. "X" and "Y" give "X Y".
                Case ENUM_SIZE_TYPE.SIZE_TYPE_SIZE 'LÄNGE
                    If Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 1) <> "" And Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 1) <> "__" Then
                        ReturnValue.AxisLetter = Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 1)

                        If Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 2) <> "" And Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 2) <> "__" Then
                            ReturnValue.AxisLetter += " " + Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 2)
                        End If

                    ElseIf Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 2) = "" Or Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 2) = "__" Then
                        If Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 2) <> "" And Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 2) <> "__" Then
                            ReturnValue.AxisLetter = Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_MODIFIER, 2)
                        Else
                            ReturnValue.AxisLetter = "M"
                        End If
                    End If

                ' Location and defined (curve) sizes read the lower modifier fields with the same
                ' rules as the size case.
                Case ENUM_SIZE_TYPE.SIZE_TYPE_LOCATION

                    If Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 1) <> "" And Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 1) <> "__" Then
                        ReturnValue.AxisLetter = Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 1)

                        If Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) <> "" And Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) <> "__" Then
                            ReturnValue.AxisLetter += " " + Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2)
                        End If

                    ElseIf Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) = "" OrElse Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) = "__" Then
                        If Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) <> "" And Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) <> "__" Then
                            ReturnValue.AxisLetter = Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2)
                        Else
                            ReturnValue.AxisLetter = "M"
                        End If
                    End If

                Case ENUM_SIZE_TYPE.SIZE_TYPE_DEFINED ' Curve
                    If Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 1) <> "" And Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 1) <> "__" Then
                        ReturnValue.AxisLetter = Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 1)

                        If Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) <> "" And Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) <> "__" Then
                            ReturnValue.AxisLetter += " " + Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2)
                        End If

                    ElseIf Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) = "" OrElse Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) = "__" Then
                        If Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) <> "" And Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2) <> "__" Then
                            ReturnValue.AxisLetter = Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_MODIFIER, 2)
                        Else
                            ReturnValue.AxisLetter = "M"
                        End If
                    End If
            End Select

            ' CDbl parses the nominal text with the current culture; text that does not parse
            ' throws and ends in the catch below.
            ReturnValue.Nominal = CDbl(Cmmd.GetText(ENUM_FIELD_TYPES.NOMINAL, 0))

            ValueAsString = Cmmd.GetText(ENUM_FIELD_TYPES.TOLERANCE_CODE, 0)

            ' An empty tolerance code means the tolerances are taken straight from the command
            ' fields, chosen by its mode toggle.
            If ValueAsString = "" Then

                ' Modes 1 and 2 read separate lower and upper tolerances, mode 3 reads a single
                ' range into Plus with Minus 0; any other mode leaves both at their defaults.
                Select Case Cmmd.GetToggleValue(ENUM_FIELD_TYPES.MODE_TYPE, 0)

                    Case 1, 2
                        If IsNumeric(Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0)) Then
                            ' The application object is fetched again on each call and stored in
                            ' the shared PCD.App before its settings are read.
                            PCD.App = GetObject("", "PCDLRN.Application")
                            ' The result is a negative Minus either way: with the setting on (-1)
                            ' the field already shows e.g. "-0.05" and is taken as is, with it off
                            ' (0) "0.05" is multiplied by -1. Any other setting value leaves Minus
                            ' unchanged.
                            Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                                Case -1
                                    ReturnValue.Minus = Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0)
                                Case 0
                                    ReturnValue.Minus = Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0) * (-1)
                            End Select
                        Else
                            ReturnValue.Minus = 0
                        End If

                        If IsNumeric(Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_TOLERANCE, 0)) Then
                            ReturnValue.Plus = Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_TOLERANCE, 0)
                        Else
                            ReturnValue.Plus = 0
                        End If

                    Case 3

                        ReturnValue.Minus = 0

                        If IsNumeric(Cmmd.GetText(ENUM_FIELD_TYPES.RANGE, 0)) Then
                            ReturnValue.Plus = Cmmd.GetText(ENUM_FIELD_TYPES.RANGE, 0)
                        Else
                            ReturnValue.Plus = 0
                        End If
                End Select
            Else

                ' A tolerance code is resolved against the nominal, so the same code can give
                ' different limits for different sizes.
                Dim FitParameter As FitParameter_ = GetFitParameter(ValueAsString, ReturnValue.Nominal)

                ReturnValue.Plus = FitParameter.UTol
                ReturnValue.Minus = FitParameter.LTol

            End If


            Return ReturnValue

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
            Return New TolValues
        End Try


    End Function
    ''' <summary>
    ''' ASME counterpart of the ISO reader: the axis text comes from the modifier list for a size
    ''' and is fixed to "LOCAL" for a location; any other SizeType, including a defined size, leaves
    ''' AxisLetter at its default. Nominal and tolerances follow the same sign rules as the ISO
    ''' modes 1 and 2, and errors are logged and give an empty TolValues.
    ''' </summary>
    Private Function GetDataFrom_ASME_SIZE_COMMAND(ByRef Cmmd As PCDLRN.Command, ByVal SizeType As Integer, Optional ByVal CommandIndex As Integer = -1) As TolValues

        Dim ReturnValue As New TolValues

        Try

            Select Case SizeType

                Case ENUM_SIZE_TYPE.SIZE_TYPE_SIZE 'LÄNGE

                    ReturnValue.AxisLetter = Cmmd.GetText(ENUM_FIELD_TYPES.MODIFIER_LIST, 1)

                Case ENUM_SIZE_TYPE.SIZE_TYPE_LOCATION
                    ReturnValue.AxisLetter = "LOCAL"
            End Select


            '' GET NOMINAL
            ReturnValue.Nominal = CDbl(Cmmd.GetText(ENUM_FIELD_TYPES.NOMINAL, 0))

            '' GET MINUS
            If IsNumeric(Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0)) Then
                ' Same sign handling as in the ISO reader: Minus ends negative whether or not the
                ' part program shows minus tolerances with a sign.
                PCD.App = GetObject("", "PCDLRN.Application")
                Select Case PCD.App.ActivePartProgram.PartProgramSettings.MinusTolerancesShowNegative
                    Case -1
                        ReturnValue.Minus = Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0)
                    Case 0
                        ReturnValue.Minus = Cmmd.GetText(ENUM_FIELD_TYPES.LOWER_TOLERANCE, 0) * (-1)
                End Select

            Else
                ReturnValue.Minus = 0
            End If

            '' GET PLUS
            If IsNumeric(Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_TOLERANCE, 0)) Then
                ReturnValue.Plus = Cmmd.GetText(ENUM_FIELD_TYPES.UPPER_TOLERANCE, 0)
            Else
                ReturnValue.Plus = 0
            End If

            Return ReturnValue

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
            Return New TolValues
        End Try

    End Function

#End Region


    ''' <summary>
    ''' Tells whether CBool accepts the value, which covers Boolean values, numbers and numeric or
    ''' True/False text; Nothing also passes because it converts to False. The counting loops below
    ''' use this as their stop test for indexed command fields.
    ''' </summary>
    Private Function IsBoolean(ByVal Mystring As Object) As Boolean
        Try
            Dim MyValue As Boolean = CBool(Mystring)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Counts the placed elements, the axes in total, per element and for the feature itself, the
    ''' datums and the extended tolerance lines of a feature control frame, writing them into the
    ''' shared FCF field and returning it. On an exception an empty FCFStructur is returned, while
    ''' FCF may already hold partly updated counts.
    ''' </summary>
    Private Function FCFParameterLesen(ByVal PCD_Cmd As PCDLRN.Command) As FCFStructur
        Try
            With FCF
                Dim PlacedItem As String = ""
                '' ANZAHL DER AUSGEGBENEN ELEMENTE
                .AnzahlDerAusgegebenenElemente = 1
                ' The counter ends one past the last element whose name is found in PCD.Cmds and
                ' has no colon; the string "False" serves as the stop marker. With valid names at
                ' 1 and 2 and none at 3 the loop ends at 3, and the decrement below gives 2.
                Do
                    PlacedItem = CStr(PCD_Cmd.Item(PCDLRN.ENUM_FIELD_TYPES.LINE2_FEATNAME, .AnzahlDerAusgegebenenElemente))
                    If Not IsNothing(PCD.Cmds.Item(PlacedItem)) Then
                        If Split(PlacedItem, ":").Length = 1 Then
                            .AnzahlDerAusgegebenenElemente += 1
                        Else
                            PlacedItem = "False"
                        End If
                    Else
                        PlacedItem = "False"
                    End If
                Loop Until PlacedItem = "False"

                .AnzahlDerAusgegebenenElemente -= 1

                '' ANZAHL DER AUSGEGEBENEN ACHSEN
                .AnzahlDerAusgegebenenAchsen.Zusammen = 1
                ' Counts SUMMARY_AXIS entries before the first one CBool accepts; if items 1 to 4
                ' hold axis texts and item 5 does not, Zusammen ends at 4.
                Do Until IsBoolean(PCD_Cmd.Item(PCDLRN.ENUM_FIELD_TYPES.SUMMARY_AXIS, .AnzahlDerAusgegebenenAchsen.Zusammen)) = True
                    .AnzahlDerAusgegebenenAchsen.Zusammen += 1
                Loop
                .AnzahlDerAusgegebenenAchsen.Zusammen -= 1

                '' SUCHEN DER GESETZTEN BEZÜGE
                PlacedItem = ""
                .AnzahlDerGesetztenBezuege = 1
                Do
                    ' The counter is raised after each read, so it stands two past the last datum
                    ' when the loop stops: with datums at 1 and 2 and index 3 blank it ends at 4,
                    ' and subtracting 2 gives 2.
                    PlacedItem = CStr(PCD_Cmd.Item(PCDLRN.ENUM_FIELD_TYPES.DIM_RPT_DATUM, .AnzahlDerGesetztenBezuege))
                    .AnzahlDerGesetztenBezuege += 1
                Loop Until (PlacedItem = "") Or IsBoolean(PlacedItem) = True
                .AnzahlDerGesetztenBezuege -= 2

                '' ANZAHL DER AXIS JE ELEMENT
                .AnzahlDerAusgegebenenAchsen.Element.HauptAchsen = 1

                'GET FIRST AXIS IN THIS ELEMENT
                Dim StartAchse As String
                Dim AkktuelleAchse As String

                ' The last axis entry is the reference for finding how many axes each element
                ' repeats.
                StartAchse = CStr(PCD_Cmd.Item(PCDLRN.ENUM_FIELD_TYPES.SUMMARY_AXIS, .AnzahlDerAusgegebenenAchsen.Zusammen))

                Select Case .AnzahlDerAusgegebenenElemente
                    Case 1
                        .AnzahlDerAusgegebenenAchsen.Element.HauptAchsen = .AnzahlDerAusgegebenenAchsen.Zusammen
                    Case Else
                        ' Searches backwards for the previous occurrence of the last axis text;
                        ' the distance is the axes per element. With axes A, B, C, B, C the match
                        ' is at 3, giving 5 - 3 = 2. If no match is found HauptAchsen stays 1.
                        For Index As Integer = (.AnzahlDerAusgegebenenAchsen.Zusammen - 1) To 1 Step -1
                            AkktuelleAchse = CStr(PCD_Cmd.Item(PCDLRN.ENUM_FIELD_TYPES.SUMMARY_AXIS, Index))
                            If StartAchse = AkktuelleAchse Then
                                .AnzahlDerAusgegebenenAchsen.Element.HauptAchsen = .AnzahlDerAusgegebenenAchsen.Zusammen - Index
                                Exit For
                            End If
                        Next
                End Select

                '' ANZAHL DER MERKMALSTOPLERANZ
                Select Case .AnzahlDerAusgegebenenAchsen.Zusammen
                    ' With no axes both counts are zero; otherwise the axes not taken up by the
                    ' repeated element blocks are the feature's own, e.g. 5 - 2 * 2 = 1 for two
                    ' elements of two axes each.
                    Case 0
                        .AnzahlDerAusgegebenenAchsen.Merkmal = 0
                        .AnzahlDerAusgegebenenAchsen.Element.HauptAchsen = 0
                    Case Else
                        Select Case .AnzahlDerAusgegebenenElemente
                            Case 1
                                .AnzahlDerAusgegebenenAchsen.Merkmal = .AnzahlDerAusgegebenenAchsen.Zusammen
                            Case Else
                                .AnzahlDerAusgegebenenAchsen.Merkmal = .AnzahlDerAusgegebenenAchsen.Zusammen - (.AnzahlDerAusgegebenenAchsen.Element.HauptAchsen * .AnzahlDerAusgegebenenElemente)
                        End Select
                End Select

                '' ANZAHL DER ERWEITERTEN TOLERANZUNGEN JE AXIS
                .AnzahlDerAusgegebenenAchsen.Element.ErweiterteAchsen = 1
                ' Counts LINE1_NOMINAL entries before the first one CBool accepts, using the same
                ' probe-and-decrement pattern as the axis count.
                Do Until IsBoolean(PCD_Cmd.Item(PCDLRN.ENUM_FIELD_TYPES.LINE1_NOMINAL, .AnzahlDerAusgegebenenAchsen.Element.ErweiterteAchsen)) = True
                    .AnzahlDerAusgegebenenAchsen.Element.ErweiterteAchsen += 1
                Loop
                .AnzahlDerAusgegebenenAchsen.Element.ErweiterteAchsen -= 1

            End With

            Return FCF

        Catch ex As Exception
            Return New FCFStructur
        End Try
    End Function

    ''' <summary>
    ''' Looks up plus and minus for the absolute value of a nominal in dgvTabelle, taking the first
    ''' row where Ueber &lt; nominal &lt;= Bis; non-numeric bounds count as 0. For -12, a row 10 to
    ''' 18 matches because 12 &gt; 10 and 12 &lt;= 18, while a nominal of exactly 10 belongs to the
    ''' row ending at 10. No match, including a nominal of 0, returns zeros.
    ''' </summary>
    Private Function GetToleranzValues(ByVal Nominal As String) As TolValues
        Dim ReturnValue As New TolValues
        ReturnValue.Plus = 0
        ReturnValue.Minus = 0

        Try
            ' A non-numeric nominal already fails in CDbl here, is logged in the catch and returns
            ' zeros, so the IsNumeric test below only sees numbers.
            Nominal = CStr(Math.Abs(CDbl(Nominal)))

            Dim ToleranzUeber As String
            Dim ToleranzBis As String

            With dgvTabelle
                If IsNumeric(Nominal) Then
                    For Zeile As Integer = 0 To .Rows.Count - 1
                        ToleranzUeber = CStr(.Rows(Zeile).Cells("Ueber").Value)

                        If Not IsNumeric(ToleranzUeber) Then
                            ToleranzUeber = "0"
                        End If

                        ToleranzBis = CStr(.Rows(Zeile).Cells("Bis").Value)
                        If Not IsNumeric(ToleranzBis) Then
                            ToleranzBis = "0"
                        End If

                        If CDbl(Nominal) > CDbl(ToleranzUeber) And CDbl(Nominal) <= CDbl(ToleranzBis) Then
                            ReturnValue.Plus = CDbl(.Rows(Zeile).Cells("Plus").Value)
                            ReturnValue.Minus = CDbl(.Rows(Zeile).Cells("Minus").Value)
                            Return ReturnValue
                        End If
                    Next
                Else
                    Return ReturnValue
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' On a right-click over a cell of the editable grid, records the cell in the form field
    ''' CellParameter and shows a new context menu built for that click. Deleting is offered only
    ''' when the clicked row is not the last one; adding is always offered.
    ''' </summary>
    Private Sub dgvTabelle_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvTabelle.MouseDown
        Try


            If e.Button = MouseButtons.Right Then
                Dim ContextMenuTabelle_Item As ToolStripMenuItem
                Dim ContextMenuTabelle As New ContextMenuStrip
                Dim HitTest As DataGridView.HitTestInfo = Nothing

                ContextMenuTabelle.Items.Clear()

                With dgvTabelle

                    HitTest = .HitTest(e.Location.X, e.Location.Y)

                    If Not dgvTabelle.ReadOnly Then ' does datagridview accept user entries?
                        If HitTest.Type = DataGridViewHitTestType.Cell Then

                            '' CellParameter Setzen
                            CellParameter = New CellParameter_

                            ' ContextMenuTabelle_Click reads this row later, so it must be set
                            ' before the menu is shown.
                            CellParameter.Row = HitTest.RowIndex
                            CellParameter.Col = HitTest.ColumnIndex

                            CellParameter.Value = CStr(.Rows(CellParameter.Row).Cells(CellParameter.Col).Value)

                            'Memo: not last row
                            If CellParameter.Row <> .Rows.Count - 1 Then

                                ContextMenuTabelle_Item = New ToolStripMenuItem(LanguageStrings_Menu(11)) ' "Delete Row")
                                With ContextMenuTabelle_Item
                                    .DisplayStyle = ToolStripItemDisplayStyle.Text

                                    .BackColor = Color.FromArgb(19, 46, 53)
                                    .ForeColor = Color.White

                                    .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                                    .Image = My.Resources.Delete

                                End With
                                AddHandler ContextMenuTabelle_Item.Click, AddressOf ContextMenuTabelle_Click

                                ContextMenuTabelle.Items.Add(ContextMenuTabelle_Item)

                                ' Set after the item is added, this colour replaces the white set
                                ' on the item above.
                                ContextMenuTabelle.Items(ContextMenuTabelle.Items.Count - 1).ForeColor = Color.DarkRed
                            End If

                            '' Definieren
                            ContextMenuTabelle_Item = New ToolStripMenuItem(LanguageStrings_Menu(12)) ' & "Add Row at the end "
                            With ContextMenuTabelle_Item
                                .DisplayStyle = ToolStripItemDisplayStyle.Text

                                .BackColor = Color.FromArgb(19, 46, 53)
                                .Image = My.Resources.Add
                                .ForeColor = Color.White

                                .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText

                            End With
                            '' NUN HINZUFÜGEN DER PUNKTE das ist mit ADD Handle möglich
                            AddHandler ContextMenuTabelle_Item.Click, AddressOf ContextMenuTabelle_Click

                            '' Definieren
                            ContextMenuTabelle.Items.Add(ContextMenuTabelle_Item)

                            ContextMenuTabelle.Items(ContextMenuTabelle.Items.Count - 1).ForeColor = Color.DarkGreen
                            '' Anzeigen im Fenster vom DGVBeschriftung
                            ContextMenuTabelle.Show(dgvTabelle, e.Location)

                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Tells the two menu items apart by sender.ToString, which for a menu item is its text, so it
    ''' compares against the same LanguageStrings_Menu entries used to build them. Delete removes
    ''' the row recorded in CellParameter; add rebuilds the grid with a blank row placed above the
    ''' clicked row.
    ''' </summary>
    Private Sub ContextMenuTabelle_Click(sender As Object, e As EventArgs)

        Try

            With dgvTabelle
                Select Case sender.ToString
                    Case LanguageStrings_Menu(11)
                        .Rows.Remove(dgvTabelle.Rows(CellParameter.Row))
                    Case LanguageStrings_Menu(12)


                        Dim Toleranzen As New List(Of TolValues)
                        Dim Toleranz As New TolValues

                        ' Copies every row except the last into a list; a cell that CDbl cannot
                        ' read throws here, before the grid is cleared, so the table is left
                        ' unchanged.
                        For Zeile As Integer = 0 To .Rows.Count - 2
                            Toleranz = New TolValues

                            Toleranz.Ueber = CDbl(.Rows(Zeile).Cells("Ueber").Value)
                            Toleranz.Bis = CDbl(.Rows(Zeile).Cells("Bis").Value)
                            Toleranz.Plus = CDbl(.Rows(Zeile).Cells("Plus").Value)
                            Toleranz.Minus = CDbl(.Rows(Zeile).Cells("Minus").Value)
                            Toleranzen.Add(Toleranz)

                        Next

                        .Rows.Clear()

                        For Zeile As Integer = 0 To Toleranzen.Count - 1
                            .Rows.Add()
                            ' Adds an extra row before writing the clicked row's values, leaving
                            ' it blank. For rows A, B, C and a click on row 1, the grid becomes A,
                            ' blank, B, C; a click on the last row inserts nothing.
                            If Zeile = CellParameter.Row Then
                                .Rows.Add()
                            End If
                            ' Writes into Rows.Count - 2, which is the row just added only while a
                            ' trailing row follows the added ones, the same last row the copy loop
                            ' skipped.
                            .Rows(.Rows.Count - 2).Cells("Ueber").Value = CStr(Toleranzen(Zeile).Ueber)
                            .Rows(.Rows.Count - 2).Cells("Bis").Value = CStr(Toleranzen(Zeile).Bis)
                            .Rows(.Rows.Count - 2).Cells("Plus").Value = CStr(Toleranzen(Zeile).Plus)
                            .Rows(.Rows.Count - 2).Cells("Minus").Value = CStr(Toleranzen(Zeile).Minus)
                         Next

                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub
End Class
