' Gathers printer, operating system, computer, processor, network adapter and disk details from
' the registry and WMI, and sends them to the web service under an asset ID. SavePrinter walks a
' registry key that holds one subkey per printer, resolves each named printer to an asset through
' GetAssetID and saves it. Every WMI method runs its query through
' ManagementObjectSearchWithNotification on the scope it is given. The Get methods return a filled
' details object. The Save methods send one row per result with a counter that starts at 1. All
' methods share the form's strLogFile, the HTML log text logDetails, and intAuditLogRecording,
' where 2 or 3 adds per-item fields and 4 adds a stack trace for logical disk failures. Exceptions
' are logged and absorbed, so a failed scan never reaches the caller.
Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory
Imports System.IO
Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Web
Imports System.Web.Services.Protocols
Imports Microsoft.Win32
Imports norleVan.versaAssetsWebService

Partial Public Class versaAssetsClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rk must hold one subkey per printer, and each of those holds property subkeys with the
    ''' values. Each value is read in its own Try. A missing value makes GetValue return Nothing,
    ''' and the ToString call then throws, so that one field keeps its default and the other fields
    ''' are still read.
    ''' </summary>
    Public Sub SavePrinter(ClientID As Integer, rk As RegistryKey, computer As String)
        Dim intAssetID As Integer = 0

        '*** Get the subkey names ***
        Dim Printers As String()
        Try
            ' If the printer list itself cannot be read, the method returns without saving
            ' anything.
            Printers = rk.GetSubKeyNames
        Catch ex As Exception
            Logging.WriteToLogFile(strLogFile, Now() & " >> SavePrinter - Exception in GetSubKeyNames. Error: " & ex.Message)
            Exit Sub
        End Try

        For i As Integer = 0 To Printers.Length - 1
            ' A new PrinterDetails for each printer keeps fields from the previous printer from
            ' carrying over.
            Dim objPrinter As New PrinterDetails

            '*** Get the printer subkeys ***
            Dim printerkey As RegistryKey
            Dim printersubkeys As String()
            Try
                ' If OpenSubKey returns Nothing instead of throwing, the next line throws on it,
                ' so that printer is skipped in the same way.
                printerkey = rk.OpenSubKey(Printers(i))
                printersubkeys = printerkey.GetSubKeyNames
            Catch ex As Exception
                Logging.WriteToLogFile(strLogFile, Now() & " >> SavePrinter - Exception in OpenSubKey. Counter (i) =" & i.ToString() & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message: " & ex.Message)
                ' Only this printer is skipped; the scan goes on with the next one.
                Continue For
            End Try

            '*** Get the printer port ***
            Try
                ' Port is read from the printer's own key, not from its property subkeys.
                objPrinter.PrinterPort = printerkey.GetValue("Port").ToString()
            Catch ex As Exception

            End Try

            '*** Get the printer properties ***
            For j As Integer = 0 To printersubkeys.Length - 1
                Dim key As RegistryKey
                Try
                    ' When opening one property subkey throws, the remaining subkeys of this
                    ' printer are skipped. The printer is still saved with the fields read so far.
                    ' A subkey that is not found gives Nothing, which makes every read below throw
                    ' and be ignored.
                    key = printerkey.OpenSubKey(printersubkeys(j))
                Catch ex As Exception
                    Logging.WriteToLogFile(strLogFile, Now() & " >> SavePrinter - Exception in OpenSubKey. Counter (j) =" & j.ToString() & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message: " & ex.Message)
                    Exit For
                End Try

                Try
                    ' Every property subkey is read into the same object, so when several subkeys
                    ' hold a value, the last one read wins.
                    objPrinter.Name = key.GetValue("printerName").ToString()
                Catch ex As Exception

                End Try

                Try
                    objPrinter.HardwareID = key.GetValue("HardwareID").ToString()
                Catch ex As Exception

                End Try

                Try
                    objPrinter.PrinterDriver = key.GetValue("driverName").ToString()
                Catch ex As Exception

                End Try

                Try
                    objPrinter.Location = key.GetValue("location").ToString()
                Catch ex As Exception

                End Try

                Try
                    objPrinter.ManufacturerName = key.GetValue("Manufacturer").ToString()
                    If Not String.IsNullOrEmpty(objPrinter.ManufacturerName) Then
                        ' The manufacturer ID is looked up by name. If the lookup throws,
                        ' ManufacturerID keeps its default while ManufacturerName stays set.
                        objPrinter.ManufacturerID = webService.GetAssetManufacturerIDByName(objPrinter.ManufacturerName)
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' IIf evaluates both branches, so the value is read twice. "5" gives 5 and a
                    ' non-numeric text gives 0. A missing value throws before IsNumeric runs,
                    ' which leaves Priority unchanged.
                    objPrinter.Priority = CInt(IIf(IsNumeric(key.GetValue("priority").ToString()), key.GetValue("priority").ToString(), 0))
                Catch ex As Exception

                End Try

                Try
                    objPrinter.Model = key.GetValue("Model").ToString()
                Catch ex As Exception

                End Try

                Try
                    objPrinter.MediaSupported = key.GetValue("printMediaSupported").ToString()
                Catch ex As Exception

                End Try

                Try
                    objPrinter.ShareName = key.GetValue("printShareName").ToString()
                Catch ex As Exception

                End Try

                Try
                    objPrinter.SpoolDirectory = key.GetValue("printSpooling").ToString()
                Catch ex As Exception

                End Try
                ' The check is needed because key is Nothing when OpenSubKey found no subkey.
                If key IsNot Nothing Then key.Close()
            Next j
            printerkey.Close()

            ' A printer with no name is never saved; it is only noted in the log file.
            If Not String.IsNullOrEmpty(objPrinter.Name) Then
                ' Name "P1" with manufacturer "M" shows as "    P1 (M)". With no manufacturer it
                ' shows as "    P1".
                UpdateLogText("    " & objPrinter.Name & CStr(IIf(String.IsNullOrEmpty(objPrinter.ManufacturerName), "", " (" & objPrinter.ManufacturerName & ")")) & vbNewLine)
                logDetails = logDetails & Now() & " >>    " & objPrinter.Name & CStr(IIf(String.IsNullOrEmpty(objPrinter.ManufacturerName), "", " (" & objPrinter.ManufacturerName & ")")) & "<br />"

                Try
                    ' If GetAssetID throws, this printer is skipped and the loop goes on to the
                    ' next one.
                    intAssetID = GetAssetID(objPrinter.Name)
                Catch ex As Exception
                    intAssetID = -1
                    Logging.WriteToLogFile(strLogFile, Now() & " >> webService.GetAssetID failed. Error:  " & ex.Message)
                    Continue For
                End Try

                ' Only a positive ID is saved, and -2 is logged as a serial number conflict. Any
                ' other result, such as 0, drops the printer without a log entry.
                If intAssetID > 0 Then
                    Try
                        webService.SaveNetworkPrinter(intAssetID, objPrinter.Name, objPrinter.PrinterPort, objPrinter.PrinterDriver, objPrinter.ManufacturerID, objPrinter.SerialNumber, objPrinter.Model, objPrinter.Location)

                        ' The success line is written only when verbose logging is on; failures
                        ' are always written.
                        If blnVerboseLogging = True Then Logging.WriteToLogFile(strLogFile, Now() & " >> Saved local printer: " & objPrinter.Name)
                    Catch ex As Exception
                        Logging.WriteToLogFile(strLogFile, Now() & " >> Error saving local printer" & vbNewLine & "Source: " & ex.Source & vbNewLine & "Message: " & ex.Message)
                    End Try

                ElseIf intAssetID = -2 Then

                    Logging.WriteToLogFile(strLogFile, Now() & " >> Cannot save local printer. Multiple serial numbers detected.")

                End If
            Else
                Logging.WriteToLogFile(strLogFile, Now() & " >> Print name not defined.")
            End If
        Next i
    End Sub

    ''' <summary>
    ''' The method always returns an object. If any read throws, the fields set before it keep their
    ''' values and the rest keep their defaults.
    ''' </summary>
    Public Function GetOperatingSystemDetails(scope As System.Management.ManagementScope) As OperatingSystemDetails
        Dim objOS As New OperatingSystemDetails
        Try
            Dim sql As String = "SELECT * FROM Win32_OperatingSystem"
            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, sql)

            ' Only the first result is used. With no result, wmi is Nothing, and the next read
            ' throws into the Catch.
            Dim wmi As ManagementObject = searcher.Get.Cast(Of ManagementObject).ElementAtOrDefault(0)

            objOS.OsName = wmi("name").ToString
            ' Only the text before the first "|" is kept, so "A|B|C" becomes "A".
            If objOS.OsName.Contains("|") = True Then objOS.OsName = objOS.OsName.Substring(0, objOS.OsName.IndexOf("|"))

            ' A service pack is added only when its major number is not zero. Major 2 and minor 0
            ' turn "Name " into "Name SP2.0".
            If CInt(wmi("ServicePackMajorVersion")) <> 0 Then
                objOS.OsName = Trim(objOS.OsName) & " SP" & wmi("ServicePackMajorVersion").ToString & "." & wmi("ServicePackMinorVersion").ToString
            End If

            objOS.Version = wmi("version").ToString
            objOS.ComputerName = wmi("csname").ToString
            objOS.SerialNumber = wmi("serialNumber").ToString
            objOS.Description = wmi("Description").ToString
            objOS.TotalVirtualMemory = wmi("TotalVirtualMemorySize").ToString
            ' Only the first eight characters are kept, which is the yyyyMMdd date part of the CIM
            ' datetime text, and they then go through Clean.
            objOS.LastBootUpTime = Clean(Strings.Left(wmi("LastBootUpTime").ToString, 8))
        Catch ex As Exception
            Logging.WriteToLogFile(strLogFile, Now() & " >> Error Getting Operating System Details. Error: " & ex.Message)
        End Try
        Return objOS
    End Function

    ''' <summary>
    ''' Only the first Win32_ComputerSystem result is used. With no result, wmi is Nothing and the
    ''' first read throws into the Catch, which returns an empty object.
    ''' </summary>
    Public Function GetSystemDetails(scope As System.Management.ManagementScope) As SystemDetails
        Dim objCS As New SystemDetails
        Try
            Dim sql As String = "SELECT * FROM Win32_ComputerSystem"
            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, sql)

            Dim wmi As ManagementObject = searcher.Get.Cast(Of ManagementObject).ElementAtOrDefault(0)

            objCS.Description = CStr(wmi("Description"))
            objCS.Domain = CStr(wmi("Domain"))
            objCS.Model = CStr(wmi("Model"))
            If Not wmi("Roles") Is Nothing Then
                ' The roles are joined with a trailing separator, so {"A","B"} becomes "A, B, ".
                For Each Role As String In CType(wmi("Roles"), String())
                    objCS.Roles += Role + ", "
                Next
            End If
            objCS.UserName = CStr(wmi("UserName"))
            ' An empty user name falls back to GetLastLoggedOnUser on the same scope.
            ' IsNullOrEmpty already covers Nothing, so the first test adds nothing to the result.
            If objCS.UserName Is Nothing Or String.IsNullOrEmpty(objCS.UserName) Then objCS.UserName = GetLastLoggedOnUser(scope)
            objCS.Manufacturer = CStr(wmi("Manufacturer"))
            ' CInt of a null property gives 0.
            objCS.NumberOfProcessors = CInt(wmi("NumberOfProcessors"))
            objCS.SystemType = CStr(wmi("SystemType"))
            objCS.TotalPhysicalMemory = CStr(wmi("TotalPhysicalMemory"))
        Catch ex As Exception
            Logging.WriteToLogFile(strLogFile, Now() & " >> Error Getting System Details. Error: " & ex.Message)
        End Try
        Return objCS
    End Function

    ''' <summary>
    ''' The single ProcessorDetails object is reused for every processor, which works because each
    ''' field is assigned again on every row.
    ''' </summary>
    Public Sub SaveProcessorDetails(AssetID As Integer, scope As System.Management.ManagementScope)
        logDetails = logDetails & Now() & " >> Scanning for Processor Details... <br />"

        Try
            Dim sql As String = "SELECT * FROM Win32_Processor"
            Dim counter As Integer = 1
            Dim objP As New ProcessorDetails

            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, sql)

            ' An exception on any row, from a conversion or from the web service, ends the loop.
            ' Processors saved before it stay saved, and the log only records that the scan
            ' failed.
            For Each wmi As ManagementObject In searcher.Get
                objP.CurrentClockSpeed = CInt(wmi("currentclockspeed"))
                objP.DeviceID = CStr(wmi("DeviceId"))
                objP.Family = CInt(wmi("Family"))
                objP.Manufacturer = CStr(wmi("Manufacturer"))
                objP.MaxClockSpeed = CInt(wmi("MaxClockSpeed"))
                objP.Name = CStr(wmi("Name"))
                objP.Version = CStr(wmi("Version"))
                objP.ProcessorID = CStr(wmi("ProcessorId"))
                objP.ProcessorType = CInt(wmi("ProcessorType"))
                objP.Revision = CInt(wmi("Revision"))

                ' counter is sent as the 1-based position of the processor in the query result.
                webService.SaveProcessor(AssetID, counter, objP.CurrentClockSpeed, objP.DeviceID, objP.Family, objP.Manufacturer, objP.MaxClockSpeed, objP.Name, objP.Version, objP.ProcessorID, objP.ProcessorType, objP.Revision)

                counter = counter + 1

                ' The per-field lines are added only at recording levels 2 and 3.
                If intAuditLogRecording = 2 Or intAuditLogRecording = 3 Then
                    logDetails = logDetails & "  Name:          " & objP.Name & "<br />"
                    logDetails = logDetails & "  Version:       " & objP.Version & "<br />"
                    logDetails = logDetails & "  ProcessorType: " & objP.ProcessorType & "<br />"
                    logDetails = logDetails & "  ProcessorID:   " & objP.ProcessorID & "<br />"
                    logDetails = logDetails & "  DeviceID:      " & objP.DeviceID & "<br />"
                    logDetails = logDetails & "  MaxClockSpeed: " & objP.MaxClockSpeed & "<br />"
                    logDetails = logDetails & "  ClockSpeed:    " & objP.CurrentClockSpeed & "<br />"
                    logDetails = logDetails & "  Family:        " & objP.Family & "<br />"
                    logDetails = logDetails & "  Manufacturer:  " & objP.Manufacturer & "<br />"
                    logDetails = logDetails & "  Revision:      " & objP.Revision & "<br /><br />"
                End If
            Next
        Catch ex As Exception
            Logging.WriteToLogFile(strLogFile, Now() & " >> Error Saving Processor Details. Error: " & ex.Message)
            logDetails = logDetails & Now() & " >> Error Scanning for Processor Details... <br />"
        End Try
    End Sub

    ''' <summary>
    ''' Only adapters with IPEnabled set are queried. Each adapter is sent as its own row with a
    ''' 1-based counter.
    ''' </summary>
    Public Sub SaveNetworkDetails(AssetID As Integer, scope As System.Management.ManagementScope)
        logDetails = logDetails & Now() & " >> Scanning for Network Details... <br />"

        Try
            Dim sql As String = "SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True"

            Dim objN As NetworkDetails
            Dim counter As Integer = 1

            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, sql)

            For Each wmi As ManagementObject In searcher.Get
                ' A new object is needed for each adapter, because the fields below are built with
                ' += and would otherwise pile up across adapters.
                objN = New NetworkDetails
                If Not wmi("DefaultIPGateway") Is Nothing Then
                    For Each IPGateway As String In CType(wmi("DefaultIPGateway"), String())
                        ' Gateways, addresses and subnets are each joined with a trailing " - ",
                        ' so {"A","B"} becomes "A - B - ". A null array leaves the field Nothing.
                        objN.DefaultIPGateway += IPGateway + " - "
                    Next
                End If
                ' CBool and CInt turn a null property into False and 0.
                objN.DHCPEnabled = CBool(wmi("DHCPEnabled"))
                objN.Index = CInt(wmi("Index"))
                If Not wmi("IPAddress") Is Nothing Then
                    For Each IPAddress As String In CType(wmi("IPAddress"), String())
                        objN.IPAddress += IPAddress + " - "
                    Next
                End If
                If Not wmi("IPSubnet") Is Nothing Then
                    For Each IPSubnet As String In CType(wmi("IPSubnet"), String())
                        objN.IPSubnet += IPSubnet + " - "
                    Next
                End If
                ' CStr keeps a null property as Nothing, so these values reach the web service as
                ' Nothing.
                objN.MACAddress = CStr(wmi("MACAddress"))
                objN.ServiceName = CStr(wmi("ServiceName"))
                objN.DHCPServer = CStr(wmi("DHCPServer"))

                webService.SaveNetwork(AssetID, counter, objN.DefaultIPGateway, objN.DHCPEnabled, objN.Index, objN.IPAddress, objN.IPSubnet, objN.MACAddress, objN.ServiceName, objN.DHCPServer)

                counter = counter + 1

                If intAuditLogRecording = 2 Or intAuditLogRecording = 3 Then
                    logDetails = logDetails & "  DHCP:        " & If(objN.DHCPEnabled = True, "Enabled", "Disabled") & "<br />"
                    logDetails = logDetails & "  DHCPServer:  " & objN.DHCPServer & "<br />"
                    logDetails = logDetails & "  ServiceName: " & objN.ServiceName & "<br />"
                    logDetails = logDetails & "  MACAddress:  " & objN.MACAddress & "<br />"
                    logDetails = logDetails & "  IPAddress:   " & objN.IPAddress & "<br />"
                    logDetails = logDetails & "  IPSubnet:    " & objN.IPSubnet & "<br />"
                    logDetails = logDetails & "  Gateway:     " & objN.DefaultIPGateway & "<br /><br />"
                End If
            Next
        Catch ex As Exception
            Logging.WriteToLogFile(strLogFile, Now() & " >> Error Saving Network Details. Error: " & ex.Message)
            logDetails = logDetails & Now() & " >> Error Scanning for Network Details... <br />"
        End Try
    End Sub

    ''' <summary>
    ''' Each physical disk from Win32_DiskDrive is sent as its own row. The single DiskDetails
    ''' object is reused because every field is assigned again on each row.
    ''' </summary>
    Public Sub SaveDiskDetails(AssetID As Integer, scope As System.Management.ManagementScope)
        logDetails = logDetails & Now() & " >> Scanning for Disk Details... <br />"
        Try
            Dim sql As String = "SELECT * FROM Win32_DiskDrive"

            Dim objDS As New DiskDetails
            Dim counter As Integer = 1

            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, sql)

            For Each wmi As ManagementObject In searcher.Get
                objDS.PNPDeviceID = Clean(CStr(wmi("PNPDeviceID")))
                objDS.Model = Clean(CStr(wmi("Model")))
                objDS.Description = Clean(CStr(wmi("Description")))
                objDS.DeviceID = Clean(CStr(wmi("DeviceID")))
                objDS.InterfaceType = Clean(CStr(wmi("InterfaceType")))
                objDS.Manufacturer = Clean(CStr(wmi("Manufacturer")))
                objDS.MediaType = Clean(CStr(wmi("MediaType")))
                ' A null Partitions or Index becomes 0.
                objDS.Partitions = CInt(wmi("Partitions"))
                objDS.Index = CInt(wmi("Index"))
                ' A null Size, as of a card reader with no media, is sent as 0. The Decimal round
                ' trip throws on a non-numeric Size, which ends the scan of all remaining disks.
                objDS.Size = CStr(Decimal.Parse(If(wmi("Size"), 0).ToString))

                webService.SaveDisk(AssetID, counter, objDS.PNPDeviceID, objDS.Model, objDS.Description, objDS.DeviceID, objDS.Index, objDS.InterfaceType, objDS.Manufacturer, objDS.MediaType, objDS.Partitions, objDS.Size)

                counter = counter + 1

                If intAuditLogRecording = 2 Or intAuditLogRecording = 3 Then
                    logDetails = logDetails & "  PNPDeviceID:   " & objDS.PNPDeviceID & "<br />"
                    logDetails = logDetails & "  Model:   " & objDS.Model & "<br />"
                    logDetails = logDetails & "  Description:   " & objDS.Description & "<br />"
                    logDetails = logDetails & "  DeviceID:      " & objDS.DeviceID & "<br />"
                    logDetails = logDetails & "  InterfaceType: " & objDS.InterfaceType & "<br />"
                    logDetails = logDetails & "  Manufacturer:  " & objDS.Manufacturer & "<br />"
                    logDetails = logDetails & "  MediaType:     " & objDS.MediaType & "<br />"
                    logDetails = logDetails & "  Partitions:    " & objDS.Partitions & "<br />"
                    ' Bytes are converted to GiB and rounded. For example, 500107862016 divided by
                    ' 1024 three times is about 465.76, which shows as 466 GB. A null Size shows
                    ' as 0 GB.
                    logDetails = logDetails & "  Size:          " & Math.Round(CLng(objDS.Size) / 1024 / 1024 / 1024) & " GB<br /><br />"
                End If
            Next
        Catch ex As Exception
            Logging.WriteToLogFile(strLogFile, Now() & " >> Error Saving Disk Details. Error: " & ex.Message)
            logDetails = logDetails & Now() & " >> Error Scanning for Disk Details... <br />"
        End Try
    End Sub

    ''' <summary>
    ''' Only removable, local and RAM disk drive types (2, 3 and 6) are read.
    ''' </summary>
    Public Sub SaveLogicalDiskDetails(AssetID As Integer, scope As System.Management.ManagementScope)
        logDetails = logDetails & Now() & " >> Scanning for Logical Disk Details... <br />"

        Try
            Dim sql As String = "SELECT * FROM Win32_LogicalDisk WHERE (DriveType = 2 OR DriveType = 3 OR DriveType = 6)"

            Dim objLD As New LogicalDiskDetails
            Dim counter As Integer = 1

            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, sql)

            For Each wmi As ManagementObject In searcher.Get
                ' The defaults are reset on each row because the object is reused. A missing value
                ' therefore gives "Unknown" or "0", not the value from the previous drive.
                objLD.Name = "Unknown" : objLD.Size = "0" : objLD.FreeSpace = "0"
                If Not IsNothing(wmi("Name")) Then
                    objLD.Name = Clean(wmi("Name").ToString)
                End If
                If Not IsNothing(wmi("Size")) Then
                    objLD.Size = wmi("Size").ToString
                End If
                If Not IsNothing(wmi("FreeSpace")) Then
                    objLD.FreeSpace = wmi("FreeSpace").ToString
                End If
                ' Unlike the other scans, the detail lines are added before the save, so they stay
                ' in logDetails even when the save throws.
                If intAuditLogRecording = 2 Or intAuditLogRecording = 3 Then
                    logDetails = logDetails & "  Name:      " & objLD.Name & "<br />"
                    ' CLng of "0" gives 0 GB. A Size that is not an integer text would throw here
                    ' and end the whole scan.
                    logDetails = logDetails & "  Size:      " & Math.Round(CLng(objLD.Size) / 1024 / 1024 / 1024) & " GB<br /><br />"
                    logDetails = logDetails & "  FreeSpace: " & Math.Round(CLng(objLD.FreeSpace) / 1024 / 1024 / 1024) & " GB<br /><br />"
                End If
                ' Size and FreeSpace are sent as the raw byte text read from WMI, or as "0" when
                ' missing.
                webService.SaveLogicalDisk(AssetID, counter, objLD.Name, objLD.Size, objLD.FreeSpace)

                counter = counter + 1
            Next

        Catch ex As Exception
            ' Only recording level 4 adds the stack trace to the log file entry.
            If intAuditLogRecording = 4 Then
                Logging.WriteToLogFile(strLogFile, Now() & " >> Failed to save logical disk details. " & vbNewLine & "          " & "Source: " & ex.Source & vbNewLine & "          " & "Message: " & ex.Message _
               & vbNewLine & "          " & "Stack Trace: " & ex.StackTrace & vbNewLine)
            Else
                Logging.WriteToLogFile(strLogFile, Now() & " >> Failed to save logical disk details. " & vbNewLine & "          " & "Source: " & ex.Source & vbNewLine & "          " & "Message: " & ex.Message & vbNewLine)
            End If
            logDetails = logDetails & Now() & " >> Failed to save logical disk details... <br />"
        End Try
    End Sub

End Class
