' Wraps an HTTPS installer service in three steps: an email address gets a challenge id, the
' emailed code is verified for a bearer token, and that token authorizes the manifest and file
' requests. Every request targets the one base URI, with the action and an optional id in the
' query string. JSON replies go through ReadJsonAsync, which sets a 65-second deadline, checks the
' status with EnsureSuccessAsync and deserializes with a size cap. OpenFileAsync instead hands
' back the unread response once the headers arrive. A 401 from any call clears the token, so
' IsVerified stays false until VerifyAsync succeeds again.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Json
Imports System.Text
Imports System.Threading
Imports System.Web.Script.Serialization
Imports System.Xml

Friend NotInheritable Class InstallerApiClient
    Implements IDisposable

    Private ReadOnly _http As HttpClient
    Private ReadOnly _base As New Uri(InstallerSettings.ApiUrl)
    ''' <summary>
    ''' An empty value means unverified. VerifyAsync sets it; SendCodeAsync, a 401 status,
    ''' ResetVerification and Dispose clear it.
    ''' </summary>
    Private _token As String = ""

    Public Sub New()
        ' The scheme is checked before the HttpClient exists, so a non-HTTPS base URI fails
        ' construction and no bearer token is ever sent over it.
        If _base.Scheme <> Uri.UriSchemeHttps Then Throw New InvalidOperationException("The installer API must use HTTPS.")
        ' Redirects are not followed, so a 3xx status is not a success code and reaches
        ' EnsureSuccessAsync as an error. Cookies are off, so the token is the only session state.
        _http = New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .UseCookies = False})
        ' The client-wide timeout is disabled because each call sets its own deadline through a
        ' linked CancellationTokenSource: 65 s for JSON and 90 s for opening a file.
        _http.Timeout = Timeout.InfiniteTimeSpan
        _http.MaxResponseContentBufferSize = 32L * 1024 * 1024  ' 32 MB installer response limit
        _http.DefaultRequestHeaders.UserAgent.ParseAdd("FenleLor/1.0")
    End Sub

    Public ReadOnly Property IsVerified As Boolean
        Get
            Return Not String.IsNullOrWhiteSpace(_token)
        End Get
    End Property

    Public Sub ResetVerification()
        _token = ""
    End Sub

    <DataContract>
    Private NotInheritable Class SendResult
        <DataMember(Name:="challengeId")> Public Property ChallengeId As String
    End Class

    <DataContract>
    Private NotInheritable Class VerifyResult
        <DataMember(Name:="token")> Public Property Token As String
    End Class

    <DataContract>
    Private NotInheritable Class ErrorResult
        <DataMember(Name:="message")> Public Property Message As String
    End Class

    Private Shared Function CreateJsonContent(value As Object) As HttpContent
        Dim json As New JavaScriptSerializer()
        Return New StringContent(json.Serialize(value), Encoding.UTF8, "application/json")
    End Function

    Private Function NewRequest(action As String, method As HttpMethod, Optional id As Integer? = Nothing,
                               Optional authorized As Boolean = False) As HttpRequestMessage
        ' The query replaces any query on the base URI. For example, action "file" with id 7 gives
        ' "?action=file&id=7"; the invariant culture keeps the digits plain.
        Dim u As New UriBuilder(_base) With {.Query = "action=" & Uri.EscapeDataString(action) & If(id.HasValue, "&id=" & id.Value.ToString(CultureInfo.InvariantCulture), "")}
        Dim r As New HttpRequestMessage(method, u.Uri)
        ' The token is read when the request is built, so a token set afterwards does not apply to
        ' it.
        If authorized Then r.Headers.Authorization = New AuthenticationHeaderValue("Bearer", _token)
        Return r
    End Function

    Private Shared Async Function DeserializeAsync(Of T As Class)(content As HttpContent, ct As CancellationToken) As Task(Of T)
        ct.ThrowIfCancellationRequested()
        Dim bytes = Await content.ReadAsByteArrayAsync().ConfigureAwait(False)
        ct.ThrowIfCancellationRequested()
        ' The body is already fully buffered at this point, so this only rejects an oversized body
        ' before parsing.
        If bytes.Length > 32 * 1024 * 1024 Then Throw New SerializationException("The installation service returned an oversized response.")

        Using reader As New MemoryStream(bytes, False)
            ' defense-in-depth for parsing
            Dim ser As New DataContractJsonSerializer(GetType(T),
  New DataContractJsonSerializerSettings() With {.MaxItemsInObjectGraph = 500000})

            Return DirectCast(ser.ReadObject(reader), T)
        End Using
    End Function

    ' Verification
    Public Async Function SendCodeAsync(email As String, ct As CancellationToken) As Task(Of String)
        Using m = NewRequest("send-code", HttpMethod.Post)
            m.Content = CreateJsonContent(New With {.email = email})
            Dim r = Await ReadJsonAsync(Of SendResult)(m, ct).ConfigureAwait(False)
            ' The old token is cleared only after a nonblank challenge id arrives, so a failed
            ' send leaves the current verification in place.
            If String.IsNullOrWhiteSpace(r.ChallengeId) Then Throw New InvalidOperationException("No verification challenge was returned.")
            ResetVerification()
            Return r.ChallengeId
        End Using
    End Function

    Public Async Function VerifyAsync(email As String, challenge As String, code As String, ct As CancellationToken) As Task
        Using m = NewRequest("verify-code", HttpMethod.Post)
            m.Content = CreateJsonContent(New With {.email = email, .challengeId = challenge, .code = code})
            Dim r = Await ReadJsonAsync(Of VerifyResult)(m, ct).ConfigureAwait(False)
            ' A blank token is rejected before assignment, so IsVerified never becomes true from
            ' an empty reply.
            If String.IsNullOrWhiteSpace(r.Token) Then Throw New InvalidOperationException("Verification did not return a token.")
            _token = r.Token
        End Using
    End Function

    ' File Transfer
    Public Async Function GetManifestAsync(ct As CancellationToken) As Task(Of ReleaseManifest)
        Using m = NewRequest("manifest", HttpMethod.Get, authorized:=True)
            Return Await ReadJsonAsync(Of ReleaseManifest)(m, ct).ConfigureAwait(False)
        End Using
    End Function

    Public Async Function OpenFileAsync(id As Integer, ct As CancellationToken) As Task(Of HttpResponseMessage)
        Using m = NewRequest("file", HttpMethod.Get, id, True)
            Using cts As CancellationTokenSource = CancellationTokenSource.CreateLinkedTokenSource(ct)
                ' The deadline covers the send and the status check only. The source is disposed
                ' on return, so reading the body later is bound only by the caller's token.
                cts.CancelAfter(TimeSpan.FromSeconds(90))
                Dim resp = Await _http.SendAsync(m, HttpCompletionOption.ResponseHeadersRead, cts.Token).ConfigureAwait(False)
                Try
                    Await EnsureSuccessAsync(resp, cts.Token).ConfigureAwait(False)
                    ' The caller owns the returned response and must dispose it to release the
                    ' connection.
                    Return resp
                Catch
                    ' On a failed status the response is disposed here, because the caller never
                    ' receives it.
                    resp.Dispose()
                    Throw
                End Try
            End Using
        End Using
    End Function

    Private Async Function ReadJsonAsync(Of T As Class)(request As HttpRequestMessage, ct As CancellationToken) As Task(Of T)
        Using cts = CancellationTokenSource.CreateLinkedTokenSource(ct)
            cts.CancelAfter(TimeSpan.FromSeconds(65))

            ' ResponseContentRead buffers the whole body, subject to the client's 32 MB limit.
            Using resp = Await _http.SendAsync(request, HttpCompletionOption.ResponseContentRead, cts.Token).ConfigureAwait(False)
                Await EnsureSuccessAsync(resp, cts.Token).ConfigureAwait(False)
                Dim result = Await DeserializeAsync(Of T)(resp.Content, cts.Token).ConfigureAwait(False)
                ' A JSON body of null deserializes to Nothing and is reported here as empty.
                If result Is Nothing Then Throw New InvalidOperationException("The installation service returned an empty response.")
                Return result
            End Using
        End Using
    End Function

    '  Error handling
    Private Async Function EnsureSuccessAsync(response As HttpResponseMessage, ct As CancellationToken) As Task
        If response.IsSuccessStatusCode Then Return

        ' This default message keeps the numeric status, for example "HTTP 503.", and is used
        ' whenever no usable server message is found.
        Dim message = "The installation service returned HTTP " & CInt(response.StatusCode).ToString() & "."
        If response.StatusCode = HttpStatusCode.Unauthorized Then ResetVerification()
        Try
            ' Only an exact "application/json" media type is parsed; any other type keeps the
            ' default message.
            If response.Content.Headers.ContentType?.MediaType = "application/json" Then
                ' Buffering is capped at 64 KB. A larger error body raises an
                ' HttpRequestException, which is caught below so the status message survives.
                Await response.Content.LoadIntoBufferAsync(65536).ConfigureAwait(False)
                Dim result = Await DeserializeAsync(Of ErrorResult)(response.Content, ct).ConfigureAwait(False)
                If result IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(result.Message) Then message = result.Message
            End If
        Catch ex As SerializationException
        Catch ex As XmlException
        Catch ex As HttpRequestException
            ' Preserve HTTP status
        End Try
        ' This line is reached on every non-success status, so the method returns normally only
        ' for success codes.
        Throw New InstallerServiceException(response.StatusCode, message)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _http.Dispose()
        ' The token is cleared as well, so IsVerified reports false after disposal.
        _token = ""
    End Sub
End Class
