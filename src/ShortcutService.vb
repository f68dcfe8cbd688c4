' Creates a Windows .lnk shortcut in a given folder through the WScript.Shell COM object, using
' late-bound CallByName calls. The shortcut points at the executable, uses the executable's folder
' as its working directory and uses its first icon. A missing folder is created first.
Imports System.IO
Imports System.Runtime.InteropServices

Friend Module ShortcutService
    Public Sub CreateShortcut(folder As String, executable As String)
        If String.IsNullOrWhiteSpace(folder) Then Throw New IOException("The Windows shortcut folder is unavailable.")
        Directory.CreateDirectory(folder)
        Dim shortcutPath = Path.Combine(folder, "CBMS - Fabrikam Systems.lnk")
        Dim shell As Object = Nothing, shortcut As Object = Nothing
        Try
            shell = CreateObject("WScript.Shell")
            shortcut = CallByName(shell, "CreateShortcut", CallType.Method, shortcutPath)
            CallByName(shortcut, "TargetPath", CallType.Let, executable)
            CallByName(shortcut, "WorkingDirectory", CallType.Let, Path.GetDirectoryName(executable))
            CallByName(shortcut, "Description", CallType.Let, "Fabrikam Business Management Software")
            CallByName(shortcut, "IconLocation", CallType.Let, executable & ",0")
            CallByName(shortcut, "Save", CallType.Method)
        Finally
            ' Both COM wrappers are released in Finally even when a step throws, the shortcut
            ' before the shell that made it.
            If shortcut IsNot Nothing AndAlso Marshal.IsComObject(shortcut) Then Marshal.FinalReleaseComObject(shortcut)
            If shell IsNot Nothing AndAlso Marshal.IsComObject(shell) Then Marshal.FinalReleaseComObject(shell)
        End Try
    End Sub
End Module
