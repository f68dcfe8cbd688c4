' Stand-in for Windows' WScript.Shell COM object, which Mono lacks. It holds only what
' ShortcutService calls: CreateShortcut, and a shortcut whose Save writes its values as plain text.
<ProgId("WScript.Shell")>
Public Class WshShell
    Public Function CreateShortcut(path As String) As WshShortcut
        Return New WshShortcut(path)
    End Function
End Class

Public Class WshShortcut
    Private ReadOnly _path As String

    Public Sub New(path As String)
        _path = path
    End Sub

    Public Property TargetPath As String
    Public Property WorkingDirectory As String
    Public Property Description As String
    Public Property IconLocation As String

    Public Sub Save()
        File.WriteAllLines(_path, {"TargetPath=" & TargetPath, "WorkingDirectory=" & WorkingDirectory, "Description=" & Description, "IconLocation=" & IconLocation})
    End Sub
End Class
