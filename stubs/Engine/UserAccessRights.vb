' Replacement for Engine.UserAccessRights of the maker's own Engine library (not to be had): checks
' on this machine whether a folder may be created or read, and whether a registry key may be
' written (Mono keeps its own registry).
Imports Microsoft.Win32

Public Class UserAccessRights

    ''' <summary>
    ''' The path is the one the caller is about to check; each check names its path itself.
    ''' </summary>
    Public Sub New(ByVal Path As String)
    End Sub

    ''' <summary>
    ''' "MkDir": the folder exists and a folder can be created in it. "FileRead": the folder exists
    ''' and each of its files can be opened for reading. Any other right, or a missing one, gives
    ''' False.
    ''' </summary>
    Public Function DirectoryPermissionsExist(ByVal SettingsFolder As String, ByVal Path As String, ByVal Right As String) As Boolean
        Try
            If Not Directory.Exists(Path) Then Return False
            Select Case Right
                Case "MkDir"
                    Dim Probe As String = IO.Path.Combine(Path, "." & Guid.NewGuid().ToString("N"))
                    Directory.CreateDirectory(Probe)
                    Directory.Delete(Probe)
                    Return True
                Case "FileRead"
                    For Each Name As String In Directory.GetFiles(Path)
                        File.OpenRead(Name).Dispose()
                    Next
                    Return True
            End Select
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' True where the key, for example "HKEY_CLASSES_ROOT\PCDLRN.Application\", can be opened or
    ''' created for writing.
    ''' </summary>
    Public Function WritePermissionsForRegistryExist(ByVal SettingsFolder As String, ByVal Key As String) As Boolean
        Try
            Dim Parts() As String = Key.Split(New Char() {"\"c}, 2)
            Dim Hive As RegistryKey
            Select Case Parts(0).ToUpperInvariant()
                Case "HKEY_CLASSES_ROOT" : Hive = Registry.ClassesRoot
                Case "HKEY_CURRENT_USER" : Hive = Registry.CurrentUser
                Case "HKEY_LOCAL_MACHINE" : Hive = Registry.LocalMachine
                Case Else : Return False
            End Select
            Dim SubKey As String = Parts(1).TrimEnd("\"c)
            Dim Opened As RegistryKey = If(Hive.OpenSubKey(SubKey, True), Hive.CreateSubKey(SubKey))
            If Opened Is Nothing Then Return False
            Opened.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
