Imports System.Diagnostics

''' <summary>Jobs 1 to 3 and 9: the start, the first start's configuration, About.</summary>
Public Class StartTests

    ''' <summary>Types into the focused window of the display, as a user does.</summary>
    Private Shared Sub Keys(ParamArray arguments() As String)
        ' Runs xdotool with the arguments joined by spaces, and kills it after 30 seconds, so a
        ' window that never appears cannot hang the test.
        Dim xdotool As Process = Process.Start("xdotool", String.Join(" ", arguments))
        If Not xdotool.WaitForExit(30000) Then xdotool.Kill()
    End Sub

    <Fact>
    Public Sub FirstStartSavesTheConfigurationThatTheFormReadsBack()
        ' CodeBase=-1, together with an empty log path and an empty admin user name, makes the
        ' copy open the configuration form on its first start.
        Dim copy As New ProgramCopy(Nothing, "CodeBase=-1", "LogFilePath=", "AdminUserName=")
        Try
            copy.Start()
            Keys("search --sync --onlyvisible --name ""norleVan - Configuration"" windowfocus --sync")
            ' The pause lets the form settle before the keystrokes begin.
            Threading.Thread.Sleep(1000)
            ' Fields in order: LogFileName, LogFilePath, ... AdminUserName (8th), AdminPassword, DomainName.
            Keys("key Tab")
            Keys("type " & copy.LogFolder)
            ' Six tabs move from LogFilePath to AdminUserName.
            Keys("key Tab Tab Tab Tab Tab Tab")
            Keys("type scanadmin")
            Keys("key Tab")
            Keys("type s3cret!")
            Keys("key Tab")
            Keys("type CORP")
            Keys("key Return")
            ' The restart message, titled with the product's name.
            Keys("search --sync --onlyvisible --name ""^norleVan$"" windowfocus --sync key Return")
            Dim until As Date = Now.AddSeconds(20)
            ' Polls for up to 20 seconds until CodeBase becomes "0", which marks the configuration
            ' as saved.
            While copy.Setting("CodeBase") <> "0" AndAlso Now < until
                Threading.Thread.Sleep(200)
            End While
        Finally
            ' The wait runs even after a failure, so the copy can finish writing before everything
            ' is stopped.
            Threading.Thread.Sleep(3000)
            copy.StopAll()
        End Try

        Assert.Equal("0", copy.Setting("CodeBase"))
        Assert.Equal("scanadmin", copy.Setting("AdminUserName"))
        ' The password must not be stored as typed, yet the program must read back the typed value
        ' below.
        Assert.NotEqual("s3cret!", copy.Setting("AdminPassword"))
        Dim program As InsideProgram = InsideProgram.Create(copy)
        Assert.Equal(copy.LogFolder, program.Field("strLogFilePath"))
        Assert.Equal("scanadmin", program.Field("AdminUsername"))
        Assert.Equal("s3cret!", program.Field("Password"))
        Assert.Equal("CORP", program.Field("Domain"))
        Assert.Equal("norleVan.log", program.Field("strLogFile"))
        ' No size was typed, so 2048 is the value the program reads back.
        Assert.Equal(2048, program.Field("intMaxLogFileSize"))
    End Sub

    <Fact>
    Public Sub AboutShowsTheAssemblysTitleAndVersion()
        ' No service is given; the text is that of the dialog opened by the About menu item.
        Dim text As String = InsideProgram.Create(New ProgramCopy(Nothing)).DialogTextOf("AboutNorleVanToolStripMenuItem")
        Assert.Contains("About norleVan", text)
        Assert.Contains("Version " & GetType(versaAssetsClient).Assembly.GetName().Version.ToString(), text)
        Assert.Contains("Computer inventory agent", text)
    End Sub

End Class
