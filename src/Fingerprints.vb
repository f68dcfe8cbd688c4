Imports System.IO
Imports System.Security.Cryptography

Friend Module Fingerprints
    ''' <summary>
    ''' The file's SHA-256 as 64 lowercase hex characters, the form DownloadAsync computes.
    ''' </summary>
    Public Function Sha256File(path As String) As String
        Using input = File.OpenRead(path), sha = SHA256.Create()
            Return BitConverter.ToString(sha.ComputeHash(input)).Replace("-", "").ToLowerInvariant()
        End Using
    End Function
End Module
