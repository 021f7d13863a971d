Imports System.Diagnostics

''' <summary>Jobs 6, 7, 8, 11, 13 and 14: cancel, silent scan, tray, log file, error e-mail, installer.</summary>
Public Class RunTests

    <Fact>
    Public Sub SilentScansExitAndEachStartsANewLogKeepingThePrevious()
        Using service As New Service()
            Dim copy As New ProgramCopy(service)
            copy.Environment("WMI_REPOSITORY") = Repository()
            Dim first As String = copy.RunSilently()
            ' The duration is written as hh:mm:ss, so this prefix holds only for a scan shorter
            ' than ten seconds.
            Assert.Contains("Total Scan Duration: " & vbTab & "00:00:0", first)
            Dim second As String = copy.RunSilently()
            ' The second run leaves the first run's log in norleVan.bak unchanged before writing
            ' its own.
            Assert.Equal(first, File.ReadAllText(Path.Combine(copy.LogFolder, "norleVan.bak")))
            ' Splitting on the marker gives one piece more than its occurrences, so the new log
            ' must hold exactly one start.
            Assert.Equal(1, second.Split({"Starting ----"}, StringSplitOptions.None).Length - 1)
        End Using

        ' A log folder that does not exist must not keep a silent start from exiting; its exit
        ' code is not checked.
        Dim missingFolder As New ProgramCopy(Nothing, "LogFilePath=/nonexistent/norleVan")
        Assert.True(missingFolder.Start("/S").WaitForExit(30000), "a silent start with a missing log folder did not exit")
    End Sub

    <Fact>
    Public Sub CancelStopsTheScan()
        ' Inside the test the program's proxy has the address that it was built with.
        Using service As New Service("Url=" & Global.norleVan.My.MySettings.Default.AssetsWebService)
            Dim copy As New ProgramCopy(service)
            ' Many products keep the scan busy long enough to be cancelled.
            copy.Environment("WMI_REPOSITORY") = Repository(
                Sub(computer)
                    Dim product As XElement = Instance(computer, "Win32_Product")
                    ' Copies of the one product instance are added beside it, giving 301 products
                    ' in the repository.
                    For i As Integer = 1 To 300
                        Dim other As New XElement(product)
                        SetProperty(other, "Name", "Product " & i)
                        product.Parent.Add(other)
                    Next
                End Sub)
            ' The form runs in this process rather than a started one, so copy.Environment never
            ' reaches it and the variable is set on this process for the scan to find the
            ' repository.
            System.Environment.SetEnvironmentVariable("WMI_REPOSITORY", copy.Environment("WMI_REPOSITORY"))
            Dim program As InsideProgram = InsideProgram.Create(copy)
            program.Show()
            program.OnFormThread("btnStart.PerformClick")
            ' The same button starts and cancels, and its text shows which it will do next.
            Assert.Equal("Cancel", program.OnFormThread("btnStart.Text"))
            Threading.Thread.Sleep(500)
            program.OnFormThread("btnStart.PerformClick")

            Assert.Equal("Start", program.OnFormThread("btnStart.Text"))
            Dim text As String = CStr(program.OnFormThread("txtEventLog.Text"))
            Assert.Contains("Scan cancelled by user!", text)
            Assert.Contains("Total Computers Scanned:", text)
            ' The scan goes on to its next message, so the calls that it is making are still answered,
            ' each saved by the stand-in: the records are counted once it has ended.
            Assert.True(program.ScanEnded(10000), "the scan went on after Cancel")
            ' Counted only after the scan thread has ended, then counted again three seconds later
            ' to show that nothing more arrives.
            Dim saved As Integer = service.Records("SoftwareProduct").Count
            Threading.Thread.Sleep(3000)
            Assert.Equal(saved, service.Records("SoftwareProduct").Count)
            ' Fewer than 300 saved products shows that the scan stopped before it reached the last
            ' copies.
            Assert.True(saved < 300)
        End Using

        ' A Cancel while the scan waits on a service that does not answer ends the scan there.
        Dim silent As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, New Uri(Global.norleVan.My.MySettings.Default.AssetsWebService).Port)
        ' The listener accepts connections on the port of the program's built-in service address
        ' but never answers, so the program's call waits.
        silent.Start()
        Try
            ' With no service given, the copy keeps the built-in address, which is the silent
            ' listener's.
            Dim waiting As InsideProgram = InsideProgram.Create(New ProgramCopy(Nothing))
            waiting.Show()
            waiting.OnFormThread("btnStart.PerformClick")
            Dim accepted As Task(Of Net.Sockets.TcpClient) = silent.AcceptTcpClientAsync()
            Assert.True(accepted.Wait(30000), "the scan did not call the service")
            ' The accepted connection stays open until Cancel has been tried, so the program's
            ' request is never answered.
            Using connection As Net.Sockets.TcpClient = accepted.Result
                Threading.Thread.Sleep(500)
                waiting.OnFormThread("btnStart.PerformClick")
                Assert.True(waiting.ScanEnded(10000), "the scan went on waiting after Cancel")
            End Using
        Finally
            silent.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ClickOnTheTrayIconRestoresTheHiddenWindow()
        ' Mono does not report a minimized window back from X, so the window is hidden as a silent
        ' start and the Resize handler hide it, with the tray icon showing.
        Dim program As InsideProgram = InsideProgram.Create(New ProgramCopy(Nothing))
        program.Show()
        ' OnFormThread picks a method by name and argument count, so the property's setter is
        ' called as a method with one argument.
        program.OnFormThread("set_Visible", False)
        program.OnFormThread("UpdateNotifyText", "norleVan", "norleVan sleeping...", ToolTipIcon.Info)
        Assert.True(CBool(program.OnFormThread("NotifyIcon1.Visible")))

        ' The click handler is invoked directly, with Nothing for its sender and its event
        ' arguments.
        program.OnFormThread("NotifyIcon1_MouseClick", Nothing, Nothing)
        Assert.True(CBool(program.OnFormThread("Visible")))
        Assert.Equal(FormWindowState.Normal, program.OnFormThread("WindowState"))
        Assert.False(CBool(program.OnFormThread("NotifyIcon1.Visible")))
    End Sub

    <Fact>
    Public Sub InstallerWritesTheSettingsThatTheProgramReadsBack()
        Dim copy As New ProgramCopy(Nothing)
        Dim installUtil As String = Path.Combine(Root, "stubs", "InstallUtil", "bin", New DirectoryInfo(ProgramFolder).Parent.Name, "net48", "installutil.exe")
        Dim arguments As String = """" & installUtil & """ /Username=setupadmin /Password=Pa55word /LogFilePath=" & copy.LogFolder & " /MaxLogFileSize=512 /SMTPServer=mail.example.com /SMTPPort=2525 /EmailFrom=agent@example.com /EmailTo=admin@example.com norleVan.exe"
        ' Run in the copy's folder with norleVan.exe as its last argument, the installer works on
        ' that copy.
        Process.Start(New ProcessStartInfo("mono", arguments) With {.UseShellExecute = False, .WorkingDirectory = copy.Folder}).WaitForExit()

        ' The password is not stored as given in the .config, yet the program's field reads it
        ' back as Pa55word.
        Assert.NotEqual("Pa55word", copy.Setting("AdminPassword"))
        Dim program As InsideProgram = InsideProgram.Create(copy)
        Assert.Equal("setupadmin", program.Field("AdminUsername"))
        Assert.Equal("Pa55word", program.Field("Password"))
        ' No domain was passed, and the program's field holds the current user's domain.
        Assert.Equal(System.Environment.UserDomainName, program.Field("Domain"))
        Assert.Equal(copy.LogFolder, program.Field("strLogFilePath"))
        Assert.Equal(512, program.Field("intMaxLogFileSize"))
        Assert.Equal("mail.example.com", program.Field("strSMTPServer"))
        Assert.Equal(2525, program.Field("intSMTPPort"))
        Assert.Equal("agent@example.com", program.Field("strEmailFrom"))
        Assert.Equal("admin@example.com", program.Field("strEmailTo"))
    End Sub

    <Fact>
    Public Sub CriticalErrorSendsOneEmail()
        Dim port As Integer = FreePort()
        ' Python's smtpd DebuggingServer prints each message it receives to standard output, and
        ' -u keeps that output unbuffered.
        Dim receiver As Process = Process.Start(New ProcessStartInfo("python3", "-u -m smtpd -n -c DebuggingServer localhost:" & port) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Try
            Threading.Thread.Sleep(1500)
            ' No service listens at the program's address, so its first call fails the scan.
            Dim copy As New ProgramCopy(Nothing, "SendEmailOnError=1", "SMTPServer=localhost", "SMTPPort=" & port, "EmailFrom=agent@example.com", "EmailTo=admin@example.com", "EmailSubject=norleVan error")
            copy.Environment("WMI_REPOSITORY") = Repository()
            Dim config As XDocument = XDocument.Load(copy.ConfigFile)
            ' Single needs the .config to hold exactly one setting element; a free port leaves
            ' nothing to answer the program's first call.
            config.Descendants("setting").Single().Element("value").Value = "http://localhost:" & FreePort() & "/AssetsWebService.asmx"
            config.Save(copy.ConfigFile)
            Assert.Contains("Unhandled critical error", copy.RunSilently())
            ' Leaves time for the e-mail to reach the receiver before it is killed.
            Threading.Thread.Sleep(1000)
        Finally
            ' Killing the receiver ends its output, which ReadToEnd below needs in order to
            ' return.
            receiver.Kill()
        End Try
        Dim received As String = receiver.StandardOutput.ReadToEnd()
        ' Counting the subject line shows that exactly one e-mail was received.
        Assert.Equal(1, received.Split({"Subject: norleVan error"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("Scanning stopped - Unhandled critical error", received)
        Assert.Contains("To: admin@example.com", received)
    End Sub

End Class
