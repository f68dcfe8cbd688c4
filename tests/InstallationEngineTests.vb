''' <summary>
''' Checks InstallationEngine.ValidateManifest and ValidateInstallPath against hand-built manifests.
''' FileRecord makes an entry that passes the record checks: a "Replace" action and a 64-character
''' hash. Each test then changes only the field under test. Release wraps the entries in a manifest
''' whose executable is "CBMS.exe". AssertRefused requires an InvalidDataException with the exact
''' message, so these messages are part of what the engine must keep. A valid release yields the sum
''' of its file sizes.
''' </summary>
Public Class InstallationEngineTests
    Private Shared Function FileRecord(id As Integer, folder As String, name As String, size As Long) As ManifestFile
        Return New ManifestFile With {.Id = id, .DestinationPath = folder, .FileName = name, .Action = "Replace", .Sha256 = New String("a"c, 64), .SizeBytes = size}
    End Function

    Private Shared Function Release(ParamArray files As ManifestFile()) As ReleaseManifest
        Return New ReleaseManifest With {.ReleaseId = 1, .Version = "1.0", .ExecutableName = "CBMS.exe", .Files = files.ToList()}
    End Function

    Private Shared Sub AssertRefused(expected As String, release As ReleaseManifest)
        Assert.Equal(expected, Assert.Throws(Of InvalidDataException)(Sub() InstallationEngine.ValidateManifest(release)).Message)
    End Sub

    <Fact>
    Public Sub ValidateManifestReturnsTheTotalOfAValidRelease()
        ' The sizes add up as 10 + 20 = 30, and the forward slash in "Data/Sub" is accepted as a
        ' folder separator.
        Assert.Equal(30L, InstallationEngine.ValidateManifest(Release(FileRecord(1, "", "CBMS.exe", 10), FileRecord(2, "Data/Sub", "a.dat", 20))))
    End Sub

    <Fact>
    Public Sub ValidateManifestRefusesBadFileRecords()
        Dim badAction = FileRecord(2, "", "a.dat", 1) : badAction.Action = "Delete"
        Dim badHash = FileRecord(2, "", "a.dat", 1) : badHash.Sha256 = "abc"
        ' The four bad records are: an action other than Replace, a hash that is not 64 characters
        ' long, an id of 1 that repeats the executable's id, and a negative size.
        For Each bad In {badAction, badHash, FileRecord(1, "", "a.dat", 1), FileRecord(2, "", "a.dat", -1)}
            AssertRefused("The release contains an invalid file record.", Release(FileRecord(1, "", "CBMS.exe", 10), bad))
        Next
    End Sub

    <Fact>
    Public Sub ValidateManifestRefusesConflictingDestinations()
        ' Destinations are compared ignoring case, so data\A.dat and DATA\a.DAT count as the same
        ' target.
        AssertRefused("The release has duplicate destinations.", Release(FileRecord(1, "", "CBMS.exe", 10), FileRecord(2, "data", "A.dat", 1), FileRecord(3, "DATA", "a.DAT", 1)))
        ' A root file named "data" clashes with the folder "Data" of the other entry, again
        ' ignoring case.
        AssertRefused("The release has conflicting file and folder paths.", Release(FileRecord(1, "", "CBMS.exe", 10), FileRecord(2, "", "data", 1), FileRecord(3, "Data\Sub", "a.dat", 1)))
    End Sub

    <Fact>
    Public Sub ValidateManifestRefusesUnsafeNames()
        ' This covers a device name with an extension, a device name ending in a superscript
        ' digit, a trailing dot, a folder with a trailing separator, a parent-folder step and a
        ' wildcard character.
        For Each bad In {FileRecord(2, "", "COM1.txt", 1), FileRecord(2, "", "lpt²", 1), FileRecord(2, "", "a.dat.", 1), FileRecord(2, "Data\", "a.dat", 1), FileRecord(2, "..", "a.dat", 1), FileRecord(2, "", "a?.dat", 1)}
            AssertRefused("The manifest contains an unsafe file or folder name.", Release(FileRecord(1, "", "CBMS.exe", 10), bad))
        Next
    End Sub

    <Fact>
    Public Sub ValidateManifestNeedsANonEmptyMainExecutableAtTheRoot()
        ' The executable's record must have a non-zero size. Other files with content don't make
        ' up for a zero-sized executable.
        AssertRefused("The release does not include the main CBMS executable.", Release(FileRecord(1, "", "CBMS.exe", 0), FileRecord(2, "", "a.dat", 5)))
        ' A CBMS.exe placed in a subfolder does not count as the main executable.
        AssertRefused("The release does not include the main CBMS executable.", Release(FileRecord(1, "Bin", "CBMS.exe", 10)))
    End Sub

    <Fact>
    Public Sub ValidateInstallPathRefusesADriveRoot()
        ' A drive root is refused with IOException and this exact message. The path is checked as
        ' a Windows path even when the test runs on Linux.
        Assert.Equal("Choose a dedicated CBMS folder, not a drive root.", Assert.Throws(Of IOException)(Function() InstallationEngine.ValidateInstallPath("C:\", 1)).Message)
    End Sub
End Class
