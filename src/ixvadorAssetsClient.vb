' Inventories a Windows machine and reports it to the asset web service. Each scan reads WMI
' through a ManagementScope, and reads the registry locally when the scope is Nothing or remotely
' from the scanned computer otherwise, then pushes results through webService. GetAssetID maps a
' serial number to an asset ID, creating a new asset when the service knows none, and the other
' methods save their findings under such an ID. Output goes to three shared places: the on-screen
' log via UpdateLogText, the log file at strLogFile, and the HTML fragment logDetails, which grows
' across calls. ScanHardware fills the pageFile, os and sys fields but only reads bios, so bios
' must already describe the same machine before it runs.
Imports System.Net.Mail
Imports System.IO

Imports System.DirectoryServices.ActiveDirectory
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography

Imports Microsoft.Win32

Imports System.Management
Imports System.Diagnostics
Imports System.ServiceProcess
Imports norleVan.versaAssetsWebService

Partial Public Class versaAssetsClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Page file details from the latest ScanHardware call; only its TotalSpace is sent, through
    ''' SaveMemory.
    ''' </summary>
    Private pageFile As PageFileDetails
    ''' <summary>
    ''' System details from the latest ScanHardware call, stamped there with the asset ID, computer
    ''' name and OS name before being saved.
    ''' </summary>
    Private sys As SystemDetails

#Region "Sub Main"

#Region "scanning"

    ''' <summary>
    ''' Records the physical host of a virtual machine against AssetID. Nothing is saved unless the
    ''' model reported by WMI contains "Virtual Machine" (a case-sensitive match) and the guest
    ''' registry names a host.
    ''' </summary>
    Public Sub SaveHostMachineName(AssetID As Integer, scope As ManagementScope)

        ' GetSystemDetails runs outside the Try, so a WMI failure here reaches the caller instead
        ' of the error log.
        If GetSystemDetails(scope).Model.Contains("Virtual Machine") Then

            Try
                Dim strMachineName As String = GetOperatingSystemDetails(scope).ComputerName

                'Here can check Client Registry for PID. Older method is to use ixvadorAssetsFunctions.dll.
                'The registry lookup is used instead of the .dll code
                Dim strHostMachineName As String = GetHostMachineName(scope)

                ' GetHostMachineName returns "" whenever the key, the value or the remote
                ' connection is unavailable, so an empty name means there is nothing to save.
                If Not String.IsNullOrEmpty(strHostMachineName) Then
                    webService.SaveAssetPID(AssetID, strHostMachineName)

                    Logging.WriteToLogFile(strLogFile, Now & " >> Host machine for " & strMachineName & " is " & strHostMachineName)
                    UpdateLogText(vbNewLine & " Host machine for " & strMachineName & " is " & strHostMachineName & vbNewLine & vbNewLine)

                    ' Added to the audit HTML whatever the value of intAuditLogRecording, unlike
                    ' the hardware summary in ScanHardware.
                    logDetails &= "  Host machine is " & strHostMachineName & "<br />"
                End If

            Catch ex As Exception
                UpdateLogText("    >> webService.SaveAssetPID Error. " & vbNewLine & "Source: " & ex.Source & " Error: " & ex.Message)
                Logging.WriteToLogFile(strLogFile, Now & " >> Error in Saving Host Machine name. Error: " & ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns the last user to log on, or "" when none can be read. The LogonUI LastLoggedOnUser
    ''' value is tried first, and the WinLogon DefaultUserName value only when that gives an empty
    ''' string. A Nothing scope reads the local registry; otherwise the remote registry of the
    ''' computer named by WMI is read.
    ''' </summary>
    Public Function GetLastLoggedOnUser(scope As ManagementScope) As String
        Dim strLastUserName As String = ""
        Dim crtRegistryKey As RegistryKey
        Dim strRegistrySubkey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Authentication\LogonUI"

        If scope Is Nothing Then
            Try
                crtRegistryKey = Registry.LocalMachine.OpenSubKey(strRegistrySubkey)
                If crtRegistryKey Is Nothing Then
                Else
                    ' A missing value makes GetValue return Nothing, so ToString throws; the Catch
                    ' swallows it and the result stays "", which sends the method into the
                    ' fallback below.
                    strLastUserName = crtRegistryKey.GetValue("LastLoggedOnUser").ToString()
                End If

            Catch ex As Exception
                'An error occurred and the user is not found
            End Try
        Else
            Try
                ' The remote registry is opened by the name WMI reports for the scope, so both WMI
                ' and remote registry access have to succeed for this branch to yield a name.
                Dim strComputerName As String = GetOperatingSystemDetails(scope).ComputerName
                crtRegistryKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, strComputerName).OpenSubKey(strRegistrySubkey)

                If crtRegistryKey Is Nothing Then
                Else
                    strLastUserName = crtRegistryKey.GetValue("LastLoggedOnUser").ToString()
                End If
            Catch ex As Exception
                'An error occurred and the user is not found

            End Try
        End If

        ' Also taken when LastLoggedOnUser exists but holds an empty string.
        If strLastUserName.Length = 0 Then
            strRegistrySubkey = "SOFTWARE\Microsoft\Windows NT\CurrentVersion\WinLogon"
            If scope Is Nothing Then
                Try
                    crtRegistryKey = Registry.LocalMachine.OpenSubKey(strRegistrySubkey)
                    If crtRegistryKey Is Nothing Then
                    Else
                        strLastUserName = crtRegistryKey.GetValue("DefaultUserName").ToString()
                    End If

                Catch ex As Exception
                    'An error occurred and the user is not found
                End Try
            Else
                Try
                    Dim strComputerName As String = GetOperatingSystemDetails(scope).ComputerName
                    crtRegistryKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, strComputerName).OpenSubKey(strRegistrySubkey)

                    If crtRegistryKey Is Nothing Then
                    Else
                        strLastUserName = crtRegistryKey.GetValue("DefaultUserName").ToString()
                    End If
                Catch ex As Exception
                    'An error occurred and the user is not found

                End Try
            End If
        End If


        Return strLastUserName


    End Function

    ''' <summary>
    ''' Returns the PhysicalHostName value that a virtual machine guest keeps in its registry, or ""
    ''' when the key, the value or the connection is missing. Every error is swallowed, so callers
    ''' test only for an empty result.
    ''' </summary>
    Public Function GetHostMachineName(scope As ManagementScope) As String
        Dim strHostMachineName As String = ""
        Dim strRegistrySubkey As String = "SOFTWARE\Microsoft\Virtual Machine\Guest\Parameters"
        Dim crtRegistryKey As RegistryKey

        If scope Is Nothing Then
            Try
                crtRegistryKey = Registry.LocalMachine.OpenSubKey(strRegistrySubkey)
                If crtRegistryKey Is Nothing Then
                Else
                    strHostMachineName = crtRegistryKey.GetValue("PhysicalHostName").ToString()
                End If

            Catch ex As Exception
            End Try
        Else
            Try
                Dim strMachineName As String = GetOperatingSystemDetails(scope).ComputerName
                crtRegistryKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, strMachineName).OpenSubKey(strRegistrySubkey)

                If crtRegistryKey Is Nothing Then
                Else
                    strHostMachineName = crtRegistryKey.GetValue("PhysicalHostName").ToString()
                End If
            Catch ex As Exception

            End Try
        End If
        Return strHostMachineName

    End Function

    ''' <summary>
    ''' Looks up the asset ID for a serial number. When the service answers -1 (unknown), it asks
    ''' for a new asset and returns that ID instead. Any exception yields -1, and
    ''' ScanNetworkPrinters goes on only for IDs above zero.
    ''' </summary>
    Public Function GetAssetID(ByVal serialNumber As String) As Integer
        Dim AssetID As Integer = -1

        ' Only logs the Nothing case; the call below then throws, and the Catch returns -1.
        If IsNothing(Me.webService) Then Logging.WriteToLogFile(Me.strLogFile, Now & " >> GetAssetID() : webService is Nothing. ")



        Try
            AssetID = webService.GetAssetID(serialNumber)

            If AssetID = -1 Then
                AssetID = webService.Get_NewIxvadorAsset()
            End If


        Catch ex As Exception
            AssetID = -1

            UpdateLogText("    >> webService.GetAssetID Error. " & vbNewLine & "Source: " & ex.Source & " Error: " & ex.Message)

            Logging.WriteToLogFile(Me.strLogFile, Now & " >> GetAssetID() Error: " & ex.Source & " - " & ex.Message)

        End Try

        Return AssetID


    End Function


    ''' <summary>
    ''' Collects OS, system, page file and chassis data for one machine, shows it, optionally adds
    ''' it to logDetails, and saves it under AssetID together with each component group scanned
    ''' through the same scope.
    ''' </summary>
    Public Sub ScanHardware(AssetID As Integer, scope As ManagementScope)
        pageFile = GetPageFileDetails(scope)
        os = GetOperatingSystemDetails(scope)
        sys = GetSystemDetails(scope)
        Dim ChassisType As String = GetChassisTypeDetails(scope)

        sys.AssetID = AssetID
        sys.Name = Me.os.ComputerName
        sys.OSName = Me.os.OsName

        UpdateLogText(vbNewLine)
        UpdateLogText("     OS: " & vbTab & vbTab & vbTab & Me.os.OsName & vbNewLine)
        UpdateLogText("     OS Version: " & vbTab & vbTab & Me.os.Version & vbNewLine)
        UpdateLogText("     OS Serial No.: " & vbTab & vbTab & Me.os.SerialNumber & vbNewLine)
        UpdateLogText("     Description: " & vbTab & vbTab & Me.os.Description & vbNewLine)
        UpdateLogText("     Last Bootup: " & vbTab & vbTab & Me.os.LastBootUpTime & vbNewLine)
        UpdateLogText("     Last Logon User: " & vbTab & Me.sys.UserName & vbNewLine)
        UpdateLogText("     Manufacturer: " & vbTab & vbTab & Me.sys.Manufacturer & vbNewLine)
        UpdateLogText("     Model: " & vbTab & vbTab & Me.sys.Model & vbNewLine)
        UpdateLogText("     # of Processors: " & vbTab & Me.sys.NumberOfProcessors & vbNewLine)
        ' Bytes are divided by 1024 three times and rounded to whole GB: 17,094,000,640 bytes is
        ' about 15.92 and shows as 16. Math.Round uses banker's rounding by default, so an exact
        ' 2.5 shows as 2.
        UpdateLogText("     Total Memory: " & vbTab & vbTab & Math.Round(Me.sys.TotalPhysicalMemory / 1024 / 1024 / 1024) & " GB" & vbNewLine)
        UpdateLogText("     System Type: " & vbTab & vbTab & Me.sys.SystemType & vbNewLine)
        UpdateLogText("     Computer Type: " & vbTab & ChassisType & vbNewLine)
        UpdateLogText("     Bios Version: " & vbTab & vbTab & Me.bios.BiosVersion & vbNewLine)
        UpdateLogText("     Bios Serial No.: " & vbTab & Me.bios.SerialNumber & vbNewLine & vbNewLine)

        ' Audit recording levels 2 and 3 add the hardware summary to logDetails; any other level
        ' leaves it out.
        If Me.intAuditLogRecording = 2 Or Me.intAuditLogRecording = 3 Then

            logDetails &= "  OS:              " & Me.os.OsName & "<br />"
            logDetails &= "  OS Version:      " & Me.os.Version & "<br />"
            logDetails &= "  OS Serial No.:      " & Me.os.SerialNumber & "<br />"
            logDetails &= "  Description:     " & Me.os.Description & "<br />"
            logDetails &= "  Last Bootup:     " & Me.os.LastBootUpTime & "<br />"
            logDetails &= "  Last Logon User: " & Me.sys.UserName & "<br />"
            logDetails &= "  Manufacturer:    " & Me.sys.Manufacturer & "<br />"
            logDetails &= "  Model:           " & Me.sys.Model & "<br />"
            logDetails &= "  # of Processors: " & Me.sys.NumberOfProcessors & "<br />"
            logDetails &= "  Total Memory:    " & Math.Round(Me.sys.TotalPhysicalMemory / 1024 / 1024 / 1024) & " GB<br />"
            logDetails &= "  System Type:     " & Me.sys.SystemType & "<br />"
            logDetails &= "  Computer Type:   " & ChassisType & "<br />"
            logDetails &= "  Bios Version:   " & bios.BiosVersion & "<br />"
            logDetails &= "  Bios Serial No.:   " & bios.SerialNumber & "<br />"
        End If

        ' A SaveSystem failure is only logged, and the component scans below still run for the
        ' same AssetID.
        Try
            webService.SaveSystem(sys.AssetID, os.Description, sys.Domain, sys.Model, _
                                  sys.Name, sys.Roles, sys.UserName, sys.Manufacturer,
                                    sys.NumberOfProcessors, sys.SystemType, sys.OSName, ChassisType, os.LastBootUpTime, bios.BiosVersion)
        Catch ex As Exception
            UpdateLogText("    >> webService.SaveSystem Error. " & vbNewLine & "Source: " & ex.Source & " Error: " & ex.Message)

            Logging.WriteToLogFile(Me.strLogFile, Now & " >> webService.SaveSystem failed for AssetID = " & sys.AssetID)
        End Try

        If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> Scanning Processor details for " & sys.Name & " ...")
        ' Every Save...Details call gets the same AssetID and scope, so all component rows
        ' describe the machine summarised above.
        SaveProcessorDetails(AssetID, scope)

        If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> Scanning Disk details for " & sys.Name & " ...")
        SaveDiskDetails(AssetID, scope)

        If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> Scanning Logical Disk details for " & sys.Name & " ...")
        SaveLogicalDiskDetails(AssetID, scope)

        If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> Scanning Network details for " & sys.Name & " ...")
        SaveNetworkDetails(AssetID, scope)

        If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> Scanning Video details for " & sys.Name & " ...")
        SaveVideoDetails(AssetID, scope)

        If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> Scanning Sound details for " & sys.Name & " ...")
        SaveSoundDetails(AssetID, scope)

        ' From here on no Try surrounds the service calls, so a failure propagates to the caller
        ' and skips the hardware, memory and enclosure saves.
        Dim assetTypeID As Integer = webService.GetAssetTypeIDByOSName(os.OsName)
        Dim assetManufacturerID As Integer = webService.GetAssetManufacturerIDByName(sys.Manufacturer)

        If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> Saving Hardware details for " & sys.Name & " ...")
        ' The computer name fills two argument positions, and bios.SerialNumber serves as the
        ' hardware serial.
        webService.SaveHardwareAsset(sys.AssetID, os.ComputerName, assetTypeID, assetManufacturerID, bios.SerialNumber, sys.Model, sys.UserName, os.ComputerName)

        If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> Saving Memory details for " & sys.Name & " ...")
        webService.SaveMemory(sys.AssetID, pageFile.TotalSpace, sys.TotalPhysicalMemory, os.TotalVirtualMemory)

        If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> Saving Enclosure details for " & sys.Name & " ...")
        webService.SaveEnclosure(sys.AssetID, sys.Manufacturer, bios.SerialNumber)
    End Sub


    ''' <summary>
    ''' Finds printer shares on the first domain controller of the current domain by running "net
    ''' view" against it. The text after "Print" on each matching output line is used as a serial
    ''' number for GetAssetID, and the result is then recorded through SaveAgentScans.
    ''' </summary>
    Public Sub ScanNetworkPrinters()
        Dim DCName As String

        Try
            UpdateLogText(" Determining Domain Controller: " & vbNewLine)
            ' Throws when the machine is not in a domain or no controller is listed; the outer
            ' Catch logs this and the method ends.
            DCName = System.DirectoryServices.ActiveDirectory.Domain.GetCurrentDomain().DomainControllers(0).Name
            UpdateLogText(" Domain Controller: " & DCName & vbNewLine & vbNewLine)

            logDetails &= Now & " >> Domain Controller: " & DCName & "<br />"


            Dim psi As New ProcessStartInfo("net", "view " & DCName)
            ' UseShellExecute has to be False for RedirectStandardOutput to work.
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.CreateNoWindow = True
            psi.WindowStyle = ProcessWindowStyle.Hidden

            Dim p As New Process() With {.StartInfo = psi}
            p.Start()

            Dim output As String

            ' ReadToEnd returns only when net closes its output, so the whole listing is in hand
            ' before any parsing.
            Using stdOutput As System.IO.StreamReader = p.StandardOutput
                output = stdOutput.ReadToEnd()
            End Using
            p.Close()

            For Each line As String In output.Split({Environment.NewLine}, StringSplitOptions.None)
                If line.Contains("Print") Then
                    ' Keeps everything after the first "Print" and trims it. For "LJ4050
                    ' Print      ABC123", the start moves 5 characters past the index of "Print",
                    ' the length covers the rest of the line, and trimming leaves "ABC123".
                    line = Trim(line.Substring(line.IndexOf("Print") + 5, line.Length - line.IndexOf("Print") - 5))

                    Dim intAssetID As Integer
                    intAssetID = GetAssetID(line)

                    ' IDs of zero or below are skipped: -1 comes from a failed GetAssetID, and -2
                    ' is logged as a duplicate serial number.
                    If intAssetID > 0 Then
                        ' Stage 1 is sent with empty details, and the stage 2 save below happens
                        ' only when that call does not return -1.
                        If webService.SaveAgentScans(intAssetID, 1, "", 1) = -1 Then
                        Else
                            Try
                                UpdateLogText(" Network Printer: " & line & vbNewLine & vbNewLine)
                                logDetails &= Now & " >> Network Printer: " & line & "<br />"

                                ' At audit level 0 an empty detail string is sent. Otherwise
                                ' logDetails goes out whole, including everything gathered earlier
                                ' in this run, because it is not reset between printers.
                                If intAuditLogRecording = 0 Then logDetails = ""

                                webService.SaveAgentScans(intAssetID, 2, logDetails, 1)
                            Catch ex As Exception
                                logDetails &= Now & " >> Error Saving Network Printer: " & ex.Source & "; " & ex.Message & "<br />"

                                ' Status -2 marks a failed printer scan. A failure of this call
                                ' leaves the error in logDetails, and the loop goes on.
                                Try
                                    webService.SaveAgentScans(intAssetID, 2, logDetails, -2)
                                Catch
                                End Try
                            End Try
                        End If

                    Else
                        If intAssetID = -2 Then Logging.WriteToLogFile(strLogFile, Now & " >> Cannot save network printer. Multiple serial numbers detected.")
                    End If
                End If
            Next

            ' The path is joined literally, so the percent signs are not expanded as an
            ' environment variable. Only a folder actually named %LOCALAPPDATA% under the working
            ' directory is removed, together with its contents.
            If Directory.Exists(Environment.CurrentDirectory & "\%LOCALAPPDATA%") Then
                Directory.Delete(Environment.CurrentDirectory & "\%LOCALAPPDATA%", True)
            End If

        Catch ex As Exception
            Logging.WriteToLogFile(strLogFile, Now & " >> Error saving network printers. " & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Hands each printer registry key that exists to SavePrinter: the local-printer key and the
    ''' LanMan network-printer key. A Nothing scope reads the local registry. Otherwise computer is
    ''' opened remotely and each key is read in both the 32-bit and 64-bit views, so SavePrinter can
    ''' run up to four times for a remote machine and twice for the local one.
    ''' </summary>
    Public Sub ScanAllPrinters(ClientID As Integer, scope As ManagementScope, computer As String)
        Logging.WriteToLogFile(strLogFile, Now & " >> Scanning for local printer details on " & computer)

        Dim crtRegistryKey As RegistryKey
        Dim strRegistrySubkey As String = ""

        ' Each open has its own Try, so one missing or inaccessible key does not stop the others
        ' from being read.
        If scope Is Nothing Then
            strRegistrySubkey = "SYSTEM\CurrentControlSet\Control\Print\Printers"
            Try
                crtRegistryKey = Registry.LocalMachine.OpenSubKey(strRegistrySubkey)
                If crtRegistryKey Is Nothing Then
                    If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> ScanLocalPrinters - local machine - Registry key does Not exist. ")
                Else
                    SavePrinter(ClientID, crtRegistryKey, computer)
                End If

            Catch ex As Exception
                Logging.WriteToLogFile(strLogFile, Now & " >> ScanLocalPrinters - Cannot open local machine registry key." & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message : " & ex.Message)
            End Try

            strRegistrySubkey = "SYSTEM\CurrentControlSet\Control\Print\Providers\LanMan Print Services\Servers\Printers"
            Try
                crtRegistryKey = Registry.LocalMachine.OpenSubKey(strRegistrySubkey)
                If crtRegistryKey Is Nothing Then
                    If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> ScanNetworkPrinters - local machine - Registry key does Not exist. ")
                Else
                    SavePrinter(ClientID, crtRegistryKey, computer)
                End If
            Catch ex As Exception
                Logging.WriteToLogFile(strLogFile, Now & " >> ScanNetworkPrinters - Cannot open local machine registry key." & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message : " & ex.Message)
            End Try
        Else
            strRegistrySubkey = "SYSTEM\CurrentControlSet\Control\Print\Printers"
            Try
                ' Opening a remote base key needs the Remote Registry service and access rights on
                ' computer; any failure lands in the Catch and is logged.
                crtRegistryKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, computer, RegistryView.Registry32).OpenSubKey(strRegistrySubkey)
                If crtRegistryKey Is Nothing Then
                    If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> ScanLocalPrinters - Remote Registry 32 bit Key does not exist. ")
                Else
                    SavePrinter(ClientID, crtRegistryKey, computer)
                End If
            Catch ex As Exception
                Logging.WriteToLogFile(strLogFile, Now & " >> ScanLocalPrinters - Cannot open remote machine 32 bit registry key." & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message : " & ex.Message)
            End Try
            Try
                crtRegistryKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, computer, RegistryView.Registry64).OpenSubKey(strRegistrySubkey)
                If crtRegistryKey Is Nothing Then
                    If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> ScanLocalPrinters - Remote Registry 64 bit Key does not exist. ")
                Else
                    SavePrinter(ClientID, crtRegistryKey, computer)
                End If
            Catch ex As Exception
                Logging.WriteToLogFile(strLogFile, Now & " >> ScanLocalPrinters - Cannot open remote machine 64 bit registry key." & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message : " & ex.Message)
            End Try

            strRegistrySubkey = "SYSTEM\CurrentControlSet\Control\Print\Providers\LanMan Print Services\Servers\Printers"

            Try
                crtRegistryKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, computer, RegistryView.Registry32).OpenSubKey(strRegistrySubkey)
                If crtRegistryKey Is Nothing Then
                    If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> ScanNetworkPrinters - Remote Registry 32 bit Key does not exist. ")
                Else
                    SavePrinter(ClientID, crtRegistryKey, computer)
                End If
            Catch ex As Exception
                Logging.WriteToLogFile(strLogFile, Now & " >> ScanNetworkPrinters - Cannot open remote machine 32 bit registry key." & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message : " & ex.Message)
            End Try
            Try
                crtRegistryKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, computer, RegistryView.Registry64).OpenSubKey(strRegistrySubkey)
                If crtRegistryKey Is Nothing Then
                    If blnVerboseLogging Then Logging.WriteToLogFile(strLogFile, Now & " >> ScanNetworkPrinters - Remote Registry 64 bit Key does not exist. ")
                Else
                    SavePrinter(ClientID, crtRegistryKey, computer)
                End If
            Catch ex As Exception
                Logging.WriteToLogFile(strLogFile, Now & " >> ScanNetworkPrinters - Cannot open remote machine 64 bit registry key." & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message : " & ex.Message)
            End Try

        End If
        UpdateLogText(vbNewLine)
    End Sub

#End Region

#End Region

End Class
