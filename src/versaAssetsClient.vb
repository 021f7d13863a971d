Imports System.Configuration
Imports System.Runtime.InteropServices.Marshal
Imports norleVan.CommonLib.WINAPI
Imports System.Threading
Imports System.Management
Imports System.Web.Services.Protocols
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Web.Configuration
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.ComponentModel
Imports norleVan.CommonLib

Partial Public Class versaAssetsClient
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Private bios As BiosDetails

    Private connOptions As ConnectionOptions

    Private IPRangeSpecified As Boolean
    Private IPRangeStart As String
    Private IPRangeEnd As String
    Private IPRangeList As ArrayList
    Private blnIPRangeIsValid As Boolean

    Private webService As versaAssetsWebService.AssetsWebService
    Private strCurrentComputer As String

    Private gFirstTimeUsing As Integer
    Private strLogFile As String
    Private strLogFilePath As String
    Private intMaxLogFileSize As Integer
    Private blnUseDBPath As Boolean

    Private strScanMode As String
    Private UseNetView As Boolean
    Private blnVerboseLogging As Boolean
    Private AdminUsername As String
    Private Password As String
    Private Domain As String
    Private strSupportedTLSProtocol As String

    Private blnScanSelf As Boolean
    Private blnScanOthers As Boolean

    Private intProgressMax As Integer

    Private RunSilently As Boolean

    Private TotalPCScanned As Integer
    Private TotalFailedConnect As Integer
    Private ScanDuration As TimeSpan
    Private SingleScanDuration As TimeSpan
    Private datScanStart As DateTime
    Private TotalSoftwareScanned As Integer

    Dim logDetails As String 'collects scan details in case there is an error. If there is a error, we can log this failure in the main database logfile

    'Threading
    Dim _objThread As Thread
    Dim blnAbortThread As Boolean

    Event eventThreadComplete As eventThreadCompleteEventHandler

    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents txtEventLog As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Runs when a scan ends or the user cancels. It writes the totals to the screen and the log
    ''' file, and closes the application in silent mode.
    ''' </summary>
    Sub ThreadComplete()
        Me.ProgressBar1.Value = 100
        Me.btnStart.Text = "Start"

        ' DateDiff counts whole seconds, so the reported duration drops any fraction of a second.
        ScanDuration = TimeSpan.FromSeconds(DateDiff(DateInterval.Second, datScanStart, Now))

        Dim strTime As String = String.Empty

        strTime = ScanDuration.ToString("dd\.hh\:mm\:ss")
        ' The "dd\.hh\:mm\:ss" string has days in characters 1-2, and the rest starts at character
        ' 4. For example, 1 day 2:03:04 gives "01.02:03:04", which becomes "1 day(s)02:03:04".
        ' With zero days only "02:03:04" is kept.
        strTime = IIf(CInt(Mid(strTime, 1, 2)) > 0, CInt(Mid(strTime, 1, 2)).ToString() & " day(s)", "") & Mid(strTime, 4, Len(strTime))

        UpdateLogText(vbCrLf)
        UpdateLogText(" Total Scan Duration: " & vbTab & strTime & vbCrLf)
        UpdateLogText(" Total Computers Scanned: " & vbTab & TotalPCScanned.ToString & vbCrLf)
        UpdateLogText(" Total Failed to Connect: " & vbTab & TotalFailedConnect.ToString & vbCrLf)

        WriteToLogFile(strLogFile, Now & " >> Total Scan Duration: " & vbTab & strTime)
        WriteToLogFile(strLogFile, Now & " >> Total Computers Scanned: " & vbTab & TotalPCScanned.ToString)
        WriteToLogFile(strLogFile, Now & " >> Total Failed to Connect: " & vbTab & TotalFailedConnect.ToString)

        If RunSilently = True Then
            UpdateNotifyText(VersionInfo.Product, VersionInfo.Product & " scan complete!" & vbCrLf & "Total scan duration: " & strTime & vbCrLf, ToolTipIcon.Info)

            Application.Exit()

        End If

        WriteToLogFile(strLogFile, Now & " >> " & VersionInfo.Product & " has finished scanning.")

        UpdateLogText(vbCrLf & vbCrLf)
        ' Sets the abort flag first. The worker thread is aborted while it is alive, also when it
        ' waits on a web service call.
        blnAbortThread = True
        If Me._objThread.IsAlive Then Me._objThread.Abort()

    End Sub

    ''' <summary>
    ''' Handles eventThreadComplete, which the worker thread raises: ThreadComplete runs on the
    ''' form's own thread and aborts the worker waiting here, which else ends itself after it.
    ''' </summary>
    Private Sub OnThreadComplete()
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadCompleteDelegate(AddressOf ThreadComplete))
            If blnAbortThread Then Thread.CurrentThread.Abort()
        Else
            ThreadComplete()
        End If
    End Sub

    Private Sub versaAssetsClientForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' A non-numeric or missing CodeBase value leaves gFirstTimeUsing at its Integer default of
        ' 0. That counts as already configured, so the agent starts normally. -1 opens the
        ' configuration screen instead.
        If IsNumeric(ConfigurationManager.AppSettings("CodeBase")) = True Then
            gFirstTimeUsing = ConfigurationManager.AppSettings("CodeBase")
        End If

        If gFirstTimeUsing = -1 Then
            ShowConfigure()
        End If

        If gFirstTimeUsing = 0 Then

            Logging.EventSourceName = "norleVan"
            'validate if LogFileName exists
            Try
                ' Matching ignores case. "auto" and any unknown value leave ServicePointManager at
                ' its default protocols. A Nothing value throws here and lands in the Catch below,
                ' so the web service proxy is not created.
                Select Case strSupportedTLSProtocol.ToLower
                    Case "tls10"
                        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls
                    Case "tls11"
                        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11
                    Case "tls12"
                        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                    Case "auto"
                End Select

                webService = New versaAssetsWebService.AssetsWebService
                If IsNothing(webService) Then WriteToEventLog("Error creating web service proxy.", "norleVan", EventLogEntryType.Error, "Application")


                ' Test using the webservice is running, if yes, then test for dbLogFileName and dbPath. Make sure default log file path is blank
                If blnUseDBPath = True Then
                    ' The reply has the form "path;size". Without a ';' there is no size, and
                    ' MaxLogFileSize stays. The size text is converted to Integer implicitly.
                    Dim strTemp() As String = Split(webService.GetLogFilePath(), ";")
                    If strTemp.Length > 0 Then
                        strLogFilePath = strTemp(0)
                        If strTemp.Length > 1 Then intMaxLogFileSize = strTemp(1)
                    End If
                End If

            Catch ex As Exception
                WriteToEventLog("Error initialising versaAssets Web Service. " & ex.Message, "norleVan", EventLogEntryType.Error, "Application")
            End Try

            ' A directory that does not exist is cleared rather than used. An empty path stops the
            ' whole setup further down.
            If strLogFilePath <> "" Then
                ' if database logfilepath is not empty, then validate if path exists.
                If System.IO.Directory.Exists(strLogFilePath) = False Then
                    WriteToEventLog("LogFilePath '" & strLogFilePath & "' does not exists. Please ensure the directory exists.", "norleVan", EventLogEntryType.Error, "Application")
                    'set the strLogFilePath back to nothing or blank so that we know to create a log in another log directory
                    strLogFilePath = ""
                Else
                    ' From here on strLogFile holds the full path, not just the file name.
                    strLogFile = strLogFilePath & "\" & strLogFile
                End If
            End If

            ' 0 means no size was supplied, whether by the service or otherwise, so 2048 is used
            ' as the default limit for CreateLogFile.
            If intMaxLogFileSize = 0 Then intMaxLogFileSize = 2048



            ' Connection options, scan mode and command-line handling are set up only when a log
            ' directory is known. Otherwise the user sees an error, or the agent exits when
            ' running silently.
            If strLogFilePath <> "" Then

                connOptions = New ConnectionOptions
                connOptions.Username = AdminUsername
                connOptions.Password = Password
                ' "ntlmdomain:" followed by the domain is the WMI authority form for NTLM logon.
                ' Each connection attempt waits at most 3 seconds.
                connOptions.Authority = "ntlmdomain:" & Domain
                connOptions.Timeout = New TimeSpan(0, 0, 3)

                If IPRangeSpecified = True Then
                    ' This also refills IPRangeList, which GetAllComputersWithinIPRange reads
                    ' during the scan.
                    blnIPRangeIsValid = IsIPRangeValid()
                End If


                ' Both comparisons ignore case. Any value other than "Self" or "Self and Others",
                ' including an empty one, scans other computers only.
                If String.Compare(strScanMode, "Self", StringComparison.OrdinalIgnoreCase) = 0 Then
                    blnScanSelf = True
                    blnScanOthers = False
                Else
                    If String.Compare(strScanMode, "Self and Others", StringComparison.OrdinalIgnoreCase) = 0 Then
                        blnScanSelf = True
                        blnScanOthers = True
                    Else
                        blnScanSelf = False
                        blnScanOthers = True
                    End If

                End If


                ' Runs last so that a silent start finds the connection options and scan flags
                ' already set.
                CheckCommandParamters()

            Else

                ' The /S switch is read here too: CheckCommandParamters, which sets RunSilently, has
                ' not run.
                If Not GetCommandLineArgs().Any(Function(arg) Trim(LCase(arg)) = "s") Then
                    MessageBox.Show("An error with the configuration has occured. Please check event log for more information.", "norleVan - Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Application.Exit()
                End If
            End If

        End If

    End Sub

    Private Function GetCommandLineArgs() As String()

        ' Command() holds only the arguments, not the program name. Splitting on "/" turns "/S"
        ' into "" and "S", and the caller trims and lowercases each piece.
        Return Command().Split("/"c)

    End Function

    Private Sub CheckCommandParamters()

        Dim intCount As Integer = 0
        Dim arrArguments() As String = GetCommandLineArgs()
        ' Only the "s" switch is recognised. Every other piece is ignored.
        For intCount = 0 To UBound(arrArguments, 1)
            If Trim(LCase(arrArguments(intCount))) = "s" Then
                Me.RunSilently = True
            End If
        Next intCount

        ' if user specified the /S parameter then hide this window and start the process
        If RunSilently = True Then
            Me.btnStart.Enabled = True
            ' The button text is the scan state used by btnStart_Click. "Cancel" makes a later
            ' click stop the scan instead of starting another.
            Me.btnStart.Text = "Cancel"

            ' A hidden form has no taskbar button, so ShowInTaskbar is left as it is: changing it
            ' here recreates the window, and Mono then raises Load a second time.
            Me.WindowState = FormWindowState.Minimized
            Me.Visible = False

            UpdateNotifyText(VersionInfo.Product, VersionInfo.Product & " scanning in progress...", ToolTipIcon.Info)

            datScanStart = Now
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Visible = True
            'start thread
            _objThread = New Thread(New ThreadStart(AddressOf StartScan))
            _objThread.Start()
            AddHandler eventThreadComplete, AddressOf OnThreadComplete

        End If

    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Any text other than "Start" means a scan is running, so a click cancels it.
        If Me.btnStart.Text = "Start" Then
            datScanStart = Now
            ScanDuration = TimeSpan.FromSeconds(0)
            SingleScanDuration = TimeSpan.FromSeconds(0)
            TotalSoftwareScanned = 0
            TotalPCScanned = 0
            TotalFailedConnect = 0
            blnAbortThread = False
            Me.btnStart.Enabled = True
            Me.btnStart.Text = "Cancel"
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Visible = True
            'start thread
            _objThread = New Thread(New ThreadStart(AddressOf StartScan))
            _objThread.Start()
            ' Registered once, however many scans are started, so that each completes once.
            RemoveHandler eventThreadComplete, AddressOf OnThreadComplete
            AddHandler eventThreadComplete, AddressOf OnThreadComplete
        Else
            UpdateLogText(vbCrLf & vbCrLf & " Scan cancelled by user!" & vbCrLf)
            ' Cancelling raises the same completion event that StartScan raises when it finishes.
            RaiseEvent eventThreadComplete()
        End If

    End Sub

    Private Sub StartScan()

        If CreateLogFile(strLogFile, intMaxLogFileSize) Then
            WriteToLogFile(strLogFile, Now & " >> ---- " & VersionInfo.Product & " Version " & VersionInfo.Version & " Starting ----")
        Else
            WriteToEventLog("Error trying to create log file '" & strLogFile & "'", "VB.NET Application", EventLogEntryType.Information, "Application")
        End If

        Me.BeginInvoke(Sub() Me.txtEventLog.Text = "  " & VersionInfo.Product & " Started in '" & strScanMode & "' mode." & vbCrLf & vbCrLf)
        WriteToLogFile(strLogFile, Now & " >> " & VersionInfo.Product & " has started.")

        ' -1 means no asset ID yet. It is also the value sent with a failure report when the error
        ' happens before GetAssetID.
        Dim intAssetID As Integer = -1
        Dim strSerialNumber As String = String.Empty

        UpdateLogText(" Running as username: " & "'" & IIf(String.IsNullOrEmpty(Domain) = True, "", Domain.ToUpper & "\") & AdminUsername & "'" & vbCrLf & vbCrLf)
        WriteToLogFile(strLogFile, Now & " >> Running as username: " & "'" & IIf(String.IsNullOrEmpty(Domain) = True, "", Domain.ToUpper & "\") & AdminUsername & "'")

        Try

            '-----------------------------------------------------------------------------------
            ' Scan for current computer
            strCurrentComputer = Environment.MachineName
            If blnScanSelf = True Then
                ScanComputer(Nothing, -1)
            End If

            If blnScanOthers = True Then
                Dim remoteComputer As String
                Dim intProgressStep As Integer = 0
                Dim computers As New Specialized.StringCollection

                ' Find all computers on the network
                '-----------------------------------------------------------------------------------
                If IPRangeSpecified = True Then

                    UpdateLogText(" Scanning IP range " & vbCrLf)
                    UpdateLogText(" IP range start: " & IPRangeStart & vbCrLf)
                    UpdateLogText(" IP range end: " & IPRangeEnd & vbCrLf)

                    ' Computer discovery has a fixed precedence: an IP range comes first, then
                    ' NetView, then the full network listing. A range that is not valid finds
                    ' no computers.
                    If blnIPRangeIsValid Then computers = GetAllComputersWithinIPRange()
                Else

                    If UseNetView = True Then 'scan using netview
                        UpdateLogText(" Scanning by NetView" & vbCrLf)
                        computers = GetComputersUsingNetView()
                    Else
                        UpdateLogText(" Scanning for all computers on the network..." & vbCrLf)
                        Dim objImpersonationHelper As CommonLib.ImpersonationHelper = Nothing

                        Try
                            ' Impersonation is limited to GetAllComputers. Each path below
                            ' disposes of it, whether the listing succeeds or fails.
                            objImpersonationHelper = New CommonLib.ImpersonationHelper(AdminUsername, Domain, Password)

                            computers = GetAllComputers()

                            If objImpersonationHelper Is Nothing = False Then objImpersonationHelper.Dispose()

                        Catch CompEx As Win32Exception 'logon failure happens when domain, username or password is wrong.
                            If objImpersonationHelper Is Nothing = False Then objImpersonationHelper.Dispose()
                            UpdateLogText(" Cannot scan for all computers. Administrator credentials failed. " & vbCrLf)
                            UpdateLogText("    " & CompEx.Message & vbCrLf)
                            ' logDetails keeps growing for the whole run, with "<br />" between
                            ' entries. Each failure report therefore carries every earlier detail
                            ' as well.
                            logDetails &= Now() & " >> Administrator credentials failed: " & CompEx.Message & "<br />"
                        Catch ex As Exception

                            If objImpersonationHelper Is Nothing = False Then objImpersonationHelper.Dispose()

                            UpdateLogText(" GetAllComputers error. Please see log file for more information." & vbCrLf)
                            WriteToLogFile(strLogFile, Now & " >> GetAllComputers Error: " & ex.Source & " - " & ex.Message & " StackTrace: " & ex.StackTrace.ToString())
                            logDetails &= Now() & " >> Error Scanning for All Computers. Error: " & ex.Message & "<br />"
                        End Try
                    End If

                End If

                Me.intProgressMax = computers.Count
                UpdateLogText(" Discovered " & intProgressMax & " computer(s) to be scanned." & vbCrLf & vbCrLf)

                If intProgressMax > 0 Then
                    ' The Double result is rounded to Integer. For example, 3 computers give 33
                    ' and 7 give 14. 200 or more give 0, so the bar does not move during the loop.
                    intProgressStep = 100 / intProgressMax
                Else
                    intProgressStep = 100
                End If

                ' One step is added before the loop, so the bar still moves when nothing was found
                ' (100). With 3 computers the total would be 132, and Increment stops at the bar's
                ' Maximum.
                Me.ProgressBar1.Increment(intProgressStep)

                ' Scan all the computers found 
                '-----------------------------------------------------------------------------------
                For Each remoteComputer In computers

                    strSerialNumber = ""
                    intAssetID = -1


                    ' Removes the marker GetAllComputersWithinIPRange adds to hosts that did not
                    ' answer a ping. These hosts are still tried, and they count as failed
                    ' connections if Connect throws.
                    remoteComputer = Replace(remoteComputer, " - Failed!", "", , , CompareMethod.Text)

                    Try

                        UpdateLogText(" Trying to connect to computer '" & remoteComputer & "'")

                        ' The local machine is left out here because blnScanSelf covers it.
                        If remoteComputer <> strCurrentComputer Then
                            ' A failed connection throws and goes to the Catch below, which counts
                            ' it in TotalFailedConnect.
                            GetScope(remoteComputer, True).Connect()

                            If blnVerboseLogging Then WriteToLogFile(strLogFile, Now & " >> Successfully connected to computer '" & remoteComputer & "'")

                            UpdateLogText(" - Success!" & vbCrLf)
                            UpdateLogText(" Determining computer serial number ..." & vbCrLf)

                            bios = GetBiosDetails(GetScope(remoteComputer, True))
                            ' An empty serial number or the OEM placeholder is replaced by the
                            ' computer name, so GetAssetID always receives a non-empty key.
                            If Len(bios.SerialNumber) = 0 Or bios.SerialNumber.Contains("To Be Filled By O.E.M.") = True Then bios.SerialNumber = remoteComputer

                            strSerialNumber = bios.SerialNumber
                            intAssetID = GetAssetID(strSerialNumber)

                            ' Only a positive asset ID leads to a full scan. Anything else is
                            ' logged and the computer is skipped.
                            If intAssetID > 0 Then
                                UpdateLogText("    Serial#: " & strSerialNumber & vbCrLf & vbCrLf)
                                ScanComputer(GetScope(remoteComputer, True), intAssetID)
                            Else
                                UpdateLogText(" Fail to determine computer serial number for '" & remoteComputer & "'. Serial #: " & strSerialNumber & vbCrLf)
                                WriteToLogFile(strLogFile, Now & " >> Fail to determine computer serial number for '" & remoteComputer & "'. Serial #: " & strSerialNumber)
                            End If

                        End If

                    Catch ex As Exception
                        WriteToLogFile(strLogFile, Now & " >> Error connecting to computer '" & remoteComputer & "'. " & ex.Message)
                        logDetails &= Now() & " >> Error connecting to computer: '" & remoteComputer & "'. " & ex.Source & "; " & ex.Message & "<br />"
                        ' A failure of this report leaves the error logged above, and the loop
                        ' goes on with the remaining computers.
                        Try
                            webService.SaveAgentScans(intAssetID, ScanStatus.FailedConnection, logDetails, ScanRetValue.OnlyUpdateStartandEndTime)
                        Catch
                        End Try

                        UpdateLogText(" - Failed!" & vbCrLf)
                        TotalFailedConnect += 1
                    End Try
                    Me.ProgressBar1.Increment(intProgressStep)

                Next

                ' The domain's network printers, once for all the computers.
                ScanNetworkPrinters()

                'update Software Product License
                '-----------------------------------------------------------------------------------
                Try
                    ' Runs once after every computer has been handled. A failure here is only
                    ' logged.
                    webService.UpdateSoftwareProductLicenseCount()
                Catch ex As Exception
                    WriteToLogFile(strLogFile, Now & " >> Cannot update software license count. Source: " & ex.Source & " Error: " & ex.Message)
                End Try

            End If

        Catch ex As Exception

            UpdateLogText("    >> Scanning stopped - Unhandled critical error. " & vbCrLf & "Source: " & ex.Source & " Error: " & ex.Message)
            WriteToLogFile(strLogFile, Now & " >> Scanning stopped - Unhandled critical error. Source: " & ex.Source & " - Stack Trace: " & ex.StackTrace & " Error Message: " & ex.Message)
            If Not TypeOf ex Is ThreadAbortException Then SendNotificationEmail("Scanning stopped - Unhandled critical error. Source: " & ex.Source & " Error: " & ex.Message)
        End Try
        ' Raised after a normal finish and after a critical error alike.
        RaiseEvent eventThreadComplete()
    End Sub

    Private Function IsIPRangeValid() As Boolean

        ' one range consists of Start and End values like 192.168.2.1-100, we allow user to specify multiple range using comma (,) in between
        ' look out for comma in the form value. If comma is detected, we will split it into an array.
        ' We will loop the array and split again with "." then loop that array and then cast to integer for checking. If everything passed then
        ' the IP range is valid and get the following results:
        ' Ip list of start and end, whatever user has input
        ' we will loop this list and increment the end value based on ip range, and get all ip accordingly
        ' set to true

        IPRangeList.Clear()

        ' IPRangeList was cleared above. If a later pair fails, the ranges added for earlier pairs
        ' stay in the list.
        Dim i As Integer

        Dim ipArraySTART() As String = Split(Me.IPRangeStart, ",")
        Dim ipArrayEND() As String = Split(Me.IPRangeEnd, ",")

        If ipArraySTART.Length <> ipArrayEND.Length Then
            If blnVerboseLogging Then
                WriteToLogFile(strLogFile, ">> ---- IP Range for start and end do not have the same number of elements.")
            End If
            Return False
        End If

        For x As Integer = 0 To ipArraySTART.Length - 1 'we expect max 1 element, but may have more than that

            Dim ipinSTART() As String = Split(ipArraySTART(x), ".")
            If ipinSTART.Length <> 4 Then
                WriteToLogFile(strLogFile, ">> ---- IP start address does not have 4 components.")
                Return False
            End If

            Dim ipinEND() As String = Split(ipArrayEND(x), ".")
            If ipinEND.Length <> 4 Then
                WriteToLogFile(strLogFile, ">> ---- IP end address does not have 4 components.")
                Return False
            End If

            ' Only the number of digits is checked, 1 to 3. This guarantees the CInt calls below
            ' cannot fail on text.
            Dim pattern As String = "^\d{1,3}$"
            Dim reg As Regex = New Regex(pattern)
            Dim mat As Match

            'check if the components are only number and can be cast to integer
            For i = 0 To 3
                mat = reg.Match(ipinSTART(i))
                If mat.Success = False Then
                    WriteToLogFile(strLogFile, "---- Componnet " & i.ToString & " of IP start address " & mat.Value & " is not 1 to 3 digits.")
                    Return False
                End If
            Next

            For i = 0 To 3
                mat = reg.Match(ipinEND(i))
                If mat.Success = False Then
                    WriteToLogFile(strLogFile, "---- Componnet " & i.ToString & " of IP end address " & mat.Value & " is not 1 to 3 digits.")
                    Return False
                End If
            Next

            'then check if the first 3 components are the same for start and end

            For i = 0 To 2
                ' The first three parts are compared as text, so "010" and "10" count as
                ' different.
                If String.Compare(ipinSTART(i), ipinEND(i)) <> 0 Then
                    WriteToLogFile(strLogFile, "---- component " & (i + 1).ToString & " start and end are not the same. ")
                    Return False
                End If
            Next

            'then check if the fourth is greater in start than end
            If CInt(ipinSTART(3)) > CInt(ipinEND(3)) Then
                WriteToLogFile(strLogFile, " ----  start value is greater than end value. ")
                Return False
            End If

            ' otherwise it is valid, so lets cast it to integer and put it in a variable to be processed
            Dim ipAddress As New IPRange

            ipAddress.first = CInt(ipinSTART(0))
            ipAddress.second = CInt(ipinSTART(1))
            ipAddress.third = CInt(ipinSTART(2))
            ipAddress.fourthStart = CInt(ipinSTART(3))
            ipAddress.fourthEnd = CInt(ipinEND(3))

            IPRangeList.Add(ipAddress) ' ip list now filled with start and end ipaddress
        Next

        Return True
    End Function

    ''' <summary>
    ''' An address matches only when its first three parts equal a stored range and its fourth part
    ''' lies between fourthStart and fourthEnd, both ends included.
    ''' </summary>
    Private Function IsIpWithinRange(ByVal ip As String) As Boolean

        Dim foundIP As Boolean = False
        Dim ipinArray() As String = Split(ip, ".")

        'if ip not 4 component then ip is not valid, exit function and return false
        If ipinArray.Length <> 4 Then
            Return False
        End If

        ' if it is 4, then get whatever we have in the component and put in separate variable
        Dim first As Integer = CInt(ipinArray(0))
        Dim second As Integer = CInt(ipinArray(1))
        Dim third As Integer = CInt(ipinArray(2))
        Dim fourth As Integer = CInt(ipinArray(3))

        'then we will get the contents of iplist and compare values of first three element with the same elements of the input
        For i As Integer = 0 To IPRangeList.Count - 1

            If first = IPRangeList(i).first AndAlso second = IPRangeList(i).second AndAlso third = IPRangeList(i).third AndAlso fourth >= IPRangeList(i).fourthStart AndAlso fourth <= IPRangeList(i).fourthEnd Then
                foundIP = True
                Exit For
            End If

        Next

        'if all criteria passed then ip is within iprange
        Return foundIP
    End Function

    ''' <summary>
    ''' Responsive hosts are returned as IP addresses. Hosts that do not answer are returned as the
    ''' host name, or the IP if no name is known, followed by " - Failed!".
    ''' </summary>
    Private Function GetAllComputersWithinIPRange() As System.Collections.Specialized.StringCollection
        Dim computerList As New Specialized.StringCollection


        For cntr As Integer = 0 To IPRangeList.Count - 1

            Dim first As Integer = IPRangeList(cntr).first
            Dim second As Integer = IPRangeList(cntr).second
            Dim third As Integer = IPRangeList(cntr).third
            Dim fourthstart As Integer = IPRangeList(cntr).fourthStart

            'for each element in IP list
            For i As Integer = fourthstart To IPRangeList(cntr).fourthEnd

                Dim ipAddress As String = first.ToString + "." + second.ToString + "." + third.ToString + "." + i.ToString 'get IP from component 0 to 2, and 3rd component value from current loop value
                Dim hostName As String = String.Empty

                Try
                    ' Reverse DNS lookup. The name is cut at the first dot and uppercased so it
                    ' can be compared with the local machine name. A lookup failure leaves the
                    ' name empty.
                    hostName = Net.Dns.GetHostEntry(ipAddress).HostName.ToUpper

                    If InStr(hostName, ".", CompareMethod.Text) > 0 Then
                        hostName = Mid(hostName, 1, InStr(hostName, ".", CompareMethod.Text) - 1)
                    End If

                Catch
                    hostName = ""
                End Try

                ' The ping is sent whether or not the DNS lookup succeeded.
                If My.Computer.Network.Ping(ipAddress) = True Then

                    If hostName <> "" Then
                        ' A responding host whose name matches the local machine is not queued.
                        If strCurrentComputer <> hostName Then 'if computer name is not the same as the application is running
                            ' The address is queued rather than the name, so the later connection
                            ' goes to this exact IP.
                            computerList.Add(ipAddress) ' add IP to be scanned by app

                            UpdateLogText(" Computer with IP address '" & ipAddress & "' queued for scanning. (" & hostName & ")" & vbCrLf)

                            If blnVerboseLogging = True Then WriteToLogFile(strLogFile, Now & " >> Computer with IP address '" & ipAddress & "' queued for scanning. (" & hostName & ")")
                        Else
                            If blnVerboseLogging = True Then WriteToLogFile(strLogFile, Now & " >> Computer '" & hostName & "' is the same as current Workstation / Server. Either already scanned at the beginning or not required to scan.")
                        End If

                    Else 'Computer Name is blank

                        computerList.Add(ipAddress)

                        UpdateLogText(" Computer with IP address '" & ipAddress & "' queued for scanning." & vbCrLf)

                        If blnVerboseLogging = True Then WriteToLogFile(strLogFile, Now & " >> Computer with IP address '" & ipAddress & "' queued for scanning.")

                    End If

                Else
                    If hostName <> "" Then
                        ' Hosts that did not answer are still queued. StartScan removes the marker
                        ' and tries to connect to them anyway.
                        computerList.Add(hostName + " - Failed!")
                        UpdateLogText(" No response from computer with IP address '" & ipAddress & "' (" & hostName & ")" & vbCrLf)
                        If blnVerboseLogging = True Then WriteToLogFile(strLogFile, Now & " >> No response from computer with IP address '" & ipAddress & "' (" & hostName & ")")
                    Else
                        computerList.Add(ipAddress + " - Failed!")
                        UpdateLogText(" No response from computer with IP address '" & ipAddress & "'" & vbCrLf)
                        If blnVerboseLogging = True Then WriteToLogFile(strLogFile, Now & " >> No response from computer with IP address '" & ipAddress & "'")
                    End If

                End If


            Next
        Next

        Return computerList
    End Function

End Class
