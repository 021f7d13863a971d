''' <summary>Job 5, the scan of other computers.</summary>
Public Class OthersTests

    <Fact>
    Public Sub RangeScanScansTheComputerItReachesAndReportsTheOthers()
        Using service As New Service()
            Dim copy As New ProgramCopy(service, "ScanMode=Others", "IPRangeStart=127.0.0.2", "IPRangeEnd=127.0.0.4")
            Dim repositoryFolder As String = Repository()
            AddOtherComputer(repositoryFolder)
            copy.Environment("WMI_REPOSITORY") = repositoryFolder
            Dim log As String = copy.RunSilently()

            Assert.Contains("Total Computers Scanned: " & vbTab & "1", log)
            Assert.Contains("Total Failed to Connect: " & vbTab & "2", log)
            Assert.Contains("Error connecting to computer '127.0.0.4'", log)
            Assert.Contains("OpenRemoteBaseKey 'LocalMachine' failed", log)
            ' Single fails the test unless exactly one hardware record was saved, and its serial
            ' shows that it came from OTHER-PC.
            Assert.Equal("SN-OTHER-0002", service.Records("HardwareAsset").Single().@SerialNumber)
            Assert.Equal(2, service.Records("AgentScan").Where(Function(r) r.@mode = "3").Count)
            Assert.Equal("1", service.Records("SoftwareProduct").Single().@LicenseCount)
        End Using
    End Sub

    <Fact>
    Public Sub NetViewScanScansTheListedComputers()
        Using service As New Service()
            Dim copy As New ProgramCopy(service, "ScanMode=Others", "UseNetView=1")
            Dim repositoryFolder As String = Repository()
            AddOtherComputer(repositoryFolder)
            Dim computers As String = Path.Combine(NewFolder(), "computers.txt")
            ' GONE-PC has no entry in the repository, so it is the name that fails to connect.
            File.WriteAllLines(computers, {"OTHER-PC", "GONE-PC"})
            copy.Environment("WMI_REPOSITORY") = repositoryFolder
            copy.Environment("NET_VIEW_COMPUTERS") = computers
            Dim log As String = copy.RunSilently()

            Assert.Contains("Total Computers Scanned: " & vbTab & "1", log)
            Assert.Contains("Error connecting to computer 'GONE-PC'", log)
            Assert.Equal("SN-OTHER-0002", service.Records("HardwareAsset").Single().@SerialNumber)
        End Using
    End Sub

    <Fact>
    Public Sub IPRangeRulesDecideTheQueue()
        ' The program's private fields and methods are reached by reflection inside an AppDomain;
        ' no service is needed for these checks.
        Dim program As InsideProgram = InsideProgram.Create(New ProgramCopy(Nothing))
        Dim valid = Function(start As String, [end] As String) As Boolean
                        program.SetField("IPRangeStart", start)
                        program.SetField("IPRangeEnd", [end])
                        Return CBool(program.Run("IsIPRangeValid"))
                    End Function

        Assert.True(valid("10.0.0.1,10.0.1.5", "10.0.0.9,10.0.1.7"))
        Assert.True(CBool(program.Run("IsIpWithinRange", "10.0.1.7")))
        Assert.False(CBool(program.Run("IsIpWithinRange", "10.0.1.8")))
        Assert.True(valid("10.0.0.4", "10.0.0.4"))
        ' Lists of different lengths, addresses of three parts, an octet of 1000 or letters are
        ' all refused.
        Assert.False(valid("10.0.0.1,10.0.1.1", "10.0.0.9"))
        Assert.False(valid("10.0.1", "10.0.0.9"))
        Assert.False(valid("10.0.0.1", "10.0.0"))
        Assert.False(valid("10.0.0.1000", "10.0.0.1001"))
        Assert.False(valid("10.0.x.1", "10.0.x.9"))
        ' A pair must share its first three octets and may not run backwards.
        Assert.False(valid("10.0.0.1", "10.0.1.9"))
        Assert.False(valid("10.0.0.9", "10.0.0.1"))
    End Sub

End Class
