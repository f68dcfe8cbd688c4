''' <summary>
''' Holds fixed installer constants shared program-wide: the API endpoint, product title and default
''' install folder.
''' </summary>
Module InstallerSettings

    Public Const ApiUrl As String = "https://installer.example/Installer/InstallerApi.ashx"
    Public Const ProductTitle As String = "Contoso Business Management Software"
    Public Const DefaultInstallPath As String = "C:\Contoso\CBMS"

End Module
