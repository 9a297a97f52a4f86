' Replacement for Engine.Files, the INI part of the maker's own Engine library (not to be had):
' reads and writes "Key=Value" lines under "[Section]" headers, as the Windows INI functions do
' (sections and keys without regard to case), in a file of a given code page, and tells whether a
' file is UTF-8.
Public Class Files

    ''' <summary>
    ''' True where the file's bytes are UTF-8 (with or without byte order mark, plain ASCII
    ''' included), and for a file that does not exist yet, because every file is written in UTF-8.
    ''' </summary>
    Public Function IsUTF8File(ByVal Folder As String, ByVal File As String) As Boolean
        Dim FullName As String = FullPath(Folder, File)
        If Not IO.File.Exists(FullName) Then Return True
        Try
            Call New UTF8Encoding(False, True).GetString(IO.File.ReadAllBytes(FullName))
            Return True
        Catch ex As DecoderFallbackException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The value of the key, or the default where the file, the section or the key is missing.
    ''' </summary>
    Public Function Read_INI_Setting_UTF8File(ByVal Folder As String, ByVal File As String, ByVal Section As String, ByVal Key As String, ByVal DefaultValue As String) As String
        Dim FullName As String = FullPath(Folder, File)
        If IO.File.Exists(FullName) Then
            Dim Lines As New List(Of String)(IO.File.ReadAllLines(FullName, Encoding.UTF8))
            Dim Index As Integer = KeyLine(Lines, Section, Key)
            If Index >= 0 Then Return Lines(Index).Substring(Lines(Index).IndexOf("="c) + 1).Trim()
        End If
        Return DefaultValue
    End Function

    ''' <summary>
    ''' Replaces the key's line in place, or adds the key at the end of its section, or the section
    ''' at the end of the file; every other line stays. The file is written in the code page given.
    ''' </summary>
    Public Sub Write_INI_Setting_Into_FormatedFile(ByVal Folder As String, ByVal File As String, ByVal Section As String, ByVal Key As String, ByVal Value As String, ByVal CodePage As Integer)
        Dim FullName As String = FullPath(Folder, File)
        Dim Coding As Encoding = Encoding.GetEncoding(CodePage)
        Dim Lines As New List(Of String)
        If IO.File.Exists(FullName) Then Lines.AddRange(IO.File.ReadAllLines(FullName, Coding))

        Dim Index As Integer = KeyLine(Lines, Section, Key)
        If Index >= 0 Then
            Lines(Index) = Key & "=" & Value
        Else
            Dim Start As Integer = SectionLine(Lines, Section)
            If Start < 0 Then
                Lines.Add("[" & Section & "]")
                Lines.Add(Key & "=" & Value)
            Else
                Dim Last As Integer = Start
                For i As Integer = Start + 1 To Lines.Count - 1
                    If Lines(i).Trim().StartsWith("[") Then Exit For
                    If Lines(i).Trim() <> "" Then Last = i
                Next
                Lines.Insert(Last + 1, Key & "=" & Value)
            End If
        End If
        IO.File.WriteAllLines(FullName, Lines, Coding)
    End Sub

    Private Function FullPath(ByVal Folder As String, ByVal File As String) As String
        If String.IsNullOrEmpty(Folder) OrElse Path.IsPathRooted(File) Then Return File
        Return Path.Combine(Folder, File)
    End Function

    Private Function SectionLine(ByVal Lines As List(Of String), ByVal Section As String) As Integer
        For i As Integer = 0 To Lines.Count - 1
            If String.Equals(Lines(i).Trim(), "[" & Section & "]", StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Private Function KeyLine(ByVal Lines As List(Of String), ByVal Section As String, ByVal Key As String) As Integer
        Dim Start As Integer = SectionLine(Lines, Section)
        If Start < 0 Then Return -1
        For i As Integer = Start + 1 To Lines.Count - 1
            Dim Line As String = Lines(i).Trim()
            If Line.StartsWith("[") Then Exit For
            Dim Equal As Integer = Line.IndexOf("="c)
            If Equal > 0 AndAlso String.Equals(Line.Substring(0, Equal).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

End Class
