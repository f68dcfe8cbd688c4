Imports System.Collections.Concurrent
Imports System.Net
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' Drives the wizard under Xvfb against the installer service stand-in.
''' </summary>
Public Class InstallerFrmTests
    ' Mono posts every await of a form to the thread that first made a WindowsFormsSynchronizationContext,
    ' so all forms of these tests live on one thread of their own.
    Private Shared ReadOnly FormThreadWork As New BlockingCollection(Of Action)()

    ''' <summary>
    ''' Starts one background STA thread that installs a WindowsFormsSynchronizationContext and then
    ''' runs queued work in order. Because the thread is a background thread, it doesn't keep the
    ''' test process alive.
    ''' </summary>
    Shared Sub New()
        Dim formThread As New Thread(
            Sub()
                SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                ' GetConsumingEnumerable blocks while the queue is empty. Nothing ever completes
                ' the collection, so this loop serves every test for the life of the process.
                For Each work In FormThreadWork.GetConsumingEnumerable()
                    work()
                Next
            End Sub) With {.IsBackground = True}
        formThread.SetApartmentState(ApartmentState.STA)
        formThread.Start()
    End Sub

    ''' <summary>
    ''' Runs a test on the form thread and blocks the caller until it ends. The form is shown first.
    ''' Afterwards Cancel must close and dispose it, and that is asserted too.
    ''' </summary>
    Private Shared Sub WithForm(test As Action(Of InstallerFrm))
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            FormThreadWork.Add(
                Sub()
                    Dim form As New InstallerFrm()
                    Try
                        form.Show()
                        test(form)
                        ' Cancel closes setup when nothing runs, and closing disposes the form's client.
                        form.CancelButtonControl.PerformClick()
                        Assert.True(form.IsDisposed)
                    Catch ex As Exception
                        ' The exception is captured rather than let through. An exception escaping
                        ' work() would end the form thread's loop, and every later test would
                        ' hang.
                        failure = ExceptionDispatchInfo.Capture(ex)
                    Finally
                        form.Dispose()
                        done.Set()
                    End Try
                End Sub)
            done.Wait()
        End Using
        ' The failure is rethrown on the test thread with its original stack, so xUnit reports the
        ' real cause.
        failure?.Throw()
    End Sub

    ''' <summary>
    ''' Polls for up to 30 seconds. DoEvents pumps messages so the form's awaits, posted to this
    ''' same thread, can resume. The final Assert shows the actual text if the wait timed out.
    ''' </summary>
    Private Shared Sub WaitFor(label As Label, text As String)
        Dim clock = Stopwatch.StartNew()
        While label.Text <> text AndAlso clock.Elapsed < TimeSpan.FromSeconds(30)
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Assert.Equal(text, label.Text)
    End Sub

    Private Shared Sub SendCode(form As InstallerFrm, email As String)
        form.EmailText.Text = email
        form.SendCodeButton.PerformClick()
        WaitFor(form.VerifyStatus, "Code sent. Check your inbox or junk folder.")
    End Sub

    <Fact>
    Public Sub SetupVerifiesTheEmailAndShowsTheLatestRelease()
        WithForm(
            Sub(form)
                Assert.True(form.Page1.Visible)
                form.NextButton.PerformClick()
                Assert.True(form.Page2.Visible)
                form.BackButton.PerformClick()
                Assert.True(form.Page1.Visible)
                form.NextButton.PerformClick()
                form.EmailText.Text = "not an address"
                form.SendCodeButton.PerformClick()
                ' A malformed address is refused at once, without a request, so no wait is needed.
                Assert.Equal("Enter a valid email address.", form.VerifyStatus.Text)
                Dim email = NewEmail()
                SendCode(form, email)
                form.CodeText.Text = CodeFor(email)
                form.NextButton.PerformClick()
                WaitFor(form.VerifyStatus, "Email verified successfully.")
                Assert.True(form.Page3.Visible)
                Assert.Equal("ZALSANOR 3.1.0", form.VersionLabel.Text)
                Assert.Contains("2 files  •  0.0 MB required", form.SizeLabel.Text)
                form.InstallPathText.Text = ""
                form.NextButton.PerformClick()
                ' Clearing the path makes Next refuse with this message.
                Assert.Equal("Choose an absolute folder on a local Windows drive.", form.OptionsStatus.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub NextNeedsACurrentCodeForTheAddress()
        WithForm(
            Sub(form)
                form.NextButton.PerformClick()
                Dim email = NewEmail()
                SendCode(form, email)
                ' Picks a six-digit code that is surely wrong: 111111 when the real code happens
                ' to be 000000, otherwise 000000.
                form.CodeText.Text = If(CodeFor(email) = "000000", "111111", "000000")
                form.NextButton.PerformClick()
                WaitFor(form.VerifyStatus, "The verification code is not valid. Check the code or send a new one.")
                Assert.False(form.NextButton.Enabled)
                ' Sending a new code for the same address enables Next again. Changing the address
                ' then disables it and restores the button's text.
                SendCode(form, email)
                Assert.True(form.NextButton.Enabled)
                form.EmailText.Text = NewEmail()
                Assert.False(form.NextButton.Enabled)
                Assert.Equal("Send code", form.SendCodeButton.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelStopsTheCodeBeingSent()
        WithForm(
            Sub(form)
                form.NextButton.PerformClick()
                form.EmailText.Text = NewEmail()
                form.SendCodeButton.PerformClick()
                ' Cancel is clicked straight after the send, while the request is still pending,
                ' so the status must report the cancellation.
                form.CancelButtonControl.PerformClick()
                WaitFor(form.VerifyStatus, "Request cancelled.")
                Assert.True(form.SendCodeButton.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClosingAsksWhileBusyAndClosesOnceConfirmed()
        WithForm(
            Sub(form)
                form.NextButton.PerformClick()
                form.EmailText.Text = NewEmail()
                form.SendCodeButton.PerformClick()
                ' The code is sent while the question is open; Yes is answered after that.
                Using answer As New Windows.Forms.Timer() With {.Interval = 20}
                    AddHandler answer.Tick,
                        Sub()
                            If form.VerifyStatus.Text <> "Code sent. Check your inbox or junk folder." Then Exit Sub
                            Dim question = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(open) open IsNot form)
                            question?.Controls.OfType(Of Button)().First(Function(button) button.Text = "Yes").PerformClick()
                        End Sub
                    answer.Start()
                    ' Close only returns once the question has been answered, because the question
                    ' runs modally inside it.
                    form.Close()
                End Using
                Assert.True(form.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Async Function TheManifestNeedsAVerifiedClient() As Task
        Using api As New InstallerApiClient()
            Dim refused = Await Assert.ThrowsAsync(Of InstallerServiceException)(Function() api.GetManifestAsync(CancellationToken.None))
            Assert.Equal(HttpStatusCode.Unauthorized, refused.Status)
            Assert.Equal("Your verification has expired. Send a new code.", refused.Message)
        End Using
    End Function
End Class
