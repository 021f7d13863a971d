' Discovers computers on the network and then scans each one over WMI. Discovery works either by a
' directory search of the current domain, optionally filtered by an IP range, or by parsing the
' output of "net view". ScanComputer drives one scan: it resolves the asset by serial number,
' records the scan start through the web service, then runs the hardware, printer, anti-virus and
' two software passes in order while advancing the progress bar, and finally records completion
' with the collected HTML log text. Remote calls use ManagementScope objects built with the shared
' connection options, and a Nothing scope means the local machine. Most steps catch their own
' failures, log them and append them to logDetails, so one failing step does not stop the others.
Imports System.Management
Imports System.DirectoryServices
Imports System.Net
Imports System.Net.Mail

Partial Public Class versaAssetsClient
    Inherits System.Windows.Forms.Form

    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon

    ''' <summary>
    ''' Filled from GetOperatingSystemDetails for remote scans and read for the computer name; a
    ''' local scan (Nothing scope) leaves it unchanged.
    ''' </summary>
    Dim os As OperatingSystemDetails

    ' Refer to System.Management.ConnectionOptions class in MSDN2 for more information.

    Private blnSendEmailOnError As Boolean
    ''' <summary>
    ''' Sender, recipient, subject, SMTP host and port for the one-off notification mail built in
    ''' SendNotificationEmail.
    ''' </summary>
    Private strEmailSubject As String
    Private strEmailFrom As String
    Private strEmailTo As String
    ''' <summary>
    ''' One-shot latch: once True, SendNotificationEmail does nothing, and this file only ever sets
    ''' it to True.
    ''' </summary>
    Private blnEmailHasBeenSent As Boolean

    Private strSMTPServer As String
    Private intSMTPPort As Integer

    ''' <summary>
    ''' Compared with 0 (clear logDetails before the final SaveAgentScans) and with 4 (include stack
    ''' traces when anti-virus saving fails).
    ''' </summary>
    Private intAuditLogRecording As Integer

    ''' <summary>
    ''' Builds the message and SMTP client on every first call, but sends only when
    ''' blnSendEmailOnError is True. The latch is set whether or not a send happened, so a first
    ''' call with sending disabled also blocks later mails. An exception, such as an invalid address
    ''' in the MailAddress constructor, is only logged and leaves the latch False.
    ''' </summary>
    Private Sub SendNotificationEmail(ByVal message As String)

        If blnEmailHasBeenSent = False Then
            Try
                Dim msg As New MailMessage(New MailAddress(strEmailFrom), New MailAddress(strEmailTo))
                msg.Subject = strEmailSubject
                msg.Body = message

                Dim smtp As New SmtpClient()
                smtp.Host = strSMTPServer
                smtp.Port = intSMTPPort

                If blnSendEmailOnError = True Then
                    smtp.Send(msg)
                End If

                ' Set only after a send that did not throw, so a failed send can be retried by the
                ' next call.
                blnEmailHasBeenSent = True

            Catch ex As Exception
                WriteToLogFile(strLogFile, Now & " >> Send Notification Email Error: " & ex.Message)
            End Try

        End If
    End Sub

    Function GetHostAddress(ByVal hostName As String) As String
        Dim retval As String = "None"
        Try
            ' GetHostEntry is evaluated once for the loop bound and again on each pass, so each
            ' pass performs its own lookup.
            For i As Integer = 0 To System.Net.Dns.GetHostEntry(hostName).AddressList.Length - 1
                retval = System.Net.Dns.GetHostEntry(hostName).AddressList(i).ToString
                If retval.Contains(".") Then
                    Return retval
                End If
            Next
        Catch ex As Exception
            'Just return the "None" at function start
        End Try
        ' Reached when no IPv4 address was found; retval then holds the last address (for example
        ' an IPv6 one) or "None".
        Return retval
    End Function

    ''' <summary>
    ''' Helper function, returns all the computers available on the network as a StringCollection
    ''' For this in .net 3.5 or below use: System.Collections.Specialized.StringCollection
    ''' For this in .net 4 above use: System.Collections.Generic.Dictionary
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetAllComputers() As System.Collections.Specialized.StringCollection
        ' Computer names collected here are later scanned; the current machine is always excluded.
        Dim allComputers As New System.Collections.Specialized.StringCollection

        Dim ipGp As System.Net.NetworkInformation.IPGlobalProperties
        ipGp = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties()
        UpdateLogText(" Current Network Domain: " & ipGp.DomainName & vbCrLf)
        WriteToLogFile(strLogFile, Now() & " >> Current Network Domain: " & ipGp.DomainName)
        Dim strCurrentDomain As String
        strCurrentDomain = ipGp.DomainName


        Dim de As DirectoryEntry = New DirectoryEntry("LDAP://" & strCurrentDomain)
        Dim ds As DirectorySearcher = New DirectorySearcher(de)
        ds.Filter = "(objectClass=computer)"
        ' Each FindAll call runs the directory search again, so the count logged here and the loop
        ' below each issue their own query.
        UpdateLogText(" No. of computers detected on network: " & ds.FindAll.Count & vbCrLf)
        WriteToLogFile(strLogFile, Now() & " >>  No. of computers detected on network: " & ds.FindAll.Count)
        Dim strComputerName As String = String.Empty
        For Each result As SearchResult In ds.FindAll()
            ' Directory entry names come back as "CN=name", so after trimming and the
            ' case-insensitive replace below, "CN=PC01" becomes "PC01".
            strComputerName = Trim(result.GetDirectoryEntry().Name.ToString())
            'Replace "CN=" with blank as we get CN=mypc as the name when in domain
            strComputerName = Replace(strComputerName, "CN=", "", , , vbTextCompare)
            ' Per-computer "Detected" output appears only when no IP range was given; with a
            ' range, only in-range matches are logged, and only under verbose logging.
            If IPRangeSpecified = False Then
                If blnVerboseLogging = True Then
                    WriteToLogFile(strLogFile, Now() & " >> Detected computer '" & strComputerName & "'")
                End If
                UpdateLogText("        Detected computer " & Chr(34) & strComputerName & Chr(34) & vbCrLf)
            End If

            ' If a range was given but failed validation, this test is False and the Else branch
            ' adds every domain computer unfiltered.
            If IPRangeSpecified = True And blnIPRangeIsValid = True Then
                'Get the IP address of the computer from network domain
                Dim ipAddress As String = GetHostAddress(strComputerName)
                ' "None" is GetHostAddress's marker for an unresolvable name, and such computers
                ' are skipped.
                If String.Compare(ipAddress, "None") <> 0 Then
                    'Get the value in true or false if the IP is within given range
                    If IsIpWithinRange(ipAddress) Then
                        'Add the computer name into our machine collection for later scanning
                        If strCurrentComputer <> strComputerName Then
                            If blnVerboseLogging = True Then
                                WriteToLogFile(strLogFile, Now() & " >> The IP " & ipAddress & " for computer " & strComputerName & " is within range.")
                            End If
                            allComputers.Add(strComputerName)
                        Else
                            If blnVerboseLogging = True Then
                                WriteToLogFile(strLogFile, Now() & " >> Computer '" & strComputerName & "' is the same as current Workstation / Server. Either already scanned at the beginning or not required to scan.")
                            End If
                        End If
                    End If
                End If
            Else
                'IP range not specified so scan everything in the domain
                'Add the computer name into our machine collection for later scanning
                If strCurrentComputer <> strComputerName Then
                    allComputers.Add(strComputerName)
                Else
                    If blnVerboseLogging = True Then
                        WriteToLogFile(strLogFile, Now() & " >> Computer '" & strComputerName & "' is the same as current Workstation / Server. Either already scanned at the beginning or not required to scan.")
                    End If
                End If
            End If
        Next result

        ' The folder name is the literal text "%LOCALAPPDATA%" under the working directory; the
        ' environment variable is not expanded here. If that folder exists it is removed
        ' recursively.
        Dim tmpFoldername As String = Environment.CurrentDirectory & "\" & "%LOCALAPPDATA%"
        If System.IO.Directory.Exists(tmpFoldername) = True Then
            System.IO.Directory.Delete(tmpFoldername, True)
        End If

        Return allComputers
    End Function

    ''' <summary>
    ''' Alternative discovery that parses "net view" output instead of querying the directory; the
    ''' output language and layout decide what is found.
    ''' </summary>
    Function GetComputersUsingNetView() As System.Collections.Specialized.StringCollection
        ' Start the child process.
        Dim p As New System.Diagnostics.Process
        ' Redirect the output stream of the child process.
        Dim psiConfig As ProcessStartInfo = New ProcessStartInfo("net", "view")
        ' UseShellExecute must be False for RedirectStandardOutput to be allowed.
        psiConfig.UseShellExecute = False
        psiConfig.RedirectStandardOutput = True
        psiConfig.CreateNoWindow = True
        psiConfig.WindowStyle = ProcessWindowStyle.Hidden
        p.StartInfo = psiConfig

        p.Start()
        ' Do not wait for the child process to exit before
        ' reading to the end of its redirected stream.
        Dim output As String
        ' Reading the whole stream before the process ends avoids a deadlock when the output
        ' buffer fills.
        Using sr As System.IO.StreamReader = p.StandardOutput
            output = sr.ReadToEnd
        End Using
        p.Close()


        ' Splitting on Environment.NewLine matches the CRLF line endings of console output on
        ' Windows.
        Dim lines As String() = output.Split({Environment.NewLine}, StringSplitOptions.None)
        Dim allComputers As New System.Collections.Specialized.StringCollection

        For Each line As String In lines
            If line.Contains("\\") Then
                ' Takes the text between the leading "\\" and the first space, for example "\\PC01
                ' Lab box" gives "PC01".
                line = line.Substring(2, line.IndexOf(" ") - 2)
                ' Culture-sensitive, case-sensitive comparison against the current machine name,
                ' which is skipped because it is scanned separately.
                If String.Compare(strCurrentComputer, Trim(line)) <> 0 Then
                    allComputers.Add(Trim(line))
                    If blnVerboseLogging = True Then
                        WriteToLogFile(strLogFile, Now() & " >> Detected computer '" & Trim(line) & "'")
                    End If
                Else
                    If blnVerboseLogging = True Then
                        WriteToLogFile(strLogFile, Now() & " >> Computer '" & Trim(line) & "' is the same as current Workstation / Server. Either already scanned at the beginning or not required to scan.")
                    End If
                End If
            End If
        Next
        Return allComputers
    End Function

    ''' <summary>
    ''' Targets the remote root\cimv2 namespace; with UseOptions (the default) the shared
    ''' connOptions supply credentials and connection settings.
    ''' </summary>
    Function GetScope(ByVal computer As String, Optional ByVal UseOptions As Boolean = True) As Management.ManagementScope
        If UseOptions Then
            Return New System.Management.ManagementScope("\\" & computer & "\root\cimv2", connOptions)
        Else
            Return New System.Management.ManagementScope("\\" & computer & "\root\cimv2")
        End If
    End Function

    ''' <summary>
    ''' This function provides error handling for the management object searcher process
    ''' It writes any issues to the log file
    ''' </summary>
    ''' <returns></returns>
    Private Function ManagementObjectSearchWithNotification(ByVal scope As ManagementScope, ByVal queryString As String) As Management.ManagementObjectSearcher
        ' Stays Nothing when the scoped constructor throws, so callers must handle a Nothing
        ' result.
        Dim Query As Management.ManagementObjectSearcher = Nothing
        If scope Is Nothing Then
            ' With no scope the searcher uses the default local scope.
            Query = New Management.ManagementObjectSearcher(queryString)
        Else
            Try
                Query = New Management.ManagementObjectSearcher(scope, New Management.ObjectQuery(queryString))
            Catch ex As Exception
                WriteToLogFile(strLogFile, Now & " >> Error in running WMI query: " & ex.Message)
            End Try
        End If
        Return Query
    End Function

    ''' <summary>
    ''' Scans one machine; a Nothing scope means the local computer. AssetID -1 asks for a lookup by
    ''' BIOS serial number. A -1 result from the first SaveAgentScans call is treated as the scan
    ''' limit being reached: the scan is skipped and eventThreadComplete is raised.
    ''' </summary>
    Sub ScanComputer(ByVal scope As ManagementScope, ByVal AssetID As Integer)
        Dim start_time As Date = Now()
        Dim incrementValue As Integer = 0
        ' Per-scan counters are reset here; ScanSoftware routines read and update
        ' TotalSoftwareScanned, and it is reported at the end.
        SingleScanDuration = TimeSpan.FromSeconds(0)
        TotalSoftwareScanned = 0
        ' A single scan resets the bar to 6 steps. Assigning 100/6 (16.67) to an Integer rounds it
        ' to 17, and the five Increment calls below add up to 85.
        If blnScanOthers = False Then
            ProgressBar1.Value = 0
            intProgressMax = 6
            incrementValue = 100 / intProgressMax
        Else
            ' When scanning others with the bar already configured (max above 1), incrementValue
            ' stays 0, so this scan does not move the bar.
            If intProgressMax = 0 Or intProgressMax = 1 Then
                ProgressBar1.Value = 0
                intProgressMax = 6
                incrementValue = 100 / intProgressMax
            End If
        End If

        Dim strComputerName As String = ""
        logDetails = ""
        Try
            If scope Is Nothing Then
                strComputerName = Environment.MachineName
            Else
                ' Remote scans take the name from the OS details; this also refreshes the os
                ' field.
                os = GetOperatingSystemDetails(scope)
                strComputerName = os.ComputerName
            End If

            If AssetID = -1 Then
                UpdateLogText(" Determining computer serial number ..." & vbCrLf)
                bios = GetBiosDetails(scope)
                ' An empty serial or the OEM placeholder text is replaced with the computer name,
                ' so such machines are still identified by name.
                If Len(bios.SerialNumber) = 0 Or bios.SerialNumber.Contains("To Be Filled By O.E.M.") Then
                    bios.SerialNumber = strComputerName
                End If

                UpdateLogText("    Serial#: " & bios.SerialNumber & vbCrLf & vbCrLf)

                ' Looks up the asset by serial; -1 here means no existing asset was found, hence
                ' the "new computer" message.
                AssetID = GetAssetID(bios.SerialNumber)
            End If

            If AssetID = -1 Then
                UpdateLogText(" Scanning new computer ..." & vbCrLf)
            Else
                UpdateLogText(" Scanning existing computer ..." & vbCrLf)
            End If
        Catch ex As Exception
            ' The error is logged and the scan goes on, with AssetID possibly still -1 and
            ' strComputerName possibly empty.
            WriteToLogFile(strLogFile, Now() & " >> Failed to determine computer serial number for " & strComputerName & ". Error: " & ex.Message)
            UpdateLogText(" Failed to determine computer serial number. Error: " & ex.Message & vbCrLf)
        End Try

        'This step updates the Start Time and Computer name under Asset Scans table
        Dim updateflag As Integer = webService.SaveAgentScans(AssetID, 1, logDetails, 1)
        If updateflag <> -1 Then
            If IsNothing(scope) Then
                UpdateLogText(" About to scan current computer '" & strComputerName & "'..." & vbCrLf)
                If NotifyIcon1.Visible Then
                    UpdateNotifyText(VersionInfo.Product, "Scanning current computer...", ToolTipIcon.Info)
                End If
                logDetails = logDetails & Now() & " >> Scanning computer " & strComputerName & "<br />"
            Else
                UpdateLogText(" About to scan computer '" & strComputerName & "'" & vbCrLf)
                If NotifyIcon1.Visible Then
                    UpdateNotifyText(VersionInfo.Product, "Scanning computer '" & strComputerName & "'", ToolTipIcon.Info)
                End If
                logDetails = logDetails & Now() & " >> Scanning computer " & strComputerName & "<br />"
            End If

            WriteToLogFile(strLogFile, Now() & " >> About to perform Hardware scan for " & strComputerName)

            ' With no asset ID, every scan step is skipped but the duration and final status are
            ' still recorded.
            If AssetID <> -1 Then
                WriteToLogFile(strLogFile, Now() & " >> AssetID: " & AssetID.ToString)
                Try
                    UpdateLogText(" Performing hardware scan..." & vbCrLf)
                    logDetails = logDetails & Now() & " >> Performing hardware scan ... " & "<br />"
                    ScanHardware(AssetID, scope)
                Catch ex As Exception
                    UpdateLogText(" Hardware scan error. Please see log file for more information." & vbCrLf)
                    WriteToLogFile(strLogFile, Now() & " >> Hardware Scan Error: " & ex.Source & " - " & ex.Message)
                    logDetails = logDetails & Now() & " >> Hardware Scan Error: " & ex.Message & "<br />"
                End Try

                ProgressBar1.Increment(incrementValue)

                Try
                    UpdateLogText(" Scanning for installed printers ..." & vbCrLf & vbCrLf)
                    logDetails = logDetails & Now() & " >> Scanning for installed printers ... " & "<br />"
                    ScanAllPrinters(AssetID, scope, strComputerName)
                Catch ex As Exception
                    UpdateLogText(" Printer scan error. Please see log file for more information." & vbCrLf)
                    WriteToLogFile(strLogFile, Now() & " >> Printer scan Error: " & ex.Source & " - " & ex.Message)
                    logDetails = logDetails & Now() & " >> Printer scan Error: " & ex.Message & "<br />"
                End Try

                ProgressBar1.Increment(incrementValue)

                'Delete the current software inventory of this Asset
                webService.ClearSoftwareInventory(AssetID)

                If blnVerboseLogging = True Then
                    WriteToLogFile(strLogFile, Now() & " >> Cleared previous installed software details for computer: " & strComputerName)
                    WriteToLogFile(strLogFile, Now() & " >> About to perform SaveAntiVirusDetails for " & strComputerName)
                End If

                Try
                    SaveAntiVirusDetails(AssetID, scope)
                    logDetails = logDetails & Now() & " >> Saved Anti Virus details " & "<br />"
                Catch ex As Exception
                    WriteToLogFile(strLogFile, Now() & " >> SaveAntiVirusDetails Error: " & ex.Source & " - " & ex.Message)
                    logDetails = logDetails & Now() & " >> Error in Saving Anti Virus details. Error: " & ex.Message & "<br />"
                End Try

                ProgressBar1.Increment(incrementValue)

                UpdateLogText(" Performing software scan... " & vbCrLf & vbCrLf)
                WriteToLogFile(strLogFile, Now() & " >> About to perform ScanSoftware_Win32 using WMI for " & strComputerName)
                Try
                    logDetails = logDetails & Now() & " >> Scanning sofware using WMI for " & strComputerName & "<br />"
                    ScanSoftware_Win32(AssetID, scope, strComputerName)
                Catch ex As Exception
                    UpdateLogText(" Software scan error. Please see log file for more information." & vbCrLf)
                    WriteToLogFile(strLogFile, Now() & " >>  ScanSoftware_Win32 Error: " & ex.Source & " - " & ex.Message)
                    logDetails = logDetails & Now() & " >> Error in scanning sofware using WMI. Error: " & ex.Message & "<br />"
                End Try

                ProgressBar1.Increment(incrementValue)

                WriteToLogFile(strLogFile, Now() & " >> About to perform ScanSoftware reading registry for " & strComputerName)
                logDetails = logDetails & Now() & " >> Scanning sofware using registry for " & strComputerName & "<br />"

                Dim impHelper As ImpersonationHelper = Nothing
                Try
                    'Request remote admin access
                    impHelper = New ImpersonationHelper(AdminUsername, Domain, Password)

                    ScanSoftware(AssetID, scope, strComputerName)

                    SaveHostMachineName(AssetID, scope)

                    ' Each of the three exit paths disposes the helper so impersonation does not
                    ' outlast this block.
                    If impHelper IsNot Nothing Then
                        impHelper.Dispose()
                    End If

                Catch exW32 As System.ComponentModel.Win32Exception
                    UpdateLogText(" Cannot scan software registry. Administrator Credentials Failed. " & vbCrLf)
                    UpdateLogText("    " & exW32.Message & vbCrLf)
                    WriteToLogFile(strLogFile, Now() & " >> Administrator Credentials Failed: " & exW32.Message & " StackTrace: " & exW32.StackTrace)
                    logDetails = logDetails & Now() & " >> Administrator Credentials Failed: " & exW32.Message & "<br />"
                    If impHelper IsNot Nothing Then
                        impHelper.Dispose()
                    End If

                Catch ex As Exception
                    UpdateLogText(" Software registry scan error. Please see log file for more information." & vbCrLf)
                    WriteToLogFile(strLogFile, Now() & " >> ScanSoftware Error: " & ex.Source & " - " & ex.Message & " StackTrace: " & ex.StackTrace)
                    logDetails = logDetails & Now() & " >> Error in scanning sofware using registry. Error: " & ex.Message & "<br />"
                    If impHelper IsNot Nothing Then
                        impHelper.Dispose()
                    End If
                End Try


                ProgressBar1.Increment(incrementValue)

                WriteToLogFile(strLogFile, Now() & " >> Software scan finished for  " & strComputerName)

                UpdateLogText(" Scan completed for " & strComputerName & vbCrLf)
                WriteToLogFile(strLogFile, Now & " >> Total Software Scanned: " & TotalSoftwareScanned.ToString)
                UpdateLogText(" Total Software Scanned: " & TotalSoftwareScanned.ToString & vbCrLf)
                logDetails = logDetails & Now() & " >> Scan completed for " & strComputerName & "<br />"
            Else
                WriteToLogFile(strLogFile, Now() & " >> AssetID:  " & AssetID)
            End If
            ' Whole seconds only, because DateDiff with DateInterval.Second truncates; for
            ' example, 95 seconds formats as "00:01:35".
            SingleScanDuration = TimeSpan.FromSeconds(DateDiff(DateInterval.Second, start_time, Now()))
            UpdateLogText(" Scan duration for '" & strComputerName & "': " & SingleScanDuration.ToString("hh\:mm\:ss") & vbCrLf & vbCrLf & vbCrLf & vbCrLf)
            logDetails = logDetails & Now() & " >> Scan duration for ' " & strComputerName & "': " & SingleScanDuration.ToString("hh\:mm\:ss") & "<br />"

            If blnVerboseLogging = True Then
                WriteToLogFile(strLogFile, Now() & " >> Saving Agent scans completed for " & strComputerName & ".")
            End If

            ' With audit recording set to 0, the final status is saved without the HTML step log.
            If intAuditLogRecording = 0 Then
                logDetails = ""
            End If
            ' Status 2 marks the end of a scan for this asset; this runs even when AssetID is -1.
            updateflag = webService.SaveAgentScans(AssetID, 2, logDetails, 1)
            WriteToLogFile(strLogFile, Now() & " >> ========================================== ")
            If NotifyIcon1.Visible Then
                UpdateNotifyText(VersionInfo.Product, "Scanning computer '" & strComputerName & "' complete." & vbNewLine & "Scan duration: " & SingleScanDuration.ToString("hh\:mm\:ss"), ToolTipIcon.Info)
            End If

            TotalPCScanned += 1
        Else
            ' Reached only when SaveAgentScans returned -1 for the start record, so nothing was
            ' scanned for this machine.
            WriteToLogFile(strLogFile, Now & " >> Maximum allowed scanning in progress.")
            If NotifyIcon1.Visible Then
                UpdateNotifyText(VersionInfo.Product, "Maximum allowed scanning in progress.", ToolTipIcon.Info)
            End If

            RaiseEvent eventThreadComplete()
        End If

    End Sub

    ''' <summary>
    ''' Lists Error, Warning and Audit Failure entries from every event log in the on-screen log,
    ''' numbered from 1, and skips Information and Audit Success entries. AssetID is not sent
    ''' anywhere.
    ''' </summary>
    Sub SaveEventLogs(ByVal AssetID As Integer, ByVal scope As System.Management.ManagementScope)
        Try
            Dim querystring As String = "SELECT * FROM Win32_NTLogEvent"

            ' A Nothing searcher from the helper causes a NullReferenceException at Query.Get,
            ' which the Catch below reports.
            Dim Query As Management.ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, querystring)
            Dim i As Integer = 1
            Dim eventType As Integer = 0
            Dim msg As String = String.Empty
            For Each wmiObject As Management.ManagementObject In Query.Get
                eventType = CInt(wmiObject("EventType"))
                Select Case eventType
                    Case 1
                        msg = "Error"
                    Case 2
                        msg = "Warning"
                    Case 3
                        msg = "Information"
                    Case 4
                        msg = "Security Audit Success"
                    Case 5
                        msg = "Security Audit Failure"
                End Select

                ' msg can still hold the previous label for an unlisted type, but only types 1, 2
                ' and 5 are printed.
                If eventType = 1 Or eventType = 2 Or eventType = 5 Then
                    UpdateLogText("    " & i.ToString & ". " & msg & " - " & CStr(wmiObject("Message")) & vbCrLf)
                    i += 1
                End If
            Next
        Catch ex As Exception
            UpdateLogText("  >> Error " & Chr(34) & "SaveEventLogs" & Chr(34) & " " & ex.Source & " - " & ex.Message & vbCrLf & vbCrLf)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the security center's anti-virus records and sends one record per product to the web
    ''' service, numbered from 1. If none are found it sends a single "Not Installed" record, and if
    ''' reading fails it sends "Cannot be determined".
    ''' </summary>
    Sub SaveAntiVirusDetails(ByVal AssetID As Integer, ByVal scope As ManagementScope)
        ' The default instance stays in place if both constructors below throw, and its Get then
        ' fails inside the Try below.
        Dim Query As New Management.ManagementObjectSearcher
        Dim querystring As String = "SELECT * FROM AntivirusProduct"
        Dim i As Integer = 1
        Dim Antivirus As New AntiVirusDetails
        If scope Is Nothing Then
            Try
                Query = New Management.ManagementObjectSearcher("root\SecurityCenter2", querystring)
            Catch ex As Exception
                WriteToLogFile(strLogFile, Now & " >> Error in running AntiVirus detection: " & ex.Message)
            End Try
        Else

            Try
                ' The root\cimv2 scope passed in cannot reach root\SecurityCenter2, so a new scope
                ' for that namespace is built from the remote computer name.
                Dim strComputerName As String = GetOperatingSystemDetails(scope).ComputerName
                scope = New System.Management.ManagementScope("\\" & strComputerName & "\" & "root\SecurityCenter2", connOptions)
                Query = New Management.ManagementObjectSearcher(scope, New Management.ObjectQuery(querystring))
            Catch ex As Exception
                WriteToLogFile(strLogFile, Now & " >> Error in running AntiVirus detection: " & ex.Message)
            End Try
        End If
        Try
            Dim varCollection As Management.ManagementObjectCollection = Query.Get
            ' An empty result still produces one record, so the asset always ends up with at least
            ' one anti-virus entry.
            If varCollection.Count = 0 Then
                Antivirus.DisplayName = "Not Installed"
                Antivirus.IsEnabled = False
                Antivirus.IsUpToDate = False
                webService.SaveAntiVirus(AssetID, i, Antivirus.DisplayName, Antivirus.IsEnabled, Antivirus.IsUpToDate)
            Else
                For Each wmiObject As Management.ManagementObject In varCollection
                    ' Defaults are reset for each product so that values from the previous product
                    ' do not carry over.
                    Antivirus.DisplayName = "Cannot be determined"
                    Antivirus.IsEnabled = False
                    Antivirus.IsUpToDate = False
                    If IsNothing(wmiObject.Properties("displayName")) = False Then
                        Antivirus.DisplayName = wmiObject.Properties("displayName").Value.ToString
                    End If

                    If IsNothing(wmiObject.Properties("ProductState")) = False Then
                        'XXYZZ
                        '-- XX Signifies if the Antivirus is Enabled (10, 11) or Not (00)
                        '-- Y Signifies an Unknown State (0 or 1)
                        '-- ZZ Signifies if the Antivirus is Up To Date (00) or Not (10)
                        Dim antivirusValue As String = Hex(wmiObject.Properties("ProductState").Value.ToString)
                        ' Characters 2-3 and 4-5 of the hex text are tested. For example,
                        ' ProductState 266240 gives "41000": "10" means enabled and "00" means up
                        ' to date. By contrast, 397584 gives "61110": "11" means enabled, but "10"
                        ' means not up to date.
                        If Mid(antivirusValue, 2, 2) = "10" Or Mid(antivirusValue, 2, 2) = "11" Then
                            Antivirus.IsEnabled = True
                        Else
                            Antivirus.IsEnabled = False
                        End If
                        If Mid(antivirusValue, 4, 2) = "00" Then
                            Antivirus.IsUpToDate = True
                        Else
                            Antivirus.IsUpToDate = False
                        End If

                    End If


                    webService.SaveAntiVirus(AssetID, i, Antivirus.DisplayName, Antivirus.IsEnabled, Antivirus.IsUpToDate)
                    i = i + 1
                Next
            End If
        Catch ex As Exception
            ' Level 4 adds the stack trace to the log entry; any other level logs only source and
            ' message.
            If intAuditLogRecording = 4 Then
                WriteToLogFile(strLogFile, Now() & " >> Failed to save anti-virus details. " & vbCrLf & "          Source: " & ex.Source & vbCrLf & "          Message: " & ex.Message & vbCrLf & "          Stack Trace: " & ex.StackTrace & vbCrLf)
            Else
                WriteToLogFile(strLogFile, Now() & " >> Failed to save anti-virus details. " & vbCrLf & "          Source: " & ex.Source & vbCrLf & "          Message: " & ex.Message & vbCrLf)
            End If

            logDetails = logDetails & Now() & " >> Failed to save anti-virus details... " & "<br />"
            Antivirus.DisplayName = "Cannot be determined"
            Antivirus.IsEnabled = False
            Antivirus.IsUpToDate = False
            ' Uses the current counter value, so if a failure happens partway through the loop,
            ' the fallback record takes the index of the product that failed.
            webService.SaveAntiVirus(AssetID, i, Antivirus.DisplayName, Antivirus.IsEnabled, Antivirus.IsUpToDate)
        End Try
    End Sub

End Class
