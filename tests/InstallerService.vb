Imports System.Threading

''' <summary>
''' Reaches the installer service stand-in that tests/run starts, and reads the codes from its outbox.
''' </summary>
Friend Module InstallerService
    ''' <summary>
    ''' Each call gives a new address: 12 hex characters of a GUID. Codes from different tests
    ''' therefore never mix in the shared outbox.
    ''' </summary>
    Public Function NewEmail() As String
        Return "user-" & Guid.NewGuid().ToString("N").Substring(0, 12) & "@example.com"
    End Function

    ''' <summary>A file of the stand-in's folder, stubs/InstallerApi.</summary>
    Public Function ServiceFile(name As String) As String
        ' Walks up from the test binaries' folder to the first folder that contains "stubs".
        Dim folder = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(folder.FullName, "stubs"))
            folder = folder.Parent
        End While
        Return Path.Combine(folder.FullName, "stubs", "InstallerApi", name)
    End Function

    Public Function CodeFor(email As String) As String
        ' Last takes the newest line for the address, so after a resend only the latest code is
        ' returned. The code is the text after the address and its space.
        Return File.ReadAllLines(ServiceFile("outbox.txt")).Last(Function(line) line.StartsWith(email & " ")).Substring(email.Length + 1)
    End Function

    ''' <summary>
    ''' Sends and verifies a code, then returns the client holding its token. The caller must
    ''' dispose it.
    ''' </summary>
    Public Async Function VerifiedClientAsync() As Task(Of InstallerApiClient)
        Dim api As New InstallerApiClient(), email = NewEmail()
        Dim challenge = Await api.SendCodeAsync(email, CancellationToken.None)
        Await api.VerifyAsync(email, challenge, CodeFor(email), CancellationToken.None)
        Return api
    End Function
End Module
