' Reads and writes the application's settings INI file. IniRead and IniWrite fall back to IniPath
' when no file is given and first call WaitUntilFileNotInUse, which lets the file access go ahead
' only if an exclusive test open succeeds. Reads pick a path by encoding: UTF-8 files go through
' Engine.Files, and other files go through the Win32 profile API. IniLesen fills AppSetting from
' the Settings section, with a default for each key. IniSchreiben writes those values back along
' with the current bounds of the main form, and exceptions are logged through
' DebugdateiSchreibenUndSchliessen.
Imports System.Text
Imports System.IO
Imports Engine

Module iniDatei
    Private Declare Function GetPrivateProfileStringA Lib "kernel32.dll" (ByVal lpAppName As String, ByVal lpKeyName As String,
                                                                          ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder,
                                                                          ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileStringA Lib "kernel32.dll" (ByVal lpSection As String, ByVal lpSetting As String,
                                                                            ByVal lpValue As String, ByVal lpFileName As String) As Integer
    Public Function IniRead(ByRef Section As String, ByRef Key As String, Optional ByRef Default_Renamed As String = "",
                            Optional ByRef IniFile As String = "") As String
        Try
            Dim files = New Engine.Files()
            ' IniFile is ByRef, so when a variable is passed, the caller's empty path is also
            ' replaced by the default path.
            If IniFile = "" Then
                IniFile = IniPath()
            End If

            ' If the file stays busy, nothing is returned, so the function yields Nothing rather
            ' than the default.
            If WaitUntilFileNotInUse(IniFile) Then

                Select Case (files.IsUTF8File(AppSetting.FolderAlleUserEinstellungen, IniFile))
                    Case True
                        Return files.Read_INI_Setting_UTF8File(AppSetting.FolderAlleUserEinstellungen, IniFile, Section, Key, Default_Renamed)
                    Case False
                        ' The API copies at most Capacity minus one characters, so stored values
                        ' longer than 255 characters come back truncated.
                        Dim Inhalt As New StringBuilder(256)
                        Dim AnzahlZeichen As Integer

                        '// Aufruf >> GetPrivateProfileString("Section", "key", "default", Inhalt, Inhalt.Capacity, Dateipfad)
                        AnzahlZeichen = GetPrivateProfileStringA(Section, Key, Default_Renamed, Inhalt, Inhalt.Capacity, IniFile)

                        ' The return value is the count of characters copied, without the
                        ' terminating null, so Left trims to exactly the value; for "German" the
                        ' count is 6.
                        IniRead = Microsoft.VisualBasic.Left(Inhalt.ToString(), AnzahlZeichen)
                End Select
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' ANSI = False writes through Engine with code page 65001 (UTF-8). Only True uses the Win32
    ''' call. Every call from IniSchreiben passes False.
    ''' </summary>
    Public Sub IniWrite(ByRef Section As String, ByRef Key As String, ByRef Value As String, ByVal ANSI As Boolean, Optional ByRef IniFile As String = "")
        Try
            Dim files = New Engine.Files()
            If IniFile = "" Then
                IniFile = IniPath()
            End If
            ' If the file stays busy, the write is skipped without an exception.
            If WaitUntilFileNotInUse(IniFile) Then

                Select Case ANSI
                    Case False
                        files.Write_INI_Setting_Into_FormatedFile(AppSetting.FolderAlleUserEinstellungen, IniFile, Section, Key, Value, 65001)
                    Case True
                        '// ----- Schreiben in eine Ini Datei -----
                        '// Aufruf >> WritePrivateProfileString("Section", "key", "value", Pfad)
                        Dim Rueckgabewert As Long = WritePrivateProfileStringA(Section, Key, Value, IniFile)

                        ' A zero return means the Win32 write failed; raising error 5 turns that
                        ' into an exception that the Catch below logs.
                        If Rueckgabewert = 0 Then
                            Microsoft.VisualBasic.Err.Raise(5)
                        End If
                End Select
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Public Function WaitUntilFileNotInUse(ByVal sFile As String) As Boolean
        Try
            Dim i As Integer = 0
            ' A file that does not exist yet counts as free, so the first write can create it.
            If System.IO.File.Exists(sFile) Then

                Dim bWait As Boolean = True
                While bWait

                    Try
                        'Receive the file handle
                        Dim filehandle As Short
                        ' Opening with LockReadWrite fails while another process holds the file,
                        ' and that failure is the signal to wait.
                        filehandle = FreeFile()
                        'Try to open the file with lock read write
                        FileOpen(filehandle, sFile, OpenMode.Binary,
                                 OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                        'Close the opened file
                        FileClose(filehandle)
                        bWait = False
                    Catch ex As Exception
                        'If errors appear, then the file is used by an another program
                        'Wait one sec
                        bWait = True

                        Threading.Thread.Sleep(1000)
                        i += 1
                        ' Each failure sleeps one second before counting, so the tenth failed
                        ' attempt, after about ten seconds, shows the message and gives up with
                        ' False.
                        If i = 10 Then
                            MsgBox("The file do you try to open or delete is busy." & "Make sure, " & "that the file:" & vbNewLine &
                                   sFile & vbNewLine & "can be use, and start the measurement job again!!!",
                                   vbSystemModal + vbInformation, "File busy")
                            Return False
                        End If
                    End Try
                End While
                Return True
            Else
                Return True
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' This line is reached only when an exception escapes the check; Nothing as a Boolean is
        ' False, so callers then skip the file access.
        Return Nothing
    End Function
    Public Function IniPath() As String
        Try
            ' The folder is joined to the assembly name with no separator, so
            ' FolderAlleUserEinstellungen must end in a backslash; for example, "C:\Data\" and
            ' "App" give "C:\Data\App.ini".
            Return AppSetting.FolderAlleUserEinstellungen & My.Application.Info.AssemblyName & ".ini"
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return Nothing
    End Function
    Public Sub IniLesen()
        Try
            With AppSetting

                ' Defaults such as False, True or 0 are converted to text for the ByRef parameter.
                ' CBool and CInt then parse the text that was read, so a non-numeric or
                ' non-Boolean entry throws, jumps to the Catch, and leaves the later settings at
                ' their previous values.
                .Languege = IniRead("Settings", "Languege", "German")
                .AnwendungNachUebertragenSchließen = CBool(IniRead("Settings", "Anwendung nach übertragen schließen", False))
                .TabellenPfad = IniRead("Settings", "TabellenPfad", "C:\Users\Public\Documents\Hexagon\PC-DMIS\Toleranz Tabellen\Tabellen\")
                ' If the stored folder does not exist, the key is read again with the same
                ' default, and only if that folder is also missing does the program folder take
                ' its place.
                If Not Directory.Exists(AppSetting.TabellenPfad) Then
                    .TabellenPfad = IniRead("Settings", "TabellenPfad", "C:\Users\Public\Documents\Hexagon\PC-DMIS\Toleranz Tabellen\Tabellen\")

                    If Not Directory.Exists(AppSetting.TabellenPfad) Then
                        ' The folder read does not exist, so the program's folder is used.
                        .TabellenPfad = .APPPath
                    End If
                End If
                .ZuletztGeladeneTabelleBeimStartLaden = CBool(IniRead("Settings", "ZuletztGeladeneTabelleBeimStartLaden", True))
                .LetzteGeladeneTabelle = IniRead("Settings", "LetzteGeladeneTabelle", "")
                .ImmerImVordergrund = CBool(IniRead("Settings", "ImmerImVordergrund", True))
                .BestehendeToleranzenBeibechalten = CBool(IniRead("Settings", "BestehendeToleranzenBeibechalten", True))

                ' When these keys are absent, the window defaults to position 0,0 with height 430
                ' and width 546.
                .Window.Left = CInt(IniRead("Settings", "Window.Left", 0))
                .Window.Top = CInt(IniRead("Settings", "Window.Top", 0))
                .Window.Height = CInt(IniRead("Settings", "Window.Height", 430))
                .Window.Width = CInt(IniRead("Settings", "Window.Width", 546))
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Public Sub IniSchreiben()
        Try
            With AppSetting

                ' Every value goes through the Engine UTF-8 writer, and Booleans are stored as
                ' their text form, which CBool in IniLesen parses back.
                IniWrite("Settings", "Languege", .Languege, False, "")
                IniWrite("Settings", "Anwendung nach übertragen schließen", .AnwendungNachUebertragenSchließen, False, "")
                IniWrite("Settings", "TabellenPfad", .TabellenPfad, False, "")
                IniWrite("Settings", "ZuletztGeladeneTabelleBeimStartLaden", .ZuletztGeladeneTabelleBeimStartLaden, False, "")
                IniWrite("Settings", "LetzteGeladeneTabelle", .LetzteGeladeneTabelle, False, "")
                IniWrite("Settings", "ImmerImVordergrund", .ImmerImVordergrund, False, "")
                IniWrite("Settings", "BestehendeToleranzenBeibechalten", .BestehendeToleranzenBeibechalten, False, "")
                ' The window bounds are read from the live main form, not from AppSetting.Window,
                ' so they record where the form is at the moment of writing.
                IniWrite("Settings", "Window.Left", My.Forms.frmHaupt.Left, False, "")
                IniWrite("Settings", "Window.Top", My.Forms.frmHaupt.Top, False, "")
                IniWrite("Settings", "Window.Height", My.Forms.frmHaupt.Height, False, "")
                IniWrite("Settings", "Window.Width", My.Forms.frmHaupt.Width, False, "")
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

End Module
