' A five-page setup wizard. The email page sends a code and verifies it through the API client,
' then fetches and checks a release manifest. The options page takes a folder and shortcut
' choices, the progress page runs the install off the UI thread, and the last page can start the
' installed program. _step records the visible page and decides both what Next does and which
' buttons appear. Every network or install call sits between BeginOperation and EndOperation,
' which own the busy flag and the cancellation source shared with Cancel and form closing.
Imports System.Net

Public Class InstallerFrm
    ''' <summary>
    ''' Holds the verification state (IsVerified) across pages and is disposed once the form has
    ''' closed.
    ''' </summary>
    Private ReadOnly _api As New InstallerApiClient()
    ''' <summary>
    ''' Zero-based page index from 0 to 4; page 3 is the progress page and page 4 the finish page.
    ''' </summary>
    Private _step As Integer
    ''' <summary>
    ''' Token returned by SendCodeAsync; empty means no code is pending, which keeps Next disabled
    ''' on page 1 unless already verified.
    ''' </summary>
    Private _challenge As String = ""
    ''' <summary>
    ''' Address the pending code was sent to, compared with the trimmed textbox ignoring case on
    ''' every edit.
    ''' </summary>
    Private _challengeEmail As String = ""
    Private _release As ReleaseManifest
    ''' <summary>
    ''' Required byte count from ValidateManifest, reused for the size label and for path
    ''' validation.
    ''' </summary>
    Private _total As Long
    ''' <summary>
    ''' Non-null only between BeginOperation and EndOperation.
    ''' </summary>
    Private _operation As Threading.CancellationTokenSource
    Private _busy As Boolean
    ''' <summary>
    ''' Makes Cancel ask for confirmation only during an install, not during code sending or
    ''' verification.
    ''' </summary>
    Private _installing As Boolean
    ''' <summary>
    ''' Set when the user confirms closing during an operation; EndOperation then closes the form.
    ''' </summary>
    Private _closeRequested As Boolean
    Private _installedExe As String = ""
    ''' <summary>
    ''' Cycles through 0 to 39 for the pulse animation.
    ''' </summary>
    Private _heroTick As Integer

    Public Sub New()
        InitializeComponent()
        InstallPathText.Text = "C:\Larkspur Software\ZALSANOR"
        ShowStep(0)
    End Sub

    Private Sub ShowStep(stepIndex As Integer)
        _step = stepIndex
        ' The pulse animation runs only on the progress page.
        If stepIndex <> 3 Then HeroTimer.Stop()
        Dim pages = New Panel() {Page1, Page2, Page3, Page4, Page5}
        Dim steps = New Label() {Step1, Step2, Step3, Step4, Step5}
        For i = 0 To pages.Length - 1
            pages(i).Visible = i = stepIndex
            steps(i).BackColor = If(i = stepIndex, Color.FromArgb(7, 90, 69), Color.FromArgb(15, 60, 47))
            steps(i).ForeColor = If(i <= stepIndex, Color.White, Color.FromArgb(211, 234, 223))
        Next
        pages(stepIndex).BringToFront()
        FooterStep.Text = $"Step {stepIndex + 1} of 5"
        ' Back is offered only on pages 1 and 2; the progress and finish pages cannot step back
        ' into an install.
        BackButton.Visible = stepIndex > 0 AndAlso stepIndex < 3
        ' The progress page has no Next because the install moves on to page 4 or back to page 2
        ' by itself.
        NextButton.Visible = stepIndex <> 3
        ' Cancel is hidden on the finish page, where Next reads Finish and closes the form.
        CancelButtonControl.Visible = stepIndex <> 4
        Select Case stepIndex
            Case 0 : NextButton.Text = "Continue"
            Case 1 : NextButton.Text = If(_api.IsVerified, "Continue", "Verify & continue")
            Case 2 : NextButton.Text = "Install"
            Case 4 : NextButton.Text = "Finish"
        End Select
        UpdateButtons()
        If stepIndex = 1 Then EmailText.Focus()
    End Sub

    Private Sub UpdateButtons()
        BackButton.Enabled = Not _busy
        ' On the email page Next needs either a completed verification or a sent code; other pages
        ' only need the form to be idle.
        NextButton.Enabled = Not _busy AndAlso (_step <> 1 OrElse _api.IsVerified OrElse _challenge.Length > 0)
        EmailText.Enabled = Not _busy : CodeText.Enabled = Not _busy : SendCodeButton.Enabled = Not _busy
        BrowseButton.Enabled = Not _busy : InstallPathText.Enabled = Not _busy
        DesktopCheck.Enabled = Not _busy : StartMenuCheck.Enabled = Not _busy
        ' Cancel stays enabled while busy because it is how a running operation is cancelled.
        CancelButtonControl.Enabled = True
    End Sub

    ''' <summary>
    ''' Callers must pair this with EndOperation in a Finally block, or the form stays busy and
    ''' cannot close.
    ''' </summary>
    Private Function BeginOperation(installing As Boolean) As Threading.CancellationToken
        _busy = True : _installing = installing : _operation = New Threading.CancellationTokenSource()
        UpdateButtons()
        Return _operation.Token
    End Function

    Private Sub EndOperation()
        _busy = False : _installing = False
        If _operation IsNot Nothing Then _operation.Dispose()
        _operation = Nothing
        UpdateButtons()
        ' Completes a close deferred by FormClosing; _busy is now False, so that handler lets it
        ' through.
        If _closeRequested Then Close()
    End Sub

    Private Async Sub SendCodeButton_Click(sender As Object, e As EventArgs) Handles SendCodeButton.Click
        If _busy Then Exit Sub
        Dim email As String
        ' Invalid input is reported on the status line and nothing is sent.
        Try : email = ReadEmail()
        Catch ex As Exception
            SetVerifyStatus(ex.Message, True) : EmailText.Focus() : Exit Sub
        End Try
        Dim cancel = BeginOperation(False)
        SetVerifyStatus("Sending your verification code…", False)
        Try
            _challenge = Await _api.SendCodeAsync(email, cancel)
            ' A new code makes any loaded release and typed code stale. The email box is disabled
            ' while busy, so the stored address matches the text and TextChanged leaves this
            ' challenge alone.
            _challengeEmail = email : _release = Nothing : CodeText.Clear()
            SendCodeButton.Text = "Resend code" : NextButton.Text = "Verify & continue"
            SetVerifyStatus("Code sent. Check your inbox or junk folder.", False)
        Catch ex As OperationCanceledException
            ' Cancellation that the token did not request comes from elsewhere in the call and is
            ' reported as an unresponsive service.
            SetVerifyStatus(If(cancel.IsCancellationRequested, "Request cancelled.", "The service did not respond. Try again."), True)
        Catch ex As Exception
            SetVerifyStatus(FriendlyError(ex), True)
        Finally
            EndOperation()
        End Try
        ' EndOperation may have closed the form, so focus is set only if it still exists.
        If Not IsDisposed AndAlso Not Disposing Then CodeText.Focus()
    End Sub

    Private Async Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        If _busy Then Exit Sub
        Select Case _step
            Case 0 : ShowStep(1)
            ' Verifies if needed, loads the manifest and moves to page 2 only on success.
            Case 1 : Await VerifyAndLoadAsync()
            Case 2 : Await StartInstallationAsync()
            Case 4
                If LaunchCheck.Checked Then
                    Try
                        Dim psi As New ProcessStartInfo(_installedExe) With {
                            .WorkingDirectory = IO.Path.GetDirectoryName(_installedExe),
                            .UseShellExecute = True}
                        ' The program opens with its own folder as working directory. A failure
                        ' only warns because the install already succeeded, and the form closes
                        ' either way.
                        Process.Start(psi)
                    Catch ex As Exception
                        MessageBox.Show(Me, "ZALSANOR is installed, but Windows could not open it. Open the application from its installation folder or shortcut." & Environment.NewLine & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                End If
                Close()
        End Select
    End Sub

    Private Sub EmailText_TextChanged(sender As Object, e As EventArgs) Handles EmailText.TextChanged
        If Not String.Equals(EmailText.Text.Trim(), _challengeEmail, StringComparison.OrdinalIgnoreCase) Then
            _challenge = "" : _challengeEmail = "" : _api.ResetVerification() : _release = Nothing
            CodeText.Clear() : VerifyStatus.Text = "" : SendCodeButton.Text = "Send code"
            If _step = 1 Then NextButton.Text = "Verify & continue"
            UpdateButtons()
        End If
    End Sub

    ''' <summary>
    ''' The trimmed address from EmailText. The messages are shown on the status line.
    ''' </summary>
    Private Function ReadEmail() As String
        Dim email = EmailText.Text.Trim()
        If email.Length = 0 Then Throw New InvalidOperationException("Enter your email address.")
        If Not System.Text.RegularExpressions.Regex.IsMatch(email, "\A[^@\s]+@[^@\s]+\.[^@\s]+\z") Then Throw New InvalidOperationException("Enter a valid email address.")
        Return email
    End Function

    Private Sub CodeText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CodeText.KeyPress
        ' Blocks non-digit keys but lets control keys such as Backspace through; pasted text is
        ' not filtered, hence the six-digit check before verifying.
        If Not Char.IsControl(e.KeyChar) AndAlso (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) Then e.Handled = True
    End Sub

    Private Async Function VerifyAndLoadAsync() As Task
        Dim email As String
        Try
            email = ReadEmail()
            ' Once verified, the code checks are skipped, so returning from page 2 only reloads
            ' the manifest.
            If Not _api.IsVerified Then
                If _challenge.Length = 0 Then Throw New InvalidOperationException("Send a verification code first.")
                If Not System.Text.RegularExpressions.Regex.IsMatch(CodeText.Text.Trim(), "\A[0-9]{6}\z") Then Throw New InvalidOperationException("Enter the six-digit verification code.")
            End If
        Catch ex As Exception
            SetVerifyStatus(ex.Message, True) : Exit Function
        End Try
        Dim cancel = BeginOperation(False)
        SetVerifyStatus("Checking your verification and the latest release…", False)
        Try
            If Not _api.IsVerified Then Await _api.VerifyAsync(email, _challenge, CodeText.Text.Trim(), cancel)
            _release = Await _api.GetManifestAsync(cancel)
            ' ValidateManifest returns the total size; if it throws, the user stays on page 1 with
            ' the error shown.
            _total = InstallationEngine.ValidateManifest(_release)
            VersionLabel.Text = "ZALSANOR " & _release.Version
            SizeLabel.Text = $"Version {_release.Version}  •  {_release.Files.Count:N0} files  •  {FormatBytes(_total)} required"
            OptionsStatus.Text = ""
            SetVerifyStatus("Email verified successfully.", False)
            ShowStep(2)
        Catch ex As OperationCanceledException
            SetVerifyStatus(If(cancel.IsCancellationRequested, "Request cancelled.", "The service did not respond. Try again."), True)
        Catch ex As Exception
            SetVerifyStatus(FriendlyError(ex), True)
            ' A 401 while unverified discards the challenge, so a new code must be sent and
            ' UpdateButtons disables Next again.
            If Not _api.IsVerified AndAlso TypeOf ex Is InstallerServiceException AndAlso DirectCast(ex, InstallerServiceException).Status = HttpStatusCode.Unauthorized Then _challenge = ""
            NextButton.Text = If(_api.IsVerified, "Continue", "Verify & continue")
        Finally
            EndOperation()
        End Try
    End Function

    Private Sub SetVerifyStatus(message As String, isError As Boolean)
        VerifyStatus.ForeColor = If(isError, Color.FromArgb(195, 70, 30), Color.FromArgb(7, 90, 69))
        VerifyStatus.Text = message
    End Sub

    Private Sub BackButton_Click(sender As Object, e As EventArgs) Handles BackButton.Click
        ' Mirrors Back's visibility, so the handler cannot move away from the progress or finish
        ' pages.
        If _busy OrElse _step <= 0 OrElse _step >= 3 Then Exit Sub
        ShowStep(_step - 1)
    End Sub

    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        Using dialog = New FolderBrowserDialog() With {.Description = "Choose a new or empty folder for ZALSANOR", .ShowNewFolderButton = True}
            ' Only an existing folder is preselected in the dialog.
            If IO.Directory.Exists(InstallPathText.Text.Trim()) Then dialog.SelectedPath = InstallPathText.Text.Trim()
            If dialog.ShowDialog(Me) = DialogResult.OK Then InstallPathText.Text = dialog.SelectedPath
        End Using
    End Sub

    Private Async Function StartInstallationAsync() As Task
        ' The release is cleared by email edits and some failures, so the user is sent back to
        ' verify instead of installing without a manifest.
        If _release Is Nothing OrElse Not _api.IsVerified Then _challenge = "" : ShowStep(1) : SetVerifyStatus("Please verify your email before installation.", True) : Exit Function
        Dim root As String
        ' Checks the folder against the required size and returns the root to use; on error the
        ' user stays on page 2 with the message.
        Try : root = InstallationEngine.ValidateInstallPath(InstallPathText.Text, _total)
        Catch ex As Exception : OptionsStatus.Text = FriendlyError(ex) : Exit Function
        End Try
        ' Options are read on the UI thread before the work moves to the thread pool.
        Dim desktop = DesktopCheck.Checked, startMenu = StartMenuCheck.Checked
        OptionsStatus.Text = ""
        Dim cancel = BeginOperation(True)
        FileProgress.Value = 0 : OverallProgress.Value = 0 : FilePercentLabel.Text = "0%" : OverallPercentLabel.Text = "0%"
        CurrentFileTitle.Text = "Preparing files…" : CurrentFileDetail.Text = "Connecting to Larkspur Software" : TransferSummary.Text = "0 MB downloaded"
        ShowStep(3) : StartHero()
        ' Created on the UI thread, so reports from the worker run UpdateProgress back on that
        ' thread.
        Dim progress As New Progress(Of InstallProgress)(AddressOf UpdateProgress)
        Try
            ' The install runs on the thread pool and returns the path of the installed
            ' executable.
            _installedExe = Await Task.Run(Function() InstallationEngine.InstallAsync(_api, _release, root, progress, cancel), cancel)
            ' Shortcut failures become warnings on the finish page rather than failing an install
            ' that already completed.
            Dim warnings As New List(Of String)()
            If desktop Then
                Try : ShortcutService.CreateShortcut(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), _installedExe) : Catch ex As Exception : warnings.Add("Desktop shortcut could not be created.") : End Try
            End If
            If startMenu Then
                Try : ShortcutService.CreateShortcut(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Programs), "Larkspur Software"), _installedExe) : Catch ex As Exception : warnings.Add("Start menu shortcut could not be created.") : End Try
            End If
            FileProgress.Value = 100 : OverallProgress.Value = 100
            CompleteVersion.Text = "Installed version " & _release.Version
            CompletePath.Text = IO.Path.GetDirectoryName(_installedExe)
            CompleteWarning.Text = String.Join(" ", warnings)
            ShowStep(4)
        Catch ex As OperationCanceledException
            ShowStep(2)
            ' Cancellation the user did not request is reported as a download timeout.
            OptionsStatus.Text = If(cancel.IsCancellationRequested, "Installation cancelled. No application files were installed.", "A download timed out. You can try again.")
        Catch ex As Exception
            ' A lost verification during the install sends the user back to page 1 to request a
            ' new code.
            If Not _api.IsVerified Then
                _challenge = "" : _release = Nothing : ShowStep(1) : SetVerifyStatus("Your verification session ended. Send a new code to continue.", True)
            Else
                ShowStep(2) : OptionsStatus.Text = FriendlyError(ex) & " No application files were installed."
            End If
        Finally
            EndOperation()
        End Try
    End Function

    Private Sub UpdateProgress(value As InstallProgress)
        ' Progress posts reports asynchronously, so some can arrive after the page changed or the
        ' form closed; those are dropped.
        If IsDisposed OrElse _step <> 3 Then Exit Sub
        CurrentFileTitle.Text = value.Title : CurrentFileDetail.Text = value.Detail
        ' Clamped because ProgressBar rejects values outside 0 to 100; 105 shows as 100 and -3 as
        ' 0.
        FileProgress.Value = Math.Max(0, Math.Min(100, value.FilePercent)) : OverallProgress.Value = Math.Max(0, Math.Min(100, value.OverallPercent))
        FilePercentLabel.Text = CStr(FileProgress.Value) & "%" : OverallPercentLabel.Text = CStr(OverallProgress.Value) & "%"
        TransferSummary.Text = $"{FormatBytes(value.BytesDone)} of {FormatBytes(value.TotalBytes)} downloaded"
    End Sub

    Private Sub StartHero()
        _heroTick = 0 : HeroFallbackPanel.Visible = True : HeroTimer.Start()
    End Sub

    Private Sub HeroTimer_Tick(sender As Object, e As EventArgs) Handles HeroTimer.Tick
        _heroTick = (_heroTick + 1) Mod 40
        ' Forty ticks make one sine period, so pulse ranges from 0 to 24: tick 10 gives 24 and
        ' tick 30 gives 0, moving green between 90 and 114.
        Dim pulse = CInt(12 * (1 + Math.Sin(_heroTick * Math.PI / 20)))
        HeroFallbackMark.BackColor = Color.FromArgb(7, 90 + pulse, 69 + pulse)
    End Sub

    ''' <summary>
    ''' Only exception types whose messages are worded for users are shown as they are; other
    ''' failures get a generic sentence.
    ''' </summary>
    Private Shared Function FriendlyError(ex As Exception) As String
        If TypeOf ex Is UnauthorizedAccessException Then Return "Windows denied access to this folder. Choose a writable location or run setup with appropriate permissions."
        If TypeOf ex Is Net.Http.HttpRequestException Then Return "Could not connect to the installation service. Check your internet connection and try again."
        If TypeOf ex Is InstallerServiceException OrElse TypeOf ex Is IO.InvalidDataException OrElse TypeOf ex Is IO.IOException OrElse TypeOf ex Is InvalidOperationException Then Return ex.Message
        Return "Setup could not complete this operation. Please try again or contact Larkspur Software."
    End Function

    Private Shared Function FormatBytes(value As Long) As String
        ' Sizes of 1 GiB or more show in GB, others in MB: 1610612736 gives "1.50 GB" and
        ' 524288000 gives "500.0 MB".
        If value >= 1073741824 Then Return (value / 1073741824.0).ToString("N2") & " GB"
        Return (value / 1048576.0).ToString("N1") & " MB"
    End Function

    Private Sub CancelButtonControl_Click(sender As Object, e As EventArgs) Handles CancelButtonControl.Click
        If _busy Then
            If _installing AndAlso MessageBox.Show(Me, "Cancel installation? Downloaded temporary files will be removed.", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
            ' This only signals the token; the running method's Finally calls EndOperation to
            ' reset the state.
            _operation?.Cancel()
        Else : Close()
        End If
    End Sub

    Private Sub InstallerFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not _busy Then Exit Sub
        ' The form stays open while busy. The first confirmed request cancels the operation, and
        ' later close attempts are ignored until EndOperation closes the form. If the operation
        ' ended while the question was open, the confirmed close goes ahead at once.
        e.Cancel = True
        If _closeRequested Then Exit Sub
        If MessageBox.Show(Me, "Cancel the current operation and close setup?", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' If the operation ended while the question was open, _busy is False, so no deferred
            ' close is recorded and _operation may already be Nothing.
            _closeRequested = _busy : e.Cancel = _busy : _operation?.Cancel()
        End If
    End Sub

    Private Sub InstallerFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' FormClosing keeps the form open while busy, so the client is disposed only after the
        ' form has closed.
        _api.Dispose()
    End Sub
End Class
