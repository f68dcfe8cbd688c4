Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading

''' <summary>
''' The steps of an install that follow the path check, which refuses every path on Linux.
''' </summary>
Public Class InstallTests
    ''' <summary>
    ''' Keeps every progress report in arrival order, so a test can search the details after the
    ''' download has finished.
    ''' </summary>
    Private NotInheritable Class ProgressLog
        Implements IProgress(Of InstallProgress)
        Public ReadOnly Reports As New List(Of InstallProgress)()

        Public Sub Report(value As InstallProgress) Implements IProgress(Of InstallProgress).Report
            Reports.Add(value)
        End Sub
    End Class

    ''' <summary>
    ''' Each call makes a new, uniquely named folder under the temp path, so tests never share a
    ''' target. The folders are not removed afterwards.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "FenleLor-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>InstallationEngine.DownloadAsync for file 1 of fileCount, the only file of the total.</summary>
    Private Shared Function DownloadAsync(api As InstallerApiClient, item As ManifestFile, target As String, fileCount As Integer, progress As ProgressLog) As Task
        ' Reflection reaches the non-public static DownloadAsync. If the method is renamed or made
        ' an instance method, the lookup gives Nothing and the call below fails.
        Dim method = GetType(InstallationEngine).GetMethod("DownloadAsync", BindingFlags.NonPublic Or BindingFlags.Static)
        ' The byte arguments are 0 and the item's own size, so this one item makes up the whole
        ' total. The file number is 1 and the count is fileCount.
        Return DirectCast(method.Invoke(Nothing, {api, item, target, 0L, item.SizeBytes, 1, fileCount, progress, CancellationToken.None}), Task)
    End Function

    <Fact>
    Public Async Function DownloadFetchesAFileOfTheReleaseToItsTarget() As Task
        Using api = Await VerifiedClientAsync()
            Dim release = Await api.GetManifestAsync(CancellationToken.None)
            Dim item = release.Files.Single(Function(entry) entry.DestinationPath = "Data")
            Dim target = Path.Combine(NewFolder(), "Data", item.FileName), progress As New ProgressLog()
            Await DownloadAsync(api, item, target, release.Files.Count, progress)
            Assert.Equal(File.ReadAllBytes(ServiceFile(Path.Combine("release", "Data", item.FileName))), File.ReadAllBytes(target))
            ' No file with the .partial suffix may be left beside the target once the download
            ' succeeds.
            Assert.False(File.Exists(target & ".partial"))
            ' The pattern is anchored at both ends, so the whole detail must match. The rate
            ' allows a dot or a comma as separator. FormatEta only gives "0 sec" for zero or fewer
            ' seconds: 0.2 s would round up to "1 sec". So some report must come at the very end.
            Assert.Contains(progress.Reports, Function(report) Regex.IsMatch(report.Detail, "\ADownloading file 1 of 2 - strings\.dat - [0-9.,]+ B/s - 0 sec remaining\z"))
        End Using
    End Function

    <Fact>
    Public Async Function DownloadRefusesAFileThatDiffersFromItsManifestEntry() As Task
        Using api = Await VerifiedClientAsync()
            ' The two spoilers are a hash of 64 zeros and a size one byte too large. Each must
            ' make the download throw.
            For Each spoil As Action(Of ManifestFile) In {Sub(entry) entry.Sha256 = New String("0"c, 64), Sub(entry) entry.SizeBytes += 1}
                ' The manifest is fetched again on each pass, because spoil changes the entry
                ' object, and the second spoiler must not stack on the first.
                Dim item = (Await api.GetManifestAsync(CancellationToken.None)).Files(0)
                spoil(item)
                Dim target = Path.Combine(NewFolder(), item.FileName)
                Await Assert.ThrowsAsync(Of InvalidDataException)(Function() DownloadAsync(api, item, target, 1, New ProgressLog()))
                ' A refused download leaves no file at the target path.
                Assert.False(File.Exists(target))
            Next
        End Using
    End Function

    <Fact>
    Public Sub OnlyServerErrorsTooManyRequestsAndNetworkErrorsAreRetried()
        Dim method = GetType(InstallationEngine).GetMethod("IsRetryable", BindingFlags.NonPublic Or BindingFlags.Static)
        ' Invoke returns Object, so CBool turns the boxed result back into a Boolean.
        Dim retried = Function(ex As Exception, ct As CancellationToken) CBool(method.Invoke(Nothing, {ex, ct}))
        For Each status In {500, 503, 429}
            Assert.True(retried(New InstallerServiceException(status, "x"), CancellationToken.None))
        Next
        For Each status In {401, 404, 416}
            Assert.False(retried(New InstallerServiceException(status, "x"), CancellationToken.None))
        Next
        Assert.True(retried(New Net.Http.HttpRequestException(), CancellationToken.None))
        Assert.True(retried(New IOException(), CancellationToken.None))
        ' An OperationCanceledException counts as retryable while the passed token is not
        ' cancelled.
        Assert.True(retried(New OperationCanceledException(), CancellationToken.None))
        Assert.False(retried(New InvalidDataException(), CancellationToken.None))
        ' Once the caller's token is cancelled, even a 503 is not retried.
        Assert.False(retried(New InstallerServiceException(503, "x"), New CancellationToken(True)))
    End Sub

    <Fact>
    Public Sub CreateShortcutSavesItThroughWScriptShell()
        ' The Desktop folder does not exist yet. The stub's Save uses File.WriteAllLines, so
        ' CreateShortcut must create that folder before saving.
        Dim folder = NewFolder(), executable = Path.Combine(folder, "App", "CBMS.exe")
        ShortcutService.CreateShortcut(Path.Combine(folder, "Desktop"), executable)
        Dim shortcut = File.ReadAllLines(Path.Combine(folder, "Desktop", "CBMS - Fabrikam Systems.lnk"))
        Assert.Contains("TargetPath=" & executable, shortcut)
        Assert.Contains("WorkingDirectory=" & Path.Combine(folder, "App"), shortcut)
        ' The icon location is the executable followed by ",0", its first icon.
        Assert.Contains("IconLocation=" & executable & ",0", shortcut)
    End Sub
End Class
