' Collects hardware and installed-software inventory by running WMI queries against the given
' ManagementScope through ManagementObjectSearchWithNotification, then sends the results to
' webService. The video and sound scans walk every returned instance, reuse one details object
' that is reset before each instance, and number devices from 1. The BIOS, page file and chassis
' readers look only at the first instance and return a value, logging any error instead of raising
' it. The software scan filters out likely Windows Update entries, resolves a software asset ID,
' then links and reports each product. All methods share logDetails (accumulated text with <br />
' breaks), intAuditLogRecording (detail level) and strLogFile.
Imports System.IO
Imports System.Management
Imports System.Security.Cryptography
Imports System.Environment
Imports System.Resources
Imports Microsoft.Win32
Imports norleVan.Logging
Imports norleVan.versaAssetsWebService

Partial Public Class versaAssetsClient
    Inherits Form

    ''' <summary>
    ''' Read only by ScanSoftware_Win32: while False, products whose names contain "Security Update"
    ''' or "Update for" are skipped instead of being reported.
    ''' </summary>
    Dim blnIncludeWindowsUpdate As Boolean

    ''' <summary>
    ''' Sends one webService.SaveVideo call per Win32_VideoController instance. An exception from
    ''' any instance or from the web call ends the loop, so later controllers are not saved. The
    ''' error is logged instead of being raised.
    ''' </summary>
    Public Sub SaveVideoDetails(AssetID As Integer, scope As ManagementScope)

        ' logDetails is plain text with <br /> as line breaks, so every entry appended in this
        ' file ends with one.
        logDetails = logDetails & Now() & " >> Scanning for Video Details... <br />"

        ' *************************************************
        ' Create Video objects with wmi Win32_VideoController
        ' http://msdn.microsoft.com/en-us/library/aa394512(v=vs.85).aspx
        ' *************************************************
        Try
            Dim query As String = "SELECT * FROM Win32_VideoController"

            ' A single object is reused for every controller, which is why each of its fields is
            ' reset at the top of the loop.
            Dim VideoDetails As New VideoDetails

            ' 1-based position of the controller in the WMI result, passed as the second SaveVideo
            ' argument: the first controller is 1, the second 2.
            Dim i As Integer = 1
            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, query)

            For Each wmi As ManagementObject In searcher.Get()
                ' Without this reset, a property that is null on the second controller would keep
                ' the value read from the first one. The string defaults are "Unknown" or empty,
                ' and the numeric defaults are 0.
                VideoDetails.VideoProcessor = "Unknown"
                VideoDetails.AdapterRAM = 0
                VideoDetails.Description = ""
                VideoDetails.DeviceID = "Unknown"
                VideoDetails.DriverDate = ""
                VideoDetails.DriverVersion = ""
                VideoDetails.InstalledDisplayDrivers = ""
                VideoDetails.Name = "Unknown"
                VideoDetails.VideoModeDescription = ""
                VideoDetails.CurrentBitsPerPixel = 0
                VideoDetails.CurrentHorizontalResolution = 0
                VideoDetails.CurrentVerticalResolution = 0
                VideoDetails.CurrentRefreshRate = 0

                ' WMI returns Nothing for properties a driver does not report. Each check leaves
                ' the default in place for those properties rather than calling ToString on
                ' Nothing.
                If (Not IsNothing(wmi.Item("VideoProcessor"))) Then
                    VideoDetails.VideoProcessor = Clean(wmi("VideoProcessor").ToString)
                End If
                If (Not IsNothing(wmi.Item("AdapterRAM"))) Then
                    ' Numeric properties are assigned straight from the Object value through
                    ' implicit conversion and do not pass through Clean.
                    VideoDetails.AdapterRAM = wmi("AdapterRAM")
                End If
                If (Not IsNothing(wmi.Item("Description"))) Then
                    VideoDetails.Description = Clean(wmi("Description").ToString)
                End If
                If (Not IsNothing(wmi.Item("DeviceID"))) Then
                    VideoDetails.DeviceID = Clean(wmi("DeviceID").ToString)
                End If
                If (Not IsNothing(wmi.Item("DriverDate"))) Then
                    ' DriverDate comes in CIM datetime form, yyyymmddHHMMSS.mmmmmm followed by a
                    ' UTC offset. Taking the left 8 characters keeps only the yyyymmdd date part.
                    VideoDetails.DriverDate = Clean(Strings.Left(wmi("DriverDate").ToString, 8))
                End If
                If (Not IsNothing(wmi.Item("DriverVersion"))) Then
                    VideoDetails.DriverVersion = Clean(wmi("DriverVersion").ToString)
                End If
                If (Not IsNothing(wmi.Item("InstalledDisplayDrivers"))) Then
                    VideoDetails.InstalledDisplayDrivers = Clean(wmi("InstalledDisplayDrivers").ToString)
                End If
                If (Not IsNothing(wmi.Item("Name"))) Then
                    VideoDetails.Name = Clean(wmi("Name").ToString)
                End If
                If (Not IsNothing(wmi.Item("VideoModeDescription"))) Then
                    VideoDetails.VideoModeDescription = Clean(wmi("VideoModeDescription").ToString)
                End If
                If (Not IsNothing(wmi.Item("CurrentBitsPerPixel"))) Then
                    VideoDetails.CurrentBitsPerPixel = wmi("CurrentBitsPerPixel")
                End If
                If (Not IsNothing(wmi.Item("CurrentHorizontalResolution"))) Then
                    VideoDetails.CurrentHorizontalResolution = wmi("CurrentHorizontalResolution")
                End If
                If (Not IsNothing(wmi.Item("CurrentVerticalResolution"))) Then
                    VideoDetails.CurrentVerticalResolution = wmi("CurrentVerticalResolution")
                End If
                If (Not IsNothing(wmi.Item("CurrentRefreshRate"))) Then
                    VideoDetails.CurrentRefreshRate = wmi("CurrentRefreshRate")
                End If

                ' Levels 2 and 3 add per-device detail to logDetails. VideoModeDescription,
                ' DriverDate and DriverVersion are sent to the web service but not written here.
                If intAuditLogRecording = 2 Or intAuditLogRecording = 3 Then
                    logDetails = logDetails & "  VideoProcessor:       " & VideoDetails.VideoProcessor & "<br />"
                    logDetails = logDetails & "  AdapterRAM:          " & VideoDetails.AdapterRAM & "<br />"
                    logDetails = logDetails & "  Description:          " & VideoDetails.Description & "<br />"
                    logDetails = logDetails & "  DeviceID:             " & VideoDetails.DeviceID & "<br />"
                    logDetails = logDetails & "  InstalledDrivers:     " & VideoDetails.InstalledDisplayDrivers & "<br />"
                    logDetails = logDetails & "  Name:                 " & VideoDetails.Name & "<br />"
                    logDetails = logDetails & "  BitsPerPixel:         " & VideoDetails.CurrentBitsPerPixel & "<br />"
                    logDetails = logDetails & "  HorizontalResolution: " & VideoDetails.CurrentHorizontalResolution & "<br />"
                    logDetails = logDetails & "  VerticalResolution:   " & VideoDetails.CurrentVerticalResolution & "<br />"
                    logDetails = logDetails & "  RefreshRate:          " & VideoDetails.CurrentRefreshRate & "<br /><br />"
                End If
                ' Argument order must match the SaveVideo signature. AssetID and i together
                ' identify this controller.
                webService.SaveVideo(AssetID, i, VideoDetails.VideoProcessor, VideoDetails.AdapterRAM, VideoDetails.Name, VideoDetails.Description, VideoDetails.DeviceID, VideoDetails.VideoModeDescription, VideoDetails.DriverDate, VideoDetails.DriverVersion, VideoDetails.InstalledDisplayDrivers, VideoDetails.CurrentBitsPerPixel, VideoDetails.CurrentHorizontalResolution, VideoDetails.CurrentVerticalResolution, VideoDetails.CurrentRefreshRate)

                i += 1
            Next

        Catch ex As Exception

            ' Level 4 also writes the stack trace to the log file. Other levels log only the
            ' source and message.
            If intAuditLogRecording = 4 Then
                WriteToLogFile(strLogFile, Now() & " >> Failed to save video details. " & vbNewLine & "          Source: " & ex.Source & vbNewLine & "          Message: " & ex.Message & vbNewLine & "          Stack Trace: " & ex.StackTrace & vbNewLine)
            Else
                WriteToLogFile(strLogFile, Now() & " >> Failed to save video details. " & vbNewLine & "          Source: " & ex.Source & vbNewLine & "          Message: " & ex.Message & vbNewLine)
            End If
            ' logDetails gets only a one-line failure notice. The full detail goes to strLogFile.
            logDetails = logDetails & Now() & " >> Failed to save video details... <br />"

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same reset, read and send pattern as SaveVideoDetails, but for
    ''' Win32_SoundDevice. Each device goes to webService.SaveSound with a 1-based index.
    ''' </summary>
    Public Sub SaveSoundDetails(AssetID As Integer, scope As ManagementScope)

        logDetails = logDetails & Now() & " >> Scanning for Audio Details... <br />"

        ' *************************************************
        ' Create SoundDevice objects with wmi Win32_SoundDevice
        ' http://msdn.microsoft.com/en-us/library/aa394462(v=VS.85).aspx
        ' *************************************************
        Try
            Dim query As String = "SELECT * FROM Win32_SoundDevice"
            Dim SoundDetails As New SoundDetails
            Dim i As Integer = 1
            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, query)

            For Each wmi As ManagementObject In searcher.Get()
                ' The shared object is reset so that a null property cannot inherit the previous
                ' device's value. Availability defaults to 0 and every string defaults to empty.
                SoundDetails.Availability = 0
                SoundDetails.Description = ""
                SoundDetails.DeviceID = ""
                SoundDetails.InstallDate = ""
                SoundDetails.Manufacturer = ""
                SoundDetails.Name = ""
                SoundDetails.PNPDeviceID = ""
                SoundDetails.ProductName = ""
                SoundDetails.Status = ""

                If (Not IsNothing(wmi.Item("Availability"))) Then
                    SoundDetails.Availability = wmi("Availability")
                End If
                If (Not IsNothing(wmi.Item("Description"))) Then
                    SoundDetails.Description = Clean(wmi("Description").ToString)
                End If
                If (Not IsNothing(wmi.Item("DeviceID"))) Then
                    SoundDetails.DeviceID = Clean(wmi("DeviceID").ToString)
                End If
                If (Not IsNothing(wmi.Item("InstallDate"))) Then
                    ' InstallDate is a CIM datetime, so the same 8-character cut keeps only
                    ' yyyymmdd.
                    SoundDetails.InstallDate = Clean(Strings.Left(wmi("InstallDate").ToString, 8))
                End If
                If (Not IsNothing(wmi.Item("Manufacturer"))) Then
                    SoundDetails.Manufacturer = Clean(wmi("Manufacturer").ToString)
                End If
                If (Not IsNothing(wmi.Item("Name"))) Then
                    SoundDetails.Name = Clean(wmi("Name").ToString)
                End If
                If (Not IsNothing(wmi.Item("PNPDeviceID"))) Then
                    SoundDetails.PNPDeviceID = Clean(wmi("PNPDeviceID").ToString)
                End If
                If (Not IsNothing(wmi.Item("ProductName"))) Then
                    ' ProductName is stored as returned. Unlike the other string properties, it is
                    ' not passed through Clean.
                    SoundDetails.ProductName = wmi("ProductName").ToString
                End If

                If (Not IsNothing(wmi.Item("Status"))) Then
                    SoundDetails.Status = Clean(wmi("Status").ToString)
                End If

                ' InstallDate and Manufacturer are sent to the service but are not part of this
                ' log detail.
                If intAuditLogRecording = 2 Or intAuditLogRecording = 3 Then
                    logDetails = logDetails & "  Name:         " & SoundDetails.Name & "<br />"
                    logDetails = logDetails & "  Availability: " & SoundDetails.Availability & "<br />"
                    logDetails = logDetails & "  Description:  " & SoundDetails.Description & "<br />"
                    logDetails = logDetails & "  DeviceID:     " & SoundDetails.DeviceID & "<br />"
                    logDetails = logDetails & "  PNPDeviceID:  " & SoundDetails.PNPDeviceID & "<br />"
                    logDetails = logDetails & "  ProductName:  " & SoundDetails.ProductName & "<br />"
                    logDetails = logDetails & "  Status:       " & SoundDetails.Status & "<br /><br />"

                End If
                ' Availability is numeric here but goes to SaveSound as a string.
                webService.SaveSound(AssetID, i, SoundDetails.Availability.ToString, SoundDetails.Description, SoundDetails.DeviceID, SoundDetails.InstallDate, SoundDetails.Manufacturer, SoundDetails.Name, SoundDetails.PNPDeviceID, SoundDetails.ProductName, SoundDetails.Status)

                i += 1
            Next

        Catch ex As Exception

            ' As in the video scan, only level 4 includes the stack trace in the log file.
            If intAuditLogRecording = 4 Then
                WriteToLogFile(strLogFile, Now() & " >> Failed to save sound details. " & vbNewLine & "          Source: " & ex.Source & vbNewLine & "          Message: " & ex.Message & vbNewLine & "          Stack Trace: " & ex.StackTrace & vbNewLine)
            Else
                WriteToLogFile(strLogFile, Now() & " >> Failed to sound details. " & vbNewLine & "          Source: " & ex.Source & vbNewLine & "          Message: " & ex.Message & vbNewLine)
            End If
            logDetails = logDetails & Now() & " >> Failed to save sound details... <br />"

        End Try
    End Sub

    ''' <summary>
    ''' Reads the serial number and BIOS version from the first Win32_BIOS instance. On any error,
    ''' it returns the BiosDetails object with whatever fields were set before the failure, which
    ''' may be none.
    ''' </summary>
    Public Function GetBiosDetails(scope As ManagementScope) As BiosDetails

        Dim BiosDetails As New BiosDetails

        Try
            Dim query As String = "SELECT * FROM Win32_BIOS"
            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, query)
            ' Only the first instance is used. An empty result makes the following reads fail, and
            ' the catch then logs the error.
            Dim wmi As ManagementObject = searcher.Get().Cast(Of ManagementObject)()(0)

            BiosDetails.SerialNumber = Trim(wmi.Item("SerialNumber"))
            ' When SMBIOS is present, SMBIOSBIOSVersion is reported. Otherwise the method falls
            ' back to the Version property.
            If wmi.Item("SMBIOSPresent") Then
                BiosDetails.BiosVersion = Trim(wmi.Item("SMBIOSBIOSVersion"))
            Else
                BiosDetails.BiosVersion = Trim(wmi.Item("Version"))
            End If

        Catch ex As Exception
            WriteToLogFile(strLogFile, Now() & " >> Error Getting Bios Details. Error: " & ex.Message)
        End Try

        Return BiosDetails

    End Function

    ''' <summary>
    ''' Returns the page file size in bytes from the first Win32_PageFileUsage instance. If there is
    ''' none, or the read fails, TotalSpace keeps its default value.
    ''' </summary>
    Public Function GetPageFileDetails(scope As ManagementScope) As PageFileDetails

        Dim PageFileDetails As New PageFileDetails

        Try
            Dim query As String = "SELECT * FROM Win32_PageFileUsage"
            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, query)
            Dim wmi As ManagementObject = searcher.Get().Cast(Of ManagementObject)()(0)

            ' AllocatedBaseSize is in megabytes, so it is multiplied by 1024 twice to get bytes;
            ' for example, 2048 becomes 2,147,483,648. The arithmetic is done in ULong so that
            ' large sizes do not overflow.
            PageFileDetails.TotalSpace = CULng(wmi("AllocatedBaseSize")) * 1024UL * 1024UL

        Catch ex As Exception
            WriteToLogFile(strLogFile, Now() & " >> Error Getting Page File Details. Error: " & ex.Message)
        End Try

        Return PageFileDetails

    End Function

    Public Function GetChassisTypeDetails(scope As ManagementScope) As String

        ' This empty string is the result whenever the query or conversion throws, because the
        ' catch does not assign a value.
        GetChassisTypeDetails = ""

        Try
            Dim query As String = "SELECT * FROM Win32_SystemEnclosure"
            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, query)
            Dim wmi As ManagementObject = searcher.Get().Cast(Of ManagementObject)()(0)

            ' chassisTypes is an array, but only its first entry decides the result.
            Dim values_chassis() As UInt16 = wmi.Item("chassisTypes")
            Dim intChassis As Integer = values_chassis(0)

            ' Maps the numeric enclosure code to a label. For example, 3 gives "Desktop", 10 gives
            ' "Notebook", and any code outside 1 to 24 falls to "Unknown".
            Select Case intChassis
                Case 1
                    GetChassisTypeDetails = "Other"
                Case 2
                    GetChassisTypeDetails = "Unknown"
                Case 3
                    GetChassisTypeDetails = "Desktop"
                Case 4
                    GetChassisTypeDetails = "Low Profile Desktop"
                Case 5
                    GetChassisTypeDetails = "Pizza Box"
                Case 6
                    GetChassisTypeDetails = "Mini Tower"
                Case 7
                    GetChassisTypeDetails = "Tower"
                Case 8
                    GetChassisTypeDetails = "Portable"
                Case 9
                    GetChassisTypeDetails = "Laptop"
                Case 10
                    GetChassisTypeDetails = "Notebook"
                Case 11
                    GetChassisTypeDetails = "Handheld"
                Case 12
                    GetChassisTypeDetails = "Docking Station"
                Case 13
                    GetChassisTypeDetails = "All-in-One"
                Case 14
                    GetChassisTypeDetails = "Sub-Notebook"
                Case 15
                    GetChassisTypeDetails = "Space Saving"
                Case 16
                    GetChassisTypeDetails = "Lunch Box"
                Case 17
                    GetChassisTypeDetails = "Main System Chassis"
                Case 18
                    GetChassisTypeDetails = "Expansion Chassis"
                Case 19
                    GetChassisTypeDetails = "Sub-Chassis"
                Case 20
                    GetChassisTypeDetails = "Bus Expansion Chassis"
                Case 21
                    GetChassisTypeDetails = "Peripheral Chassis"
                Case 22
                    GetChassisTypeDetails = "Storage Chassis"
                Case 23
                    GetChassisTypeDetails = "Rack Mount Chassis"
                Case 24
                    GetChassisTypeDetails = "Sealed-Case PC"
                Case Else
                    GetChassisTypeDetails = "Unknown"
            End Select

        Catch ex As Exception
            WriteToLogFile(strLogFile, Now() & " >> Error Getting Chassis Type. Error: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Enumerates Win32_Product, skips nameless entries and likely Windows Updates, and gets a
    ''' software asset ID for each remaining product. It then saves the asset and its files and
    ''' records an Installed scan entry, or a ScanError entry if that fails. An error in any
    ''' product's web calls is logged, and the loop moves on to the next product.
    ''' </summary>
    Public Sub ScanSoftware_Win32(ClientID As Integer, scope As ManagementScope, computer As String)

        Try

            ' One object is reused for every product. Each of its fields is reassigned on every
            ' pass by the blocks below, so no value carries over from the previous product.
            Dim SoftwareProductDetails As New SoftwareProductDetails

            ' *************************************************
            ' Software inventory
            '
            ' Create SoftwarePackages objects with wmi Win32_Product
            ' http://msdn.microsoft.com/en-us/library/aa394378(v=vs.85).aspx
            ' =================================================
            Dim query As String = "SELECT * FROM Win32_Product"
            Dim searcher As ManagementObjectSearcher = ManagementObjectSearchWithNotification(scope, query)

            For Each wmi As ManagementObject In searcher.Get()
                Try
                    ' ToString throws when the property is Nothing, and the inner catch then
                    ' applies the same default as an empty value. Name, Vendor and InstallLocation
                    ' default to empty, while Language and Version default to "0".
                    If String.IsNullOrEmpty(wmi("Name").ToString) Then
                        SoftwareProductDetails.ProductName = ""
                    Else
                        ' Embedded NUL characters are removed after trimming so they do not reach
                        ' the web service.
                        SoftwareProductDetails.ProductName = Replace(Trim(wmi("Name").ToString), Convert.ToChar(0), "")
                    End If
                Catch ex As Exception
                    SoftwareProductDetails.ProductName = ""
                End Try
                Try
                    If String.IsNullOrEmpty(wmi("Language").ToString) Then
                        SoftwareProductDetails.ProductLanguage = "0"
                    Else
                        SoftwareProductDetails.ProductLanguage = Replace(Trim(wmi("Language").ToString), Convert.ToChar(0), "")
                    End If
                Catch ex As Exception
                    SoftwareProductDetails.ProductLanguage = "0"
                End Try
                Try
                    If String.IsNullOrEmpty(wmi("Vendor").ToString) Then
                        SoftwareProductDetails.CompanyName = ""
                    Else
                        SoftwareProductDetails.CompanyName = Replace(Trim(wmi("Vendor").ToString), Convert.ToChar(0), "")
                    End If
                Catch ex As Exception
                    SoftwareProductDetails.CompanyName = ""
                End Try
                Try
                    If String.IsNullOrEmpty(wmi("Version").ToString) Then
                        SoftwareProductDetails.ProductVersion = "0"
                    Else
                        SoftwareProductDetails.ProductVersion = Replace(Trim(wmi("Version").ToString), Convert.ToChar(0), "")
                    End If
                Catch ex As Exception
                    SoftwareProductDetails.ProductVersion = "0"
                End Try
                Try
                    If String.IsNullOrEmpty(wmi("InstallLocation").ToString) Then
                        SoftwareProductDetails.InstallLocation = ""
                    Else
                        SoftwareProductDetails.InstallLocation = Replace(Trim(wmi("InstallLocation").ToString), Convert.ToChar(0), "")
                    End If
                Catch ex As Exception
                    SoftwareProductDetails.InstallLocation = ""
                End Try

                If Not String.IsNullOrEmpty(SoftwareProductDetails.ProductName) Then
                    ' This is a plain substring test on the product name, so any product
                    ' containing "Update for" is also treated as an update. Matching products are
                    ' renamed to a marker value rather than removed.
                    If blnIncludeWindowsUpdate = False AndAlso (InStr(SoftwareProductDetails.ProductName, "Security Update") > 0 Or InStr(SoftwareProductDetails.ProductName, "Update for") > 0) Then
                        If blnVerboseLogging Then WriteToLogFile(strLogFile, Now() & " >> " & SoftwareProductDetails.ProductName & " skipped. Identified as possible 'Windows Update'.")
                        SoftwareProductDetails.ProductName = "Skip Windows Update"
                    End If

                    ' Skipped products fail this check against the marker name, so they are not
                    ' counted, logged or sent.
                    If SoftwareProductDetails.ProductName <> "Skip Windows Update" Then
                        ' Counts only the products that pass the update filter.
                        TotalSoftwareScanned = TotalSoftwareScanned + 1

                        UpdateLogText("    " & SoftwareProductDetails.ProductName & " (version: " & SoftwareProductDetails.ProductVersion & ")" & vbNewLine)
                        ' Levels 3 and 4 write each product's fields to both logDetails and the
                        ' log file.
                        If intAuditLogRecording = 3 Or intAuditLogRecording = 4 Then
                            logDetails = logDetails & "  " & SoftwareProductDetails.ProductName & "<br />"
                            WriteToLogFile(strLogFile, Now() & "   Product: " & SoftwareProductDetails.ProductName)
                            WriteToLogFile(strLogFile, Now() & "   Company: " & SoftwareProductDetails.CompanyName)
                            WriteToLogFile(strLogFile, Now() & "   Language: " & SoftwareProductDetails.ProductLanguage)
                            WriteToLogFile(strLogFile, Now() & "   Version: " & SoftwareProductDetails.ProductVersion)
                        End If

                        Dim softwareAssetID As Integer = 0

                        Try
                            ' A returned 0 or an exception both lead to the lookup below, which
                            ' uses the same four values.
                            softwareAssetID = webService.SaveSoftwareProduct(SoftwareProductDetails.CompanyName, SoftwareProductDetails.ProductName, SoftwareProductDetails.ProductVersion, SoftwareProductDetails.ProductLanguage)
                        Catch ex As Exception
                            softwareAssetID = 0
                            UpdateLogText("   >> webService.SaveSoftwareProduct failed. Error: " & ex.Message & vbNewLine)
                            WriteToLogFile(strLogFile, Now() & " >> webService.SaveSoftwareProduct failed. Error: " & ex.Message)
                        End Try

                        If softwareAssetID = 0 Then
                            Try
                                softwareAssetID = webService.GetSoftwareAssetID(SoftwareProductDetails.CompanyName, SoftwareProductDetails.ProductName, SoftwareProductDetails.ProductVersion, SoftwareProductDetails.ProductLanguage)
                            Catch ex As Exception
                                softwareAssetID = 0
                                UpdateLogText("   >> webService.GetSoftwareAssetID failed. Error: " & ex.Message & vbNewLine)
                                WriteToLogFile(strLogFile, Now() & " >> webService.GetSoftwareAssetID failed. Error: " & ex.Message)
                            End Try
                        End If

                        ' An ID of 0 means neither the save nor the lookup produced one. In that
                        ' case the product is dropped and no scan entry is recorded for it.
                        If softwareAssetID <> 0 Then

                            Try
                                ' The asset is saved, its files are saved, and only then is the
                                ' Installed scan entry recorded. A failure in any of these steps
                                ' moves to the catch, which records a ScanError entry instead.
                                webService.SaveSoftwareAsset(softwareAssetID, SoftwareProductDetails.ProductName)
                                Call SaveSoftwareFiles(SoftwareProductDetails, softwareAssetID, ClientID, computer)
                                If blnVerboseLogging Then WriteToLogFile(strLogFile, Now() & " >> Link software '" & SoftwareProductDetails.ProductName & "' to ClientID =  " & ClientID)
                                webService.SaveAgentSoftwareScan(softwareAssetID, SoftwareProductDetails.ProductName & " (version: " & SoftwareProductDetails.ProductVersion & ")<br />", SoftwareScanStatus.Installed)
                                If blnVerboseLogging Then WriteToLogFile(strLogFile, Now() & " >> Saved '" & SoftwareProductDetails.ProductName & "' for AssetID =  " & softwareAssetID)
                            Catch ex As Exception
                                UpdateLogText("   >> webService.SaveSoftwareAsset failed. Error: " & ex.Message & vbNewLine)
                                WriteToLogFile(strLogFile, Now() & " >> webService.SaveSoftwareAsset failed. Error: " & ex.Message)
                                ' A failure of this report leaves the error logged above, and the
                                ' remaining products are still scanned.
                                Try
                                    webService.SaveAgentSoftwareScan(softwareAssetID, SoftwareProductDetails.ProductName & ": SaveSoftwareAsset failed. Error: " & ex.Message & "<br />", SoftwareScanStatus.ScanError)
                                Catch
                                End Try
                            End Try

                        End If
                    End If

                Else
                    ' Entries whose name is empty or unreadable are only logged and are not
                    ' counted.
                    WriteToLogFile(strLogFile, Now() & " >> Product name not defined.")
                End If


            Next

        Catch ex As Exception

            ' Reached only if the query or the enumeration itself fails, which ends the scan for
            ' all remaining products.
            WriteToLogFile(strLogFile, Now() & " >> ScanSoftware_Win32. Error: " & ex.Message)

        End Try

    End Sub

End Class
