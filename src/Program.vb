''' <summary>
''' Applies visual styles, then runs InstallerFrm as the main window.
''' </summary>
Module Program
    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New InstallerFrm)
    End Sub
End Module
