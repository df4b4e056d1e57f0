' Tests the About and Updates ribbon callbacks and the helpers behind them: the about dialog's
' version and trial text, product-key registration, reading the status answer, update checks,
' archive extraction and file-size formatting. Each test calls the add-in through a Session's
' Callback by name. Meanwhile a Dialogs scope scripts the forms and message boxes the callback
' opens and records the messages shown. Update tests serve a new temporary folder, filled by
' WriteUpdate and WriteZip, on the port named by the http_proxy environment variable. Each
' listener is stopped in a Finally so the port is free for the next test.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip
Imports Xunit

Public Class AboutTests
    <Fact>
    Public Sub AboutShowsTheVersionAndTheTrial()
        Dim session As New Session()
        Using dialogs As New Dialogs()
            ' The handler checks the three texts in one comparison, then presses Button1 to end
            ' the about dialog.
            dialogs.Expect(Of aboutDoc)(Sub(form)
                                            Assert.Equal({"Version 1.1", "Trial version.", "Enter Product Key..."}, {form.Version.Text, form.regLabel.Text, form.cmdSerial.Text})
                                            form.Button1.PerformClick()
                                        End Sub)
            session.Callback("about")
        End Using
    End Sub

    <Fact>
    Public Sub EveryProductKeyIsRefusedAndTheTrialStays()
        Dim session As New Session()
        Using dialogs As New Dialogs()
            dialogs.Expect(Of aboutDoc)(Sub(form)
                                            ' cmdSerial opens Registration, whose handler is
                                            ' queued next, before Button1 ends this form.
                                            form.cmdSerial.PerformClick()
                                            form.Button1.PerformClick()
                                        End Sub)
            dialogs.Expect(Of Registration)(Sub(form)
                                                ' Button2 submits the key, which is refused. The
                                                ' test expects exactly one message, the connection
                                                ' error, and the form is then closed by hand.
                                                form.txtKey.Text = "ABCD-1234-EFGH"
                                                form.Button2.PerformClick()
                                                form.Close()
                                            End Sub)
            session.Callback("about")
            Assert.Equal({"Could not connect to validation server. Make sure you are connected to the internet and try again. If the problem persists, contact us at www.product-help.example/support"}, dialogs.Messages)
        End Using
        ' Once the dialogs are done, the Demo setting must still be True: a refused key leaves the
        ' add-in in trial mode.
        Assert.True(Global.docI.My.MySettings.Default.Demo)
    End Sub

    <Fact>
    Public Sub PlimusStatusIsTheFirstStatusElement()
        Using registration As New Registration()
            ' Only the first status element counts, even when a later one differs. A document with
            ' no status element gives the text "null", and an empty element gives an empty string.
            Assert.Equal("SUCCESS", registration.getPlimusStatus("<r><key/><status>SUCCESS</status><status>ERROR_INVALIDKEY</status></r>"))
            Assert.Equal("null", registration.getPlimusStatus("<r><key>x</key></r>"))
            Assert.Equal("", registration.getPlimusStatus("<r><status></status></r>"))
        End Using
    End Sub

    ''' <summary>Serves the folder as the update server, on the port that http_proxy names.</summary>
    Private Shared Function StartUpdateServer(ByVal folder As String) As HttpListener
        ' The listener's port is the Port of the Uri parsed from http_proxy. The assertion stops
        ' the test early when the variable is unset.
        Dim proxy As String = Environment.GetEnvironmentVariable("http_proxy")
        Assert.False(String.IsNullOrEmpty(proxy), "tests/run sets http_proxy")
        Dim listener As HttpListener = UpdateServer.UpdateServer.Start(New Uri(proxy).Port)
        ' Serve loops until the listener stops, so it runs on a background thread that cannot keep
        ' the test process alive.
        Dim server As New Thread(Sub() UpdateServer.UpdateServer.Serve(listener, folder)) With {.IsBackground = True}
        server.Start()
        Return listener
    End Function

    Private Shared Function NewFolder() As String
        ' A GUID in N format, 32 hex digits without dashes, keeps each test's folder apart from
        ' the others.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "docI-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Private Shared Sub WriteUpdate(ByVal folder As String, ByVal version As String)
        ' The url's path is files/docInput.zip. The server looks only at the last path segment, so
        ' the zip is served from the folder root as docInput.zip.
        File.WriteAllText(Path.Combine(folder, "update.xml"), "<update><currentVersion>" & version & "</currentVersion><url>files/docInput.zip</url></update>")
    End Sub

    Private Shared Sub WriteZip(ByVal zipFile As String, ByVal ParamArray names As String())
        Using zipStream As New ZipOutputStream(File.Create(zipFile))
            For Each name In names
                zipStream.PutNextEntry(New ZipEntry(name))
                ' Each entry's content is its own name, so a test can read an extracted file and
                ' compare it with its entry path.
                Dim data As Byte() = Text.Encoding.UTF8.GetBytes(name)
                zipStream.Write(data, 0, data.Length)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub UpdatesSaysWhenThereIsNoneOrNoAnswer()
        Dim session As New Session()
        Dim folder As String = NewFolder()
        Dim listener As HttpListener = StartUpdateServer(folder)
        Try
            Using dialogs As New Dialogs()
                ' No update.xml exists yet, so the server answers 404 and the first message is the
                ' receive failure. Then update.xml names the running version, which gives the
                ' no-update message.
                session.Callback("updates")
                WriteUpdate(folder, New ApplicationServices.ApplicationBase().Info.Version.ToString())
                session.Callback("updates")
                Assert.Equal({"Unable to recieve update information. Please try again later", "No available update found"}, dialogs.Messages)
            End Using
        Finally
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ANewerVersionIsDownloadedAndExtractedBeforeTheSetupStep()
        Dim session As New Session()
        Dim folder As String = NewFolder()
        WriteUpdate(folder, "99.0.0.0")
        WriteZip(Path.Combine(folder, "docInput.zip"), "Setup.exe", "sub/readme.txt")
        ' The add-in extracts into the temp folder under docInput plus the version, beside a .zip
        ' of the same name. Leftovers from an earlier run are removed first.
        Dim target As String = Path.GetTempPath() & "docInput99.0.0.0"
        If Directory.Exists(target) Then Directory.Delete(target, True)
        Dim listener As HttpListener = StartUpdateServer(folder)
        Try
            Using dialogs As New Dialogs()
                ' OK is the answer to the download question.
                dialogs.Answer(DialogResult.OK)
                session.Callback("updates")
                Assert.Equal("A new version of .docInput is available, download now?", dialogs.Messages(0))
                ' The setup step needs Windows; its error handling reports what fails here.
                Assert.Equal(2, dialogs.Messages.Count)
            End Using
        Finally
            listener.Stop()
        End Try
        ' Nested entries keep their folders, and a docInput.bat that names Setup.exe is written
        ' next to them.
        Assert.Equal("sub/readme.txt", File.ReadAllText(Path.Combine(target, "sub", "readme.txt")))
        Assert.Contains("Setup.exe", File.ReadAllText(Path.Combine(target, "docInput.bat")))
        Directory.Delete(target, True)
        File.Delete(target & ".zip")
    End Sub

    <Fact>
    Public Sub AnUpdateSentWithoutItsLengthIsDownloadedToo()
        Dim session As New Session()
        Dim folder As String = NewFolder()
        WriteUpdate(folder, "98.0.0.0")
        WriteZip(Path.Combine(folder, "docInput.zip"), "Setup.exe")
        Dim target As String = Path.GetTempPath() & "docInput98.0.0.0"
        If Directory.Exists(target) Then Directory.Delete(target, True)
        ' A server that sends its answers in chunks, with no Content-Length.
        Dim listener As New HttpListener()
        ' Same port as StartUpdateServer, but SendChunked leaves out Content-Length, so the
        ' download must not depend on a known length.
        listener.Prefixes.Add("http://*:" & New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port & "/")
        listener.Start()
        Dim server As New Thread(Sub()
                                     Try
                                         ' The loop ends only when Stop makes GetContext throw
                                         ' HttpListenerException. That exception is swallowed, so
                                         ' the thread ends quietly.
                                         Do
                                             Dim context As HttpListenerContext = listener.GetContext()
                                             Dim data As Byte() = File.ReadAllBytes(Path.Combine(folder, Path.GetFileName(context.Request.Url.AbsolutePath)))
                                             context.Response.SendChunked = True
                                             context.Response.OutputStream.Write(data, 0, data.Length)
                                             context.Response.Close()
                                         Loop
                                     Catch ex As HttpListenerException
                                     End Try
                                 End Sub) With {.IsBackground = True}
        server.Start()
        Try
            Using dialogs As New Dialogs()
                dialogs.Answer(DialogResult.OK)
                session.Callback("updates")
                ' Success here means no download-error message, then the extracted Setup.exe on
                ' disk.
                Assert.DoesNotContain(dialogs.Messages, Function(message) message.StartsWith("An error has occured during download"))
            End Using
        Finally
            listener.Stop()
        End Try
        Assert.True(File.Exists(Path.Combine(target, "Setup.exe")))
        Directory.Delete(target, True)
        File.Delete(target & ".zip")
    End Sub

    <Fact>
    Public Sub ExtractArchiveWritesNestedEntriesAndSkipsOnesThatLeaveTheFolder()
        Dim folder As String = NewFolder()
        Dim zipFile As String = Path.Combine(folder, "update.zip")
        ' The ../ entry would land beside out, in the folder itself. The last assertion checks
        ' that it was skipped.
        WriteZip(zipFile, "a.txt", "sub/deeper/b.txt", "../escaped.txt")
        zip.ExtractArchive(zipFile, Path.Combine(folder, "out"))
        Assert.Equal("sub/deeper/b.txt", File.ReadAllText(Path.Combine(folder, "out", "sub", "deeper", "b.txt")))
        Assert.True(File.Exists(Path.Combine(folder, "out", "a.txt")))
        Assert.False(File.Exists(Path.Combine(folder, "escaped.txt")))
    End Sub

    <Fact>
    Public Sub FileSizesReadInBytesKilobytesMegabytesAndGigabytes()
        Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' Invariant culture fixes the decimal point, so the expected strings hold on any machine.
        ' The old culture is restored in Finally.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Try
            ' 1023 stays below 1024 and is shown in whole bytes. 1536 is 1536/1024 = 1.5 KB, shown
            ' with two decimals as 1.50KB. In the same way, 1536 × 1024 × 1024 gives 1.50GB.
            Assert.Equal({"1023 bytes", "1.50KB", "2.00MB", "1.50GB"},
                         {updateForm.FormatFileSize(1023), updateForm.FormatFileSize(1536), updateForm.FormatFileSize(2 * 1024 * 1024), updateForm.FormatFileSize(1536L * 1024 * 1024)})
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class
