' Stand-in for the asset web service, which can't be had here. It answers SOAP 1.1
' document/literal requests for the operations of src/versaAssetsWebService/Reference.vb (same
' names, parameters and namespace http://www.alreren.com/), as an .asmx service replies, and does
' the service's work on records that it keeps. After each call it writes all of them to one XML
' file, which it reads back when it starts.
'
'   mono AssetsWebService.exe [Url=...] [DataFile=...] [LogFilePath=...] [MaxLogFileSize=...]
'                             [MaxScansInProgress=...]
'
' Each setting not given on the command line comes from its own AssetsWebService.exe.config.
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text

Module Program

    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly Service As XNamespace = "http://www.alreren.com/"
    Private ReadOnly Settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private Records As XElement

    Sub Main(args As String())
        For Each key As String In ConfigurationManager.AppSettings.AllKeys
            Settings(key) = ConfigurationManager.AppSettings(key)
        Next
        For Each arg As String In args
            Dim pair() As String = arg.Split({"="c}, 2)
            If pair.Length = 2 Then Settings(pair(0)) = pair(1)
        Next
        Records = If(File.Exists(Settings("DataFile")), XElement.Load(Settings("DataFile")), New XElement("Records"))

        Dim url As New Uri(Settings("Url"))
        Dim listener As New HttpListener
        ' Every path on the host and port reaches this loop, since the prefix keeps only the
        ' authority of Url, whereas an .asmx service answers only at its own page's path.
        listener.Prefixes.Add(url.GetLeftPart(UriPartial.Authority) & "/")
        listener.Start()
        Console.WriteLine("Listening on " & url.ToString())
        ' Requests are read and answered one at a time on this thread, whereas an .asmx service
        ' under ASP.NET handles several requests at once.
        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Dim reply As String
            Try
                Dim request As XElement
                Using reader As New StreamReader(context.Request.InputStream)
                    ' The operation is chosen by the name of the body's first element, and the
                    ' SOAPAction header is not read, unlike an .asmx service, which by default
                    ' routes a request on that header.
                    request = XElement.Parse(reader.ReadToEnd()).Element(Soap + "Body").Elements().First()
                End Using
                Dim result As Object = Answer(request.Name.LocalName, request.Elements().ToDictionary(Function(p) p.Name.LocalName, Function(p) p.Value))
                Records.Save(Settings("DataFile"))
                reply = Envelope(New XElement(Service + (request.Name.LocalName & "Response"), New XElement(Service + (request.Name.LocalName & "Result"), If(TypeOf result Is Boolean, result.ToString().ToLowerInvariant(), result))))
                context.Response.StatusCode = 200
            Catch ex As Exception
                reply = Envelope(New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message)))
                context.Response.StatusCode = 500
            End Try
            Dim bytes() As Byte = Encoding.UTF8.GetBytes(reply)
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

    Private Function Envelope(content As XElement) As String
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", content)).ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>Does one operation's work on the records and returns its result.</summary>
    Private Function Answer(operation As String, p As Dictionary(Of String, String)) As Object
        Select Case operation
            Case "GetLogFilePath"
                Return Settings("LogFilePath") & ";" & Settings("MaxLogFileSize")
            Case "GetAssetID"
                Dim ids = Records.Elements("HardwareAsset").Where(Function(r) r.@SerialNumber = Value(p, "SerialNumber")).
                    Concat(Records.Elements("NetworkPrinter").Where(Function(r) r.@AssetDisplayID = Value(p, "SerialNumber"))).
                    Select(Function(r) CInt(r.@AssetID)).Distinct().ToList()
                Return If(ids.Count = 0, -1, If(ids.Count = 1, ids(0), -2))
            Case "Get_NewIxvadorAsset"
                Return NewRecord("Asset", New Dictionary(Of String, String))
            Case "SaveHardwareAsset", "SaveNetworkPrinter", "SaveSystem", "SaveMemory", "SaveEnclosure", "SaveAssetPID"
                Replace(operation.Substring(4), p, "AssetID")
                Return If(operation = "SaveSystem" OrElse operation = "SaveAssetPID", CObj(1), True)
            Case "SaveProcessor", "SaveDisk", "SaveLogicalDisk", "SaveNetwork", "SaveVideo", "SaveSound", "SaveAntiVirus"
                Replace(operation.Substring(4), p, "AssetID", "SeqNum")
                Return True
            Case "GetAssetTypeIDByOSName"
                Return NamedID("AssetType", p("osName"))
            Case "GetAssetManufacturerIDByName"
                Return NamedID("Manufacturer", p("manufacturer"))
            Case "SaveSoftwareProduct"
                Return If(FindProduct(p) Is Nothing, NewRecord("SoftwareProduct", p), 0)
            Case "GetSoftwareAssetID"
                Dim product As XElement = FindProduct(p)
                Return If(product Is Nothing, 0, CInt(product.@ID))
            Case "SaveSoftwareAsset"
                Replace("SoftwareAsset", p, "AssetID")
                Return True
            Case "SaveSoftwareFile"
                Replace("SoftwareFile", p, "AssetID", "FileID")
                Return True
            Case "SaveSoftwareInventory"
                Replace("SoftwareInventory", p, "ClientID", "AssetID", "FileID")
                Return True
            Case "ClearSoftwareInventory"
                Records.Elements("SoftwareInventory").Where(Function(r) r.@ClientID = p("ClientID")).Remove()
                Return True
            Case "UpdateSoftwareProductLicenseCount"
                Dim products = Records.Elements("SoftwareProduct").ToList()
                For Each product As XElement In products
                    product.SetAttributeValue("LicenseCount", Records.Elements("SoftwareInventory").Where(Function(r) r.@AssetID = product.@ID).Select(Function(r) r.@ClientID).Distinct().Count())
                Next
                Return products.Count
            Case "SaveAgentScans"
                Return SaveAgentScan(p)
            Case "SaveAgentSoftwareScan"
                Return NewRecord("AgentSoftwareScan", p)
        End Select
        Throw New InvalidOperationException("Unknown operation: " & operation)
    End Function

    ''' <summary>
    ''' Mode 1 records a scan's start, refused with -1 when the scans started and not completed
    ''' reach MaxScansInProgress; mode 2 completes the asset's open scan; any other mode (3, a failed
    ''' connection) is recorded as it is.
    ''' </summary>
    Private Function SaveAgentScan(p As Dictionary(Of String, String)) As Integer
        Dim open = Records.Elements("AgentScan").Where(Function(r) r.@mode = "1" AndAlso r.@Completed Is Nothing)
        Select Case p("mode")
            Case "1"
                If open.Count() >= CInt(Settings("MaxScansInProgress")) Then Return -1
            Case "2"
                Dim started As XElement = open.LastOrDefault(Function(r) r.@AssetID = p("AssetID"))
                If started IsNot Nothing Then
                    started.SetAttributeValue("Completed", DateTime.Now.ToString("s"))
                    started.SetAttributeValue("Description", p("Description"))
                    started.SetAttributeValue("AssetStatusID", p("AssetStatusID"))
                    Return CInt(started.@ID)
                End If
        End Select
        p("Started") = DateTime.Now.ToString("s")
        Return NewRecord("AgentScan", p)
    End Function

    Private Function FindProduct(p As Dictionary(Of String, String)) As XElement
        Return Records.Elements("SoftwareProduct").FirstOrDefault(Function(r) r.@CompanyName = Value(p, "CompanyName") AndAlso r.@ProductName = Value(p, "ProductName") AndAlso r.@ProductVersion = Value(p, "ProductVersion") AndAlso r.@ProductLanguage = Value(p, "ProductLanguage"))
    End Function

    Private Function NamedID(kind As String, name As String) As Integer
        Dim found As XElement = Records.Elements(kind).FirstOrDefault(Function(r) r.@Name = name)
        Return If(found Is Nothing, NewRecord(kind, New Dictionary(Of String, String) From {{"Name", name}}), CInt(found.@ID))
    End Function

    ''' <summary>Adds a record with an ID one above the highest of its kind, and returns that ID.</summary>
    Private Function NewRecord(kind As String, p As Dictionary(Of String, String)) As Integer
        Dim id As Integer = Records.Elements(kind).Select(Function(r) CInt(r.@ID)).DefaultIfEmpty(0).Max() + 1
        Dim record As New XElement(kind, New XAttribute("ID", id))
        For Each pair In p
            record.SetAttributeValue(pair.Key, pair.Value)
        Next
        Records.Add(record)
        Return id
    End Function

    ''' <summary>Stores the values, replacing the record of this kind with the same key values.</summary>
    Private Sub Replace(kind As String, p As Dictionary(Of String, String), ParamArray keys() As String)
        Records.Elements(kind).Where(Function(r) keys.All(Function(k) r.Attribute(k)?.Value = Value(p, k))).Remove()
        Records.Add(New XElement(kind, p.Select(Function(pair) New XAttribute(pair.Key, pair.Value))))
    End Sub

    ''' <summary>A parameter's text; a parameter that the proxy left out (Nothing) reads as "".</summary>
    Private Function Value(p As Dictionary(Of String, String), name As String) As String
        Return If(p.ContainsKey(name), p(name), "")
    End Function

End Module
