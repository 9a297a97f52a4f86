' Stand-in for the part program of the measuring program (a host program, not rebuilt), read from a
' plain text file in a format of the stand-in's own:
'
'   # a comment line; blank lines are skipped
'   MinusTolerancesShowNegative = 0          the part program's minus-sign setting (-1 or 0)
'   COMMAND <name> <type> [IsDimension] [IsConstructedFeature] [IsLocationAxis] [IsTruePosAxis] [AxisLetter=<letter>]
'       <field> <index> = <text>             a field of the command above
'
' <type> is an OBTYPE name or a type number, <field> an ENUM_FIELD_TYPES name. PutText writes the new
' text into the file at once.
Public Class PartProgram

    Private ReadOnly FileName As String

    Public ReadOnly Property Commands As New Commands
    Public ReadOnly Property PartProgramSettings As New PartProgramSettings

    Friend Sub New(ByVal FileName As String)
        Me.FileName = FileName
        Dim Current As Command = Nothing
        For Each Line As String In File.ReadAllLines(FileName)
            Dim Words() As String = Command.Words(Line)
            If Words.Length = 0 OrElse Words(0).StartsWith("#") Then Continue For
            If Words(0) = "COMMAND" Then
                Current = New Command(Me, Words)
                Commands.Add(Current)
            ElseIf Words(0).StartsWith("MinusTolerancesShowNegative") Then
                PartProgramSettings.MinusTolerancesShowNegative = CInt(Line.Split("="c)(1))
            Else
                Current.SetField(Line)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the field's line in the command's block of the file, or adds it after the block's
    ''' last line.
    ''' </summary>
    Friend Sub WriteField(ByVal CommandName As String, ByVal FieldLine As String)
        Dim Lines As New List(Of String)(File.ReadAllLines(FileName))
        Dim Key As String = Command.FieldKey(FieldLine)
        Dim InBlock As Boolean = False
        Dim Last As Integer = -1
        For i As Integer = 0 To Lines.Count - 1
            Dim Words() As String = Command.Words(Lines(i))
            If Words.Length = 0 OrElse Words(0).StartsWith("#") Then Continue For
            If Words(0) = "COMMAND" Then
                If InBlock Then Exit For
                InBlock = Words.Length > 1 AndAlso Words(1) = CommandName
                If InBlock Then Last = i
            ElseIf InBlock Then
                Last = i
                If Command.FieldKey(Lines(i)) = Key Then
                    Lines(i) = FieldLine
                    File.WriteAllLines(FileName, Lines)
                    Return
                End If
            End If
        Next
        Lines.Insert(Last + 1, FieldLine)
        File.WriteAllLines(FileName, Lines)
    End Sub

End Class

Public Class Commands

    Private ReadOnly List As New List(Of Command)

    Friend Sub Add(ByVal Cmd As Command)
        List.Add(Cmd)
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property

    ''' <summary>
    ''' The command by its number (1 for the first) or by its name; Nothing for a name not held
    ''' or for no name at all.
    ''' </summary>
    Public Function Item(ByVal NameOrNumber As Object) As Command
        If NameOrNumber Is Nothing OrElse TypeOf NameOrNumber Is String Then Return List.Find(Function(Cmd) Cmd.Name = CStr(NameOrNumber))
        Return List(CInt(NameOrNumber) - 1)
    End Function

End Class

Public Class Command

    Private ReadOnly Program As PartProgram
    Private ReadOnly Fields As New Dictionary(Of String, String)
    Friend ReadOnly Name As String
    Friend ReadOnly IsLocationAxis, IsTruePosAxis As Boolean
    Friend ReadOnly AxisLetter As String = ""

    Public ReadOnly Property Type As OBTYPE
    Public ReadOnly Property IsDimension As Boolean
    Public ReadOnly Property IsConstructedFeature As Boolean

    Friend Sub New(ByVal Program As PartProgram, ByVal Words() As String)
        Me.Program = Program
        Name = Words(1)
        Type = If(IsNumeric(Words(2)), CInt(Words(2)), [Enum].Parse(GetType(OBTYPE), Words(2)))
        For Each Word As String In Words.Skip(3)
            Select Case Word.Split("="c)(0)
                Case "IsDimension" : IsDimension = True
                Case "IsConstructedFeature" : IsConstructedFeature = True
                Case "IsLocationAxis" : IsLocationAxis = True
                Case "IsTruePosAxis" : IsTruePosAxis = True
                Case "AxisLetter" : AxisLetter = Word.Split("="c)(1)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The words of a line of the file, split at blanks and tabs.
    ''' </summary>
    Friend Shared Function Words(ByVal Line As String) As String()
        Return Line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' "NOMINAL 0 = 25" gives the key "NOMINAL 0".
    ''' </summary>
    Friend Shared Function FieldKey(ByVal FieldLine As String) As String
        Return String.Join(" ", Words(FieldLine.Split("="c)(0)))
    End Function

    Friend Sub SetField(ByVal FieldLine As String)
        Fields(FieldKey(FieldLine)) = FieldLine.Substring(FieldLine.IndexOf("="c) + 1).Trim()
    End Sub

    Private Shared Function Key(ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As String
        Return Field.ToString() & " " & Index
    End Function

    Public ReadOnly Property DimensionCommand As DimensionCmd
        Get
            Return New DimensionCmd(Me)
        End Get
    End Property

    ''' <summary>
    ''' The field's text, "" where the command has no such field.
    ''' </summary>
    Public Function GetText(ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As String
        Dim Text As String = Nothing
        If Fields.TryGetValue(Key(Field, Index), Text) Then Return Text
        Return ""
    End Function

    Public Function GetRealValue(ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As Double
        Dim Text As String = GetText(Field, Index)
        Return If(IsNumeric(Text), CDbl(Text), 0)
    End Function

    Public Function GetToggleValue(ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As Integer
        Return CInt(GetRealValue(Field, Index))
    End Function

    Public Function HasField(ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As Boolean
        Return Fields.ContainsKey(Key(Field, Index))
    End Function

    ''' <summary>
    ''' The field's text, Nothing where the command has no such field.
    ''' </summary>
    Public Function Item(ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As Object
        If HasField(Field, Index) Then Return GetText(Field, Index)
        Return Nothing
    End Function

    Public Function PutText(ByVal Text As String, ByVal Field As ENUM_FIELD_TYPES, ByVal Index As Integer) As Boolean
        Dim FieldLine As String = "    " & Key(Field, Index) & " = " & Text
        SetField(FieldLine)
        Program.WriteField(Name, FieldLine)
        Return True
    End Function

End Class

''' <summary>
''' The dimension view of a command: its nominal and tolerances at index 0 and its axis.
''' </summary>
Public Class DimensionCmd

    Private ReadOnly Cmd As Command

    Friend Sub New(ByVal Cmd As Command)
        Me.Cmd = Cmd
    End Sub

    Public ReadOnly Property IsLocationAxis As Boolean
        Get
            Return Cmd.IsLocationAxis
        End Get
    End Property

    Public ReadOnly Property IsTruePosAxis As Boolean
        Get
            Return Cmd.IsTruePosAxis
        End Get
    End Property

    Public ReadOnly Property AxisLetter As String
        Get
            Return Cmd.AxisLetter
        End Get
    End Property

    Public ReadOnly Property NOMINAL As Double
        Get
            Return Cmd.GetRealValue(ENUM_FIELD_TYPES.NOMINAL, 0)
        End Get
    End Property

    Public ReadOnly Property Plus As Double
        Get
            Return Cmd.GetRealValue(ENUM_FIELD_TYPES.F_PLUS_TOL, 0)
        End Get
    End Property

    Public ReadOnly Property Minus As Double
        Get
            Return Cmd.GetRealValue(ENUM_FIELD_TYPES.F_MINUS_TOL, 0)
        End Get
    End Property

End Class
