' Checks a release manifest and a chosen folder, then downloads every listed file into that folder
' with SHA-256 checking, retries and progress reports. InstallAsync drives the sequence.
' ValidateManifest returns the total byte count, and ValidateInstallPath uses that total for its
' free-space check. Files already on disk with a matching size and hash are marked done, and the
' rest go through DownloadAsync with up to four attempts each. Each ManifestFile's
' DownloadCompleted flag is state shared by the skip pass, the retry loop and the final check.
' Destinations are rebuilt from manifest fields through SafeTarget at every use, and the result is
' the full path of the main executable.
Imports System.IO
Imports System.Threading
Imports System.Net
Imports System.Net.Http
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions

Friend NotInheritable Class InstallationEngine
    ''' <summary>
    ''' Every member is Shared, and this private constructor stops instances from being created.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Runs before anything touches disk and returns the sum of all file sizes. The limits are 1 to
    ''' 20000 files, each at most 50 GiB, with a running total of at most 100 GiB. Ids must be
    ''' positive and unique, destinations unique, hashes 64 hex digits, and "Replace" is the only
    ''' action accepted.
    ''' </summary>
    Public Shared Function ValidateManifest(release As ReleaseManifest) As Long
        If release Is Nothing OrElse release.ReleaseId <= 0 OrElse String.IsNullOrWhiteSpace(release.Version) OrElse
            release.Files Is Nothing OrElse release.Files.Count = 0 OrElse release.Files.Count > 20000 Then
            Throw New InvalidDataException("The release manifest is invalid.")
        End If
        ValidateSegment(release.ExecutableName)
        If Not release.ExecutableName.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then Throw New InvalidDataException("The release executable is invalid.")
        ' Destinations are compared case-insensitively, so "Bin\A.dll" and "bin\a.DLL" count as
        ' duplicates.
        Dim seenPaths As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase), seenIds As New HashSet(Of Integer), total As Long, primaryPresent As Boolean
        For Each item In release.Files
            ' seenIds.Add both records the id and reports a repeat, relying on OrElse
            ' short-circuiting. A null Sha256 becomes an empty string and fails the hex pattern.
            If item Is Nothing OrElse item.Id <= 0 OrElse Not seenIds.Add(item.Id) OrElse Not String.Equals(item.Action, "Replace", StringComparison.OrdinalIgnoreCase) OrElse
                item.SizeBytes < 0 OrElse item.SizeBytes > CLng(50) * 1024 * 1024 * 1024 OrElse Not Regex.IsMatch(If(item.Sha256, ""), "\A[0-9a-fA-F]{64}\z") Then
                Throw New InvalidDataException("The release contains an invalid file record.")
            End If
            ' RelativePath validates the file name and every folder name, so a bad segment throws
            ' here.
            Dim relative = RelativePath(item)
            If Not seenPaths.Add(relative) Then Throw New InvalidDataException("The release has duplicate destinations.")
            total += item.SizeBytes
            ' The check runs after each addition, so the manifest fails as soon as the running sum
            ' passes 100 GiB.
            If total > CLng(100) * 1024 * 1024 * 1024 Then Throw New InvalidDataException("The release exceeds the supported size.")
            ' ExecutableName was validated as a single segment, so it matches only a non-empty
            ' file placed at the release root.
            If String.Equals(relative, release.ExecutableName, StringComparison.OrdinalIgnoreCase) AndAlso item.SizeBytes > 0 Then primaryPresent = True
        Next
        ' Walks each path's ancestors, so "a\b\c.dll" checks "a\b" then "a". If either is itself a
        ' file entry, one name would have to be both a file and a folder.
        For Each seenPath In seenPaths
            Dim current = seenPath
            While current.Contains("\")
                current = current.Substring(0, current.LastIndexOf("\"c))
                If seenPaths.Contains(current) Then Throw New InvalidDataException("The release has conflicting file and folder paths.")
            End While
        Next
        If Not primaryPresent OrElse total <= 0 Then Throw New InvalidDataException("The release does not include the main CBMS executable.")
        Return total
    End Function

    ''' <summary>
    ''' Rejects one path component that is empty, "." or "..", longer than 255 characters, or ends
    ''' in a space or dot. It also rejects any component containing reserved or control characters,
    ''' including both slashes, so a segment can never hold a separator. Device names such as CON or
    ''' COM1 are refused, including superscript-digit forms, with or without an extension: "nul.txt"
    ''' fails but "NULL" passes.
    ''' </summary>
    Private Shared Sub ValidateSegment(value As String)
        If String.IsNullOrWhiteSpace(value) OrElse value = "." OrElse value = ".." OrElse value.Length > 255 OrElse
            value.EndsWith(" ") OrElse value.EndsWith(".") OrElse Regex.IsMatch(value, "[<>:""/\\|?*\x00-\x1f]") OrElse
            Regex.IsMatch(value, "\A(CON|PRN|AUX|NUL|COM[1-9¹²³]|LPT[1-9¹²³])(?:\.|\z)", RegexOptions.IgnoreCase) Then
            Throw New InvalidDataException("The manifest contains an unsafe file or folder name.")
        End If
    End Sub

    ''' <summary>
    ''' Normalises forward slashes before splitting so every folder name is checked. For example,
    ''' DestinationPath "lib/x64" with FileName "a.dll" gives "lib\x64\a.dll". A trailing slash
    ''' yields an empty segment and throws, while a null or empty destination returns just the file
    ''' name.
    ''' </summary>
    Private Shared Function RelativePath(item As ManifestFile) As String
        ValidateSegment(item.FileName)
        Dim folderPath = If(item.DestinationPath, "").Replace("/", "\")
        If folderPath.Length = 0 Then Return item.FileName
        For Each part In folderPath.Split("\"c)
            ValidateSegment(part)
        Next
        Return folderPath & "\" & item.FileName
    End Function

    Private Shared Function SafeTarget(root As String, item As ManifestFile) As String
        ' The trailing separator keeps a sibling such as "C:\App2" from passing the prefix test
        ' against root "C:\App".
        Dim rootFull = Path.GetFullPath(root).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' GetFullPath resolves the combined path before the prefix check.
        Dim target = Path.GetFullPath(Path.Combine(rootFull, RelativePath(item)))
        If Not target.StartsWith(rootFull, StringComparison.OrdinalIgnoreCase) Then Throw New InvalidDataException("Unsafe destination path.")
        Return target
    End Function

    ''' <summary>
    ''' Walks from the folder up to the drive root and throws at any existing level that is a
    ''' junction or symbolic link. Levels that do not exist yet are skipped, so a folder still to be
    ''' created passes when its existing ancestors are plain.
    ''' </summary>
    Private Shared Sub RejectReparsePoints(pathValue As String)
        Dim folder As New DirectoryInfo(pathValue)
        While folder IsNot Nothing
            If folder.Exists AndAlso (folder.Attributes And FileAttributes.ReparsePoint) <> 0 Then
                Throw New IOException("Choose a folder that does not use a junction or symbolic link.")
            End If
            folder = folder.Parent
        End While
    End Sub

    ''' <summary>
    ''' Returns the normalised folder without trailing separators. It rejects the path unless it is
    ''' on a drive letter, below the root, outside the Windows directory, on a ready fixed drive
    ''' with enough space, free of reparse points, and either absent or empty.
    ''' </summary>
    Public Shared Function ValidateInstallPath(input As String, total As Long) As String
        Dim value = If(input, "").Trim()
        ' Only "X:\" or "X:/" prefixes pass, which refuses relative, drive-relative ("C:foo") and
        ' UNC paths.
        If value.Length = 0 OrElse Not Regex.IsMatch(value, "\A[A-Za-z]:[\\/]") Then Throw New IOException("Choose an absolute folder on a local Windows drive.")
        Dim fullPath = Path.GetFullPath(value).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        ' Trimming turns "C:\" into "C:", so short lengths mean a drive root. A colon at index 2
        ' or later means a second colon in the path.
        If fullPath.Length <= 3 OrElse fullPath.IndexOf(":"c, 2) >= 0 Then Throw New IOException("Choose a dedicated CBMS folder, not a drive root.")
        Dim systemDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Windows).TrimEnd("\"c)
        ' Matching the directory plus "\" still allows a sibling such as "C:\WindowsApps".
        If systemDirectory.Length > 0 AndAlso (String.Equals(fullPath, systemDirectory, StringComparison.OrdinalIgnoreCase) OrElse fullPath.StartsWith(systemDirectory & "\", StringComparison.OrdinalIgnoreCase)) Then
            Throw New IOException("Choose a folder outside the Windows system directory.")
        End If
        Dim drive As New DriveInfo(Path.GetPathRoot(fullPath))
        If drive.DriveType <> DriveType.Fixed OrElse Not drive.IsReady Then Throw New IOException("Choose an available local fixed drive.")
        ' Keeps a 32 MiB margin, so a 500 MiB release needs at least 532 MiB free.
        If drive.AvailableFreeSpace < total + CLng(32) * 1024 * 1024 Then Throw New IOException("There is not enough free disk space for CBMS.")
        RejectReparsePoints(fullPath)
        If File.Exists(fullPath) Then Throw New IOException("A file already uses this installation path.")
        ' An existing folder is accepted only while it has no entries.
        If Directory.Exists(fullPath) AndAlso Directory.EnumerateFileSystemEntries(fullPath).Any() Then
            Throw New IOException("The destination folder is not empty. Choose a new or empty folder. Use Fabrikam Updater for an existing installation.")
        End If
        Return fullPath
    End Function

    ''' <summary>
    ''' Nothing is retried once the token is cancelled. Service errors are retried only for 5xx
    ''' statuses or 429. Any other failure is retried when it is an HTTP transport error, an I/O
    ''' error or a cancellation not raised by ct.
    ''' </summary>
    Private Shared Function IsRetryable(ex As Exception, ct As CancellationToken) As Boolean
        If ct.IsCancellationRequested Then Return False
        Dim serviceError = TryCast(ex, InstallerServiceException)
        If serviceError IsNot Nothing Then Return serviceError.Status >= HttpStatusCode.InternalServerError OrElse serviceError.Status = CType(429, HttpStatusCode)
        Return TypeOf ex Is HttpRequestException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is OperationCanceledException
    End Function

    ''' <summary>
    ''' Floors to a whole percent and clamps to 0..100, so 1,999 of 2,000 gives 99. A zero total
    ''' counts as complete.
    ''' </summary>
    Private Shared Function Percent(value As Long, total As Long) As Integer
        If total <= 0 Then Return 100
        Return Math.Max(0, Math.Min(100, CInt(Math.Floor(value / CDbl(total) * 100))))
    End Function

    Private Shared Sub Report(progress As IProgress(Of InstallProgress), title As String, detail As String, filePercent As Integer, done As Long, total As Long)
        ' While all bytes are done but the finishing step has not been reported, the overall value
        ' is held at 99. This keeps the bar from reaching 100 early.
        progress.Report(New InstallProgress With {.Title = title, .Detail = detail, .FilePercent = filePercent, .OverallPercent = If(done = total AndAlso title <> "Finishing installation", 99, Percent(done, total)), .BytesDone = done, .TotalBytes = total})
    End Sub

    Public Shared Async Function InstallAsync(api As InstallerApiClient, release As ReleaseManifest, destination As String, progress As IProgress(Of InstallProgress), ct As CancellationToken) As Task(Of String)
        Dim total = ValidateManifest(release)
        Dim root = ValidateInstallPath(destination, total)
        Report(progress, "Preparing installation", "Validating installation files...", 0, 0, total)
        ' Files whose target already has the expected length and hash are marked done, so a rerun
        ' skips them. An empty file needs only a length match.
        For Each item In release.Files
            Report(progress, "Preparing installation", "Validating installation files...", 0, 0, total)
            Dim target = SafeTarget(root, item)
            If File.Exists(target) AndAlso New FileInfo(target).Length = item.SizeBytes AndAlso (item.SizeBytes = 0 OrElse String.Equals(Fingerprints.Sha256File(target), item.Sha256, StringComparison.OrdinalIgnoreCase)) Then item.DownloadCompleted = True
        Next
        ' Overall progress starts from the bytes already on disk.
        Dim completed = release.Files.Where(Function(item) item.DownloadCompleted).Sum(Function(item) item.SizeBytes)
        For number As Integer = 1 To release.Files.Count
            Dim item = release.Files(number - 1)
            If item.DownloadCompleted Then Continue For
            Dim target = SafeTarget(root, item), lastError As Exception = Nothing
            ' A failure after attempt n waits 2^n seconds plus up to 1 s of jitter: 2–3 s, then
            ' 4–5 s, then 8–9 s. A fourth failure, or a failure that is not retryable, rethrows.
            For attempt As Integer = 1 To 4
                ct.ThrowIfCancellationRequested()
                Dim before = completed
                Dim delayMs As Integer
                Try
                    Await DownloadAsync(api, item, target, completed, total, number, release.Files.Count, progress, ct).ConfigureAwait(False)
                    completed += item.SizeBytes
                    item.DownloadCompleted = True
                    lastError = Nothing
                    Exit For
                Catch ex As Exception
                    completed = before
                    lastError = ex
                    If attempt = 4 OrElse Not IsRetryable(ex, ct) Then Throw
                    delayMs = (CInt(2 ^ attempt) * 1000) + New Random().Next(0, 1000)
                    Report(progress, "Preparing installation", "Connection interrupted. Retrying file " & number & " of " & release.Files.Count & " in " & CStr(delayMs \ 1000) & " seconds...", 0, completed, total)
                End Try
                ' Reached only after a retryable failure, because success leaves through Exit For.
                ' The wait ends early with an exception if ct is cancelled.
                Await Task.Delay(delayMs, ct).ConfigureAwait(False)
            Next
            If lastError IsNot Nothing Then Throw lastError
        Next
        If release.Files.Any(Function(item) Not item.DownloadCompleted) Then Throw New InvalidDataException("The release manifest contained unresolved downloads.")
        Report(progress, "Preparing installation", "All files finished downloading. Preparing installer...", 97, total, total)
        Directory.CreateDirectory(root)
        Report(progress, "Finishing installation", "Creating shortcuts and saving installation details...", 99, total, total)
        ' ValidateManifest already required an entry matching ExecutableName by the same
        ' comparison, so First finds one.
        Return SafeTarget(root, release.Files.First(Function(item) String.Equals(RelativePath(item), release.ExecutableName, StringComparison.OrdinalIgnoreCase)))
    End Function

    ''' <summary>
    ''' Streams one file into target plus ".partial", hashing as it writes. Only after both size and
    ''' SHA-256 match does it replace target, so a failed attempt leaves the final file untouched.
    ''' completed and total feed progress only; the caller adds the size on success.
    ''' </summary>
    Private Shared Async Function DownloadAsync(api As InstallerApiClient, item As ManifestFile, target As String, completed As Long, total As Long, fileNumber As Integer, fileCount As Integer, progress As IProgress(Of InstallProgress), ct As CancellationToken) As Task
        Dim [partial] = target & ".partial"
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        Report(progress, "Downloading CBMS", "Preparing secure file download...", 0, completed, total)
        Using response = Await api.OpenFileAsync(item.Id, ct).ConfigureAwait(False)
            ' Only 200 and 206 pass. The status travels in InstallerServiceException so
            ' IsRetryable can test for 5xx or 429.
            If response.StatusCode = HttpStatusCode.RequestedRangeNotSatisfiable OrElse (response.StatusCode <> HttpStatusCode.OK AndAlso response.StatusCode <> HttpStatusCode.PartialContent) Then
                Throw New InstallerServiceException(response.StatusCode, "The file was changed by the server and must be reviewed before installation can continue.")
            End If
            Using input = Await response.Content.ReadAsStreamAsync().ConfigureAwait(False),
                  output = New FileStream([partial], FileMode.Create, FileAccess.Write, FileShare.None),
                  sha = SHA256.Create()
                Dim buffer(65535) As Byte, fileDone As Long, started = Stopwatch.StartNew(), lastUpdate As Long
                Do
                    ct.ThrowIfCancellationRequested()
                    Dim readCount = Await input.ReadAsync(buffer, 0, buffer.Length, ct).ConfigureAwait(False)
                    If readCount = 0 Then Exit Do
                    Await output.WriteAsync(buffer, 0, readCount, ct).ConfigureAwait(False)
                    ' Hashes exactly the bytes just written, without an output copy.
                    sha.TransformBlock(buffer, 0, readCount, Nothing, 0)
                    fileDone += readCount
                    ' Reports after each 2 MiB of new data and once at the exact expected size.
                    ' Speed is the average since the start, with elapsed time floored at 1 s. For
                    ' example, 6 MiB after 3 s gives 2 MiB/s, so 4 MiB left shows about 2 s
                    ' remaining.
                    If fileDone = item.SizeBytes OrElse fileDone - lastUpdate >= CLng(2) * 1024 * 1024 Then
                        lastUpdate = fileDone
                        Dim speed = CDbl(fileDone) / Math.Max(1.0R, started.Elapsed.TotalSeconds())
                        Dim remaining = If(speed > 0, (item.SizeBytes - fileDone) / speed, 0)
                        Report(progress, "Downloading CBMS", "Downloading file " & fileNumber & " of " & fileCount & " - " & Path.GetFileName(target) & " - " & FormatSize(speed) & " - " & StatusText.FormatEta(remaining) & " remaining", Percent(fileDone, item.SizeBytes), completed + fileDone, total)
                    End If
                Loop
                ' A body shorter or longer than SizeBytes fails before the hash is compared.
                If fileDone <> item.SizeBytes Then Throw New InvalidDataException("The downloaded file size is wrong.")
                ' A zero-length final block completes the hash so sha.Hash can be read.
                sha.TransformFinalBlock(buffer, 0, 0)
                Dim actual = BitConverter.ToString(sha.Hash).Replace("-", "").ToLowerInvariant()
                If Not String.Equals(actual, item.Sha256, StringComparison.OrdinalIgnoreCase) Then Throw New InvalidDataException("A downloaded file did not match its release signature.")
            End Using
        End Using
        ' The partial stream is already closed here. File.Move does not overwrite, so an existing
        ' target is deleted first.
        If File.Exists(target) Then File.Delete(target)
        File.Move([partial], target)
    End Function

    ''' <summary>
    ''' Divides by 1024 up to GB/s, with one decimal for B/s and KB/s and two above. For example,
    ''' 1,536 gives "1.5 KB/s" and 3,145,728 gives "3.00 MB/s".
    ''' </summary>
    Private Shared Function FormatSize(bytes As Double) As String
        Dim units = {"B/s", "KB/s", "MB/s", "GB/s"}
        Dim index As Integer
        While bytes >= 1024 AndAlso index < units.Length - 1
            bytes /= 1024
            index += 1
        End While
        Return bytes.ToString(If(index < 2, "F1", "F2")) & " " & units(index)
    End Function
End Class
