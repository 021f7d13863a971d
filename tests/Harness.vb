Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the built program and its stand-ins as their users run them: each test gets a copy of the
''' program with its own .config in a temp folder, a repository for the WMI stand-in and, where it
''' needs one, the web service stand-in on a free port of localhost.
''' </summary>
Public Module Harness

    Public ReadOnly Root As String = FindRoot(AppDomain.CurrentDomain.BaseDirectory)
    Private ReadOnly BuildConfiguration As String = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)).Parent.Name
    Public ReadOnly ProgramFolder As String = Path.Combine(Root, "src", "bin", BuildConfiguration, "net48")
    ''' <summary>The registry of every run (MONO_REGISTRY_PATH), written once: see WriteRegistry.</summary>
    Public ReadOnly RegistryFolder As String = NewFolder()
    ''' <summary>The install folder of the registry's product, holding an .exe and a .dll.</summary>
    Public ReadOnly InstallFolder As String = NewFolder()

    Sub New()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", RegistryFolder)
        WriteRegistry()
    End Sub

    Private Function FindRoot(folder As String) As String
        While Not File.Exists(Path.Combine(folder, "src", "norleVan.vbproj"))
            folder = Path.GetDirectoryName(folder.TrimEnd("/"c, "\"c))
        End While
        Return folder
    End Function

    Public Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "norleVan-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Public Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    ''' <summary>
    ''' Local software in the Uninstall key (one product with an install folder, one update of it
    ''' named by ParentKeyName), a local printer, and the host of this "virtual machine".
    ''' </summary>
    Private Sub WriteRegistry()
        File.Copy(Path.Combine(ProgramFolder, "norleVan.exe"), Path.Combine(InstallFolder, "regapp.exe"))
        File.Copy(Path.Combine(ProgramFolder, "System.Management.dll"), Path.Combine(InstallFolder, "regapp.dll"))
        File.WriteAllText(Path.Combine(InstallFolder, "readme.txt"), "not a program file")
        Dim uninstall As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\"
        SetValues(uninstall & "RegApp", "DisplayName", "Registry App", "DisplayVersion", "2.1", "Publisher", "Registry Corp", "InstallLocation", InstallFolder)
        SetValues(uninstall & "KB1", "DisplayName", "Hotfix for Registry App (KB1)", "ParentKeyName", "RegApp")
        SetValues("SYSTEM\CurrentControlSet\Control\Print\Printers\Office Printer", "Port", "IP_192.0.2.50")
        SetValues("SYSTEM\CurrentControlSet\Control\Print\Printers\Office Printer\DsSpooler", "printerName", "Office Printer")
        SetValues("SYSTEM\CurrentControlSet\Control\Print\Printers\Office Printer\PrinterDriverData", "driverName", "Sample PCL6")
        SetValues("SOFTWARE\Microsoft\Virtual Machine\Guest\Parameters", "PhysicalHostName", "HOST-01")
    End Sub

    ''' <summary>Writes name and value pairs into a key of LocalMachine; Mono stores it when it is closed.</summary>
    Private Sub SetValues(keyPath As String, ParamArray namesAndValues() As String)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(keyPath)
            For i As Integer = 0 To namesAndValues.Length - 1 Step 2
                key.SetValue(namesAndValues(i), namesAndValues(i + 1))
            Next
        End Using
    End Sub

    ''' <summary>A repository holding the sample computer of stubs/wmi, changed by the test.</summary>
    Public Function Repository(Optional change As Action(Of XElement) = Nothing) As String
        Dim folder As String = NewFolder()
        Dim computer As XElement = XElement.Load(Path.Combine(Root, "stubs", "wmi", "localhost.xml"))
        If change IsNot Nothing Then change(computer)
        computer.Save(Path.Combine(folder, "localhost.xml"))
        Return folder
    End Function

    ''' <summary>Adds another computer, OTHER-PC (also 127.0.0.2), to a repository.</summary>
    Public Sub AddOtherComputer(repositoryFolder As String)
        Dim computer As XElement = XElement.Load(Path.Combine(Root, "stubs", "wmi", "localhost.xml"))
        computer.SetAttributeValue("names", "OTHER-PC, 127.0.0.2")
        SetProperty(Instance(computer, "Win32_BIOS"), "SerialNumber", "SN-OTHER-0002")
        SetProperty(Instance(computer, "Win32_OperatingSystem"), "CSName", "OTHER-PC")
        SetProperty(Instance(computer, "Win32_Product"), "InstallLocation", "C:\Program Files\Sample Office")
        computer.Save(Path.Combine(repositoryFolder, "other.xml"))
    End Sub

    ''' <summary>An instance of a class in the sample's root\cimv2 (or the namespace given).</summary>
    Public Function Instance(computer As XElement, className As String, Optional ns As String = "root\cimv2") As XElement
        Return computer.Elements("namespace").First(Function(n) n.@name = ns).Elements("instance").First(Function(i) i.@class = className)
    End Function

    Public Sub SetProperty(instance As XElement, name As String, value As String)
        instance.Elements("property").First(Function(p) p.@name = name).SetAttributeValue("value", value)
    End Sub

End Module

''' <summary>The web service stand-in, started on a free port of localhost and stopped on Dispose.</summary>
Public Class Service
    Implements IDisposable

    Public ReadOnly Url As String
    Public ReadOnly DataFile As String = Path.Combine(NewFolder(), "records.xml")
    Private ReadOnly process As Process

    ''' <summary>Settings as Key=value; the address is a free port's unless Url= is given.</summary>
    Public Sub New(ParamArray settings() As String)
        Url = If(settings.FirstOrDefault(Function(s) s.StartsWith("Url="))?.Substring(4), "http://localhost:" & FreePort() & "/AssetsWebService.asmx")
        Dim exe As String = Path.Combine(Root, "stubs", "AssetsWebService", "bin", New DirectoryInfo(ProgramFolder).Parent.Name, "net48", "AssetsWebService.exe")
        process = Diagnostics.Process.Start(New ProcessStartInfo("mono", """" & exe & """ Url=" & Url & " DataFile=" & DataFile & " " & String.Join(" ", settings)) With {.UseShellExecute = False})
        Dim until As Date = Now.AddSeconds(30)
        Do
            Try
                Using client As New TcpClient("localhost", New Uri(Url).Port)
                End Using
                Exit Do
            Catch ex As SocketException
                If Now > until Then Throw
                Threading.Thread.Sleep(200)
            End Try
        Loop
    End Sub

    ''' <summary>The program's own proxy, pointed at the stand-in.</summary>
    Public Function Proxy() As versaAssetsWebService.AssetsWebService
        Return New versaAssetsWebService.AssetsWebService With {.Url = Url}
    End Function

    Public Function Records(kind As String) As List(Of XElement)
        Return XElement.Load(DataFile).Elements(kind).ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        process.Kill()
        process.WaitForExit()
    End Sub

End Class

''' <summary>A copy of the built program in a temp folder, with its own .config.</summary>
Public Class ProgramCopy

    Public ReadOnly Folder As String = NewFolder()
    Public ReadOnly LogFolder As String = Path.Combine(Folder, "logs")
    Public ReadOnly Environment As New Dictionary(Of String, String) From {{"MONO_IOMAP", "all"}, {"MONO_REGISTRY_PATH", RegistryFolder}, {"PATH", Path.Combine(Root, "stubs", "bin") & ":" & System.Environment.GetEnvironmentVariable("PATH")}}

    ''' <summary>Settings as Key=value; CodeBase 0, the log folder and an admin name unless given.</summary>
    Public Sub New(service As Service, ParamArray settings() As String)
        For Each file As String In Directory.GetFiles(ProgramFolder)
            IO.File.Copy(file, Path.Combine(Folder, Path.GetFileName(file)))
        Next
        Directory.CreateDirectory(LogFolder)
        Dim config As XDocument = XDocument.Load(ConfigFile)
        For Each pair As String In {"CodeBase=0", "LogFilePath=" & LogFolder, "AdminUserName=admin"}.Concat(settings)
            Dim parts() As String = pair.Split({"="c}, 2)
            config.Descendants("add").First(Function(a) a.@key = parts(0)).SetAttributeValue("value", parts(1))
        Next
        If service IsNot Nothing Then config.Descendants("setting").First(Function(s) s.@name = "AssetsWebService").Element("value").Value = service.Url
        config.Save(ConfigFile)
    End Sub

    Public ReadOnly Property ConfigFile As String
        Get
            Return Path.Combine(Folder, "norleVan.exe.config")
        End Get
    End Property

    Public Function Setting(key As String) As String
        Return XDocument.Load(ConfigFile).Descendants("add").First(Function(a) a.@key = key).@value
    End Function

    Public Function Start(Optional arguments As String = "") As Process
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(Folder, "norleVan.exe") & """ " & arguments) With {.UseShellExecute = False, .WorkingDirectory = Folder}
        For Each pair In Environment
            info.EnvironmentVariables(pair.Key) = pair.Value
        Next
        Return Process.Start(info)
    End Function

    ''' <summary>Runs norleVan.exe /S and returns its log once it has exited with 0.</summary>
    Public Function RunSilently() As String
        Dim run As Process = Start("/S")
        Assert.True(run.WaitForExit(120000), "the silent scan did not exit")
        Assert.Equal(0, run.ExitCode)
        Return Log()
    End Function

    Public Function Log() As String
        Return File.ReadAllText(Path.Combine(LogFolder, "norleVan.log"))
    End Function

    ''' <summary>Ends every process started from this copy (the program restarts itself).</summary>
    Public Sub StopAll()
        Process.Start("pkill", "-f " & Folder).WaitForExit()
    End Sub

End Class

''' <summary>
''' Runs the program's own classes inside an AppDomain whose .config is a copy's, as the program's
''' process reads it.
''' </summary>
Public Class InsideProgram
    Inherits MarshalByRefObject

    Private mainForm As versaAssetsClient

    Public Shared Function Create(copy As ProgramCopy) As InsideProgram
        Dim domain As AppDomain = AppDomain.CreateDomain("program", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = copy.ConfigFile})
        Return CType(domain.CreateInstanceAndUnwrap(GetType(InsideProgram).Assembly.FullName, GetType(InsideProgram).FullName), InsideProgram)
    End Function

    Public Function Form() As versaAssetsClient
        If mainForm Is Nothing Then mainForm = New versaAssetsClient()
        Return mainForm
    End Function

    Public Function Field(name As String) As Object
        Return GetType(versaAssetsClient).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form())
    End Function

    Public Sub SetField(name As String, value As Object)
        GetType(versaAssetsClient).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Form(), value)
    End Sub

    Public Function Run(method As String, ParamArray arguments() As Object) As Object
        Return GetType(versaAssetsClient).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form(), arguments)
    End Function

    ''' <summary>Waits up to the given milliseconds for the scan thread to end.</summary>
    Public Function ScanEnded(milliseconds As Integer) As Boolean
        Return CType(Field("_objThread"), Threading.Thread).Join(milliseconds)
    End Function

    ''' <summary>Shows the form and runs its message loop on a thread of its own, as the program's start does.</summary>
    Public Sub Show()
        Dim shown As New Threading.ManualResetEvent(False)
        Dim messageLoop As New Threading.Thread(Sub()
                                                    AddHandler Form().Shown, Sub() shown.Set()
                                                    Application.Run(Form())
                                                End Sub) With {.IsBackground = True}
        messageLoop.Start()
        Assert.True(shown.WaitOne(30000), "the form was not shown")
    End Sub

    ''' <summary>
    ''' On the form's thread: follows a dotted path of the form's members ("btnStart.Text") and calls
    ''' the last one with the arguments, or reads it when it is a property or field.
    ''' </summary>
    Public Function OnFormThread(memberPath As String, ParamArray arguments() As Object) As Object
        Return Form().Invoke(New Func(Of Object)(
            Function()
                Dim target As Object = Form()
                Dim names() As String = memberPath.Split("."c)
                Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                For Each name As String In names.Take(names.Length - 1)
                    target = target.GetType().GetProperty(name, flags).GetValue(target)
                Next
                Dim method As Reflection.MethodInfo = target.GetType().GetMethods(flags).FirstOrDefault(Function(m) m.Name = names.Last() AndAlso m.GetParameters().Length = arguments.Length)
                If method IsNot Nothing Then Return method.Invoke(target, arguments)
                Return target.GetType().GetProperty(names.Last(), flags).GetValue(target)
            End Function))
    End Function

    ''' <summary>Clicks a menu item and returns the text of the dialog that it opens, closing it.</summary>
    Public Function DialogTextOf(menuItem As String) As String
        Dim text As String = Nothing
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   text = dialog.Text & vbLf & String.Join(vbLf, dialog.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                   dialog.Close()
                               End Sub
        timer.Start()
        CType(GetType(versaAssetsClient).GetProperty(menuItem, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form()), ToolStripMenuItem).PerformClick()
        Return text
    End Function

End Class
