''' <summary>Job 4, the scan of this computer, and the web service calls that it rests on.</summary>
Public Class ScanTests

    ''' <summary>
    ''' The repository describes one computer, and each assertion checks one kind of record that the
    ''' scan posted to the service; where a list is compared, its order is the order the records
    ''' were sent.
    ''' </summary>
    <Fact>
    Public Sub ScanOfThisComputerFillsTheServicesRecords()
        Using service As New Service()
            Dim copy As New ProgramCopy(service)
            copy.Environment("WMI_REPOSITORY") = Repository()
            Dim log As String = copy.RunSilently()

            Assert.Contains("Total Computers Scanned: " & vbTab & "1", log)
            Assert.Contains("Total Software Scanned: 2", log)
            ' The asset ID comes from the service's own proxy, looked up by the sample serial
            ' number, so the hardware and agent scan records are checked against the ID the
            ' service assigned rather than a fixed number.
            Dim assetID As Integer = service.Proxy().GetAssetID("SN-SAMPLE-0001")
            Assert.Equal(CStr(assetID), service.Records("HardwareAsset").Single().@AssetID)
            Assert.Equal({"CPU0", "CPU1"}, service.Records("Processor").Select(Function(r) r.@DeviceID))
            Assert.Equal(2, service.Records("Disk").Count)
            Assert.Equal({"C:", "E:"}, service.Records("LogicalDisk").Select(Function(r) r.@Name))
            Assert.Equal({"1", "3"}, service.Records("Network").Select(Function(r) r.@Index))
            Assert.Equal("Desktop", service.Records("System").Single().@ChassisType)
            Assert.Equal("4294967296", service.Records("Memory").Single().@TotalPageFileSpace)
            Assert.Equal("Office Printer", service.Records("NetworkPrinter").Single().@AssetDisplayID)
            Assert.Equal("Sample Antivirus", service.Records("AntiVirus").Single().@DisplayName)
            Assert.Equal({"Sample Office Suite", "Registry App"}, service.Records("SoftwareAsset").Select(Function(r) r.@ProductName))
            ' The file names are sorted before they are compared, so the order the scan sent them
            ' doesn't matter: OrderBy on a Boolean puts False first, so names not starting with
            ' "regapp" come first, then each group is in ordinal order.
            Assert.Equal({"System.Management.dll", "norleVan.exe", "regapp.dll", "regapp.exe"}, service.Records("SoftwareFile").Select(Function(r) r.@FileName).OrderBy(Function(n) n.StartsWith("regapp")).ThenBy(Function(n) n, StringComparer.Ordinal))
            Assert.Equal("HOST-01", service.Records("AssetPID").Single().@AssetPID)
            Dim scan As XElement = service.Records("AgentScan").Single()
            Assert.Equal(CStr(assetID), scan.@AssetID)
            ' A Completed value on the agent scan record shows that the scan was closed after its
            ' records were sent.
            Assert.NotNull(scan.@Completed)
        End Using
    End Sub

    <Fact>
    Public Sub UpdatesAreSkippedKnownProductsLookedUpAndAntiVirusStatesDecoded()
        Using service As New Service()
            ' IncludeWindowsUpdate=0 is the setting under test: the copy of Win32_Product renamed
            ' as an update below must not become a product.
            Dim copy As New ProgramCopy(service, "IncludeWindowsUpdate=0")
            Dim repositoryFolder As String = Repository(
                Sub(computer)
                    ' The BIOS serial number is replaced by a placeholder; a later assertion shows
                    ' that the scan falls back to the computer's name for it.
                    SetProperty(Instance(computer, "Win32_BIOS"), "SerialNumber", "To Be Filled By O.E.M.")
                    ' A card reader with no media reports no size.
                    Dim disk As XElement = Instance(computer, "Win32_DiskDrive")
                    Dim cardReader As New XElement(disk)
                    ' Removing the value attribute of the Size property leaves the clone with no
                    ' size at all, rather than a size of zero.
                    cardReader.Elements("property").First(Function(p) p.@name = "Size").Attribute("value").Remove()
                    disk.AddBeforeSelf(cardReader)
                    Dim product As XElement = Instance(computer, "Win32_Product")
                    Dim update As New XElement(product)
                    SetProperty(update, "Name", "Update for Sample Office Suite (KB2)")
                    product.AddAfterSelf(update)
                    Dim antiVirus As XElement = Instance(computer, "AntivirusProduct", "root\SecurityCenter2")
                    ' Two more antivirus instances are added to the first, giving three product
                    ' states, decoded in this order in the assertion below.
                    For Each state As String In {"397584", "393472"}
                        Dim other As New XElement(antiVirus)
                        SetProperty(other, "ProductState", state)
                        antiVirus.Parent.Add(other)
                    Next
                End Sub)
            copy.Environment("WMI_REPOSITORY") = repositoryFolder
            copy.RunSilently()
            ' The card reader comes first because it was inserted before the original disk, and
            ' its missing size is saved as 0.
            Assert.Equal({"0", "500105249280", "1000202273280"}, service.Records("Disk").Select(Function(r) r.@Size))
            Dim products As List(Of String) = service.Records("SoftwareProduct").Select(Function(r) r.@ProductName).ToList()
            Assert.Equal({"Sample Office Suite", "Registry App"}, products)
            ' ProductState 0x41000: enabled and up to date; 0x61110: enabled, out of date; 0x60100: off.
            Assert.Equal({"true true", "true false", "false true"}, service.Records("AntiVirus").Select(Function(r) r.@IsEnabled & " " & r.@IsUpToDate))

            ' A second scan finds its products in the service and links the same ones again.
            For Each file As String In Directory.GetFiles(repositoryFolder)
                ' Every AntivirusProduct instance is removed from each repository file, so the
                ' second scan finds no antivirus.
                Dim computer As XElement = XElement.Load(file)
                computer.Descendants("instance").Where(Function(i) i.@class = "AntivirusProduct").Remove()
                computer.Save(file)
            Next
            copy.RunSilently()
            Assert.Equal(products, service.Records("SoftwareProduct").Select(Function(r) r.@ProductName))
            ' Each of the two scans links the same two products, which gives four links in total.
            Assert.Equal(4, service.Records("AgentSoftwareScan").Count)
            Assert.Equal("Not Installed", service.Records("AntiVirus").Single(Function(r) r.@SeqNum = "1").@DisplayName)
            ' The placeholder serial number gave way to the computer's name, which found the asset again.
            Assert.Equal(Environment.MachineName, service.Records("HardwareAsset").Single().@SerialNumber)

            ' With updates included they are saved as well.
            Dim withUpdates As New ProgramCopy(service, "IncludeWindowsUpdate=1")
            withUpdates.Environment("WMI_REPOSITORY") = repositoryFolder
            withUpdates.RunSilently()
            ' The count rising from two to five shows that the update entries are now saved as
            ' products too.
            Assert.Equal(5, service.Records("SoftwareProduct").Count)
        End Using
    End Sub

    <Fact>
    Public Sub RefusedScanStartEndsThatComputersScan()
        ' MaxScansInProgress=0 makes the service refuse every scan start.
        Using service As New Service("MaxScansInProgress=0")
            Dim copy As New ProgramCopy(service)
            copy.Environment("WMI_REPOSITORY") = Repository()
            Dim log As String = copy.RunSilently()
            Assert.Contains("Maximum allowed scanning in progress.", log)
            ' Splitting on the phrase and subtracting one counts its occurrences, so a log with
            ' one summary splits into two pieces; exactly one summary means the run still ended
            ' normally after the refusal.
            Assert.Equal(1, log.Split({"Total Computers Scanned"}, StringSplitOptions.None).Length - 1)
            ' No hardware asset exists, because the refused start ends that computer's scan before
            ' any record is sent.
            Assert.Empty(service.Records("HardwareAsset"))
        End Using
    End Sub

    <Fact>
    Public Sub UseDBPathTakesTheLogFolderFromTheService()
        Dim folder As String = NewFolder()
        ' The log folder and a small maximum size are held only by the service.
        Using service As New Service("LogFilePath=" & folder, "MaxLogFileSize=64")
            ' UseDBPath=1 with an empty local LogFilePath leaves the service's folder as the only
            ' place the log can be written.
            Dim copy As New ProgramCopy(service, "UseDBPath=1", "LogFilePath=")
            copy.Environment("WMI_REPOSITORY") = Repository()
            ' Runs with /S and waits up to two minutes, then reads the log from the service's
            ' folder.
            copy.Start("/S").WaitForExit(120000)
            Assert.Contains("Total Computers Scanned", File.ReadAllText(Path.Combine(folder, "norleVan.log")))
        End Using
    End Sub

End Class
