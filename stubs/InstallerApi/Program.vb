' Stand-in for the installer web service at https://installer.example/Installer/InstallerApi.ashx,
' which can't be had here. Written from InstallerApiClient's calls alone: send-code, verify-code,
' manifest and file, chosen by the action query value. A code is delivered by a line
' "<email> <code>" in the outbox file named in appsettings.json, and on the console.
Module Program
    Private ReadOnly Challenges As New ConcurrentDictionary(Of String, (Email As String, Code As String))()
    Private ReadOnly Tokens As New ConcurrentDictionary(Of String, Boolean)()
    Private ReadOnly OutboxLock As New Object()
    Private Settings As IConfiguration
    Private ReleaseFolder As String
    Private OutboxPath As String

    Sub Main(args As String())
        Dim app = WebApplication.Create(args)
        Settings = app.Configuration
        ReleaseFolder = Path.GetFullPath(Settings("Release:Folder"), app.Environment.ContentRootPath)
        OutboxPath = Path.GetFullPath(Settings("Outbox"), app.Environment.ContentRootPath)
        app.Map("/Installer/InstallerApi.ashx", New RequestDelegate(AddressOf HandleAsync))
        app.Run()
    End Sub

    Private Async Function HandleAsync(context As HttpContext) As Task
        Dim action = context.Request.Query("action").ToString()
        If action = "send-code" Then
            Await SendCodeAsync(context)
        ElseIf action = "verify-code" Then
            Await VerifyCodeAsync(context)
        ElseIf action <> "manifest" AndAlso action <> "file" Then
            Await FailAsync(context, StatusCodes.Status404NotFound, "Unknown action.")
        ElseIf Not Authorized(context.Request) Then
            Await FailAsync(context, StatusCodes.Status401Unauthorized, "Your verification has expired. Send a new code.")
        ElseIf action = "manifest" Then
            Await context.Response.WriteAsJsonAsync(Manifest())
        Else
            Await SendFileAsync(context)
        End If
    End Function

    Private Async Function SendCodeAsync(context As HttpContext) As Task
        Dim body = Await JsonSerializer.DeserializeAsync(Of Dictionary(Of String, String))(context.Request.Body)
        Dim email As String = Nothing
        If body Is Nothing OrElse Not body.TryGetValue("email", email) OrElse String.IsNullOrWhiteSpace(email) Then
            Await FailAsync(context, StatusCodes.Status400BadRequest, "An email address is required.")
            Return
        End If
        Dim code = RandomNumberGenerator.GetInt32(0, 1000000).ToString("000000")
        Dim challengeId = Guid.NewGuid().ToString("N")
        Challenges(challengeId) = (email, code)
        SyncLock OutboxLock
            File.AppendAllText(OutboxPath, email & " " & code & Environment.NewLine)
        End SyncLock
        Console.WriteLine("Verification code for " & email & ": " & code)
        Await context.Response.WriteAsJsonAsync(New With {.challengeId = challengeId})
    End Function

    Private Async Function VerifyCodeAsync(context As HttpContext) As Task
        Dim body = Await JsonSerializer.DeserializeAsync(Of Dictionary(Of String, String))(context.Request.Body)
        Dim challengeId As String = Nothing, email As String = Nothing, code As String = Nothing
        Dim challenge As (Email As String, Code As String) = Nothing
        If body IsNot Nothing AndAlso body.TryGetValue("challengeId", challengeId) AndAlso body.TryGetValue("email", email) AndAlso body.TryGetValue("code", code) AndAlso
            challengeId IsNot Nothing AndAlso Challenges.TryGetValue(challengeId, challenge) AndAlso
            String.Equals(challenge.Email, email, StringComparison.OrdinalIgnoreCase) AndAlso challenge.Code = code AndAlso
            Challenges.TryRemove(challengeId, challenge) Then
            Dim token = Convert.ToHexStringLower(RandomNumberGenerator.GetBytes(32))
            Tokens(token) = True
            Await context.Response.WriteAsJsonAsync(New With {.token = token})
        Else
            Await FailAsync(context, StatusCodes.Status401Unauthorized, "The verification code is not valid. Check the code or send a new one.")
        End If
    End Function

    Private Function Authorized(request As HttpRequest) As Boolean
        Dim header = request.Headers.Authorization.ToString()
        Return header.StartsWith("Bearer ", StringComparison.Ordinal) AndAlso Tokens.ContainsKey(header.Substring(7))
    End Function

    Private Function ReleaseFiles() As String()
        Dim files = Directory.GetFiles(ReleaseFolder, "*", SearchOption.AllDirectories)
        Array.Sort(files, StringComparer.Ordinal)
        Return files
    End Function

    Private Function Manifest() As Object
        Dim files = ReleaseFiles()
        Return New With {
            .releaseId = Settings.GetValue(Of Integer)("Release:Id"),
            .version = Settings("Release:Version"),
            .executableName = Path.GetFileName(Directory.GetFiles(ReleaseFolder, "*.exe").First()),
            .files = files.Select(Function(file, index) New With {
                .id = index + 1,
                .fileName = Path.GetFileName(file),
                .destinationPath = DestinationFolder(file),
                .action = "Replace",
                .sha256 = Convert.ToHexStringLower(SHA256.HashData(System.IO.File.ReadAllBytes(file))),
                .sizeBytes = New FileInfo(file).Length})}
    End Function

    ''' <summary>The file's folder under the release folder, with backslashes; "" at its root.</summary>
    Private Function DestinationFolder(file As String) As String
        Dim folder = Path.GetRelativePath(ReleaseFolder, Path.GetDirectoryName(file))
        Return If(folder = ".", "", folder.Replace("/"c, "\"c))
    End Function

    Private Async Function SendFileAsync(context As HttpContext) As Task
        Dim files = ReleaseFiles(), id As Integer
        If Not Integer.TryParse(context.Request.Query("id").ToString(), id) OrElse id < 1 OrElse id > files.Length Then
            Await FailAsync(context, StatusCodes.Status404NotFound, "Unknown file.")
            Return
        End If
        context.Response.ContentType = "application/octet-stream"
        context.Response.ContentLength = New FileInfo(files(id - 1)).Length
        Await context.Response.SendFileAsync(files(id - 1))
    End Function

    Private Async Function FailAsync(context As HttpContext, status As Integer, message As String) As Task
        context.Response.StatusCode = status
        Await context.Response.WriteAsJsonAsync(New With {.message = message})
    End Function
End Module
