Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace versaAssetsWebService
    
    ''' <summary>
    ''' Client proxy for the asset web service. Each public function sends one SOAP request and
    ''' blocks until the reply arrives. Each matching Async sub starts the same request and reports
    ''' through a Completed event. Requests use document/literal wrapped messages, and the
    ''' SOAPAction and namespaces come from the attribute on each function.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AssetsWebServiceSoap", [Namespace]:="http://www.alreren.com/")>  _
    Public Class AssetsWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached callback per operation. Each callback is created on the first Async call for
        ''' that operation and reused for every later call, so all calls share one delegate
        ''' instance.
        ''' </summary>
        Private GetLogFilePathOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetAssetIDAsync, bound to OnGetAssetIDOperationCompleted. It stays
        ''' Nothing while only the blocking GetAssetID is used, because only the Async overload that
        ''' takes userState assigns it.
        ''' </summary>
        Private GetAssetIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Assigned only by the three-argument SaveAssetPIDAsync overload. The two-argument
        ''' overload reaches that same code by forwarding Nothing as userState, so both overloads
        ''' share this one delegate.
        ''' </summary>
        Private SaveAssetPIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves every pending SaveAgentScansAsync call on this instance. Those calls are told
        ''' apart by the userState carried in each completion, not by this callback.
        ''' </summary>
        Private SaveAgentScansOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Once built, it points at OnSaveAgentSoftwareScanOperationCompleted. Whatever delegate is
        ''' stored here receives the replies of every SaveAgentSoftwareScanAsync call started after
        ''' it was stored.
        ''' </summary>
        Private SaveAgentSoftwareScanOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveHardwareAssetAsync. AddressOf Me binds it to this instance, so it
        ''' reaches the handler of the proxy that started the call and never that of another proxy.
        ''' </summary>
        Private SaveHardwareAssetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveNetworkPrinterAsync. Its handler later reports a Boolean Result through
        ''' SaveNetworkPrinterCompletedEventArgs.
        ''' </summary>
        Private SaveNetworkPrinterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveSoftwareAssetAsync. It is Nothing until the first asynchronous save of
        ''' a software asset, and is never set back to Nothing afterwards.
        ''' </summary>
        Private SaveSoftwareAssetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveDiskAsync. The twelve request values are not held here. Each call
        ''' passes its own array to InvokeAsync, and this field carries only the completion target.
        ''' </summary>
        Private SaveDiskOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveLogicalDiskAsync. It is reused for every logical-disk save on this
        ''' proxy, whatever AssetID or SeqNum each call carries.
        ''' </summary>
        Private SaveLogicalDiskOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveEnclosureAsync. Its handler turns the base completion data into
        ''' SaveEnclosureCompletedEventArgs.
        ''' </summary>
        Private SaveEnclosureOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveMemoryAsync. It is built lazily, like the other per-operation
        ''' callbacks, so it costs nothing if the memory save is never run asynchronously.
        ''' </summary>
        Private SaveMemoryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveNetworkAsync. One instance serves every network adapter sent, each call
        ''' differing only in its values and userState.
        ''' </summary>
        Private SaveNetworkOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveProcessorAsync. Its handler reports a Boolean Result.
        ''' </summary>
        Private SaveProcessorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveSystemAsync. Its handler reports an Integer Result, matching the
        ''' blocking SaveSystem and unlike most other Save operations in this class.
        ''' </summary>
        Private SaveSystemOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveVideoAsync. Completion data comes back through it whatever size the
        ''' fifteen-value request was.
        ''' </summary>
        Private SaveVideoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveSoundAsync. It is assigned on first use and then left unchanged for the
        ''' life of the proxy.
        ''' </summary>
        Private SaveSoundOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for GetAssetTypeIDByOSNameAsync. Its handler reports the Integer reply through
        ''' GetAssetTypeIDByOSNameCompletedEventArgs.Result.
        ''' </summary>
        Private GetAssetTypeIDByOSNameOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for GetAssetManufacturerIDByNameAsync. Its handler reports an Integer Result.
        ''' </summary>
        Private GetAssetManufacturerIDByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for Get_NewIxvadorAssetAsync, which sends no parameters. Its handler reports an
        ''' Integer Result.
        ''' </summary>
        Private Get_NewIxvadorAssetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveSoftwareProductAsync. Its handler reports an Integer Result, unlike
        ''' SaveSoftwareFile and SaveSoftwareInventory, which report Boolean.
        ''' </summary>
        Private SaveSoftwareProductOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveSoftwareFileAsync. Its handler reports a Boolean Result.
        ''' </summary>
        Private SaveSoftwareFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveSoftwareInventoryAsync. Its handler reports a Boolean Result.
        ''' </summary>
        Private SaveSoftwareInventoryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for ClearSoftwareInventoryAsync. Its handler reports a Boolean Result. Nothing
        ''' in this class orders a clear before or after the inventory saves. Callers that run both
        ''' asynchronously must sequence them in their own Completed handlers.
        ''' </summary>
        Private ClearSoftwareInventoryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for GetSoftwareAssetIDAsync. Its handler reports an Integer Result.
        ''' </summary>
        Private GetSoftwareAssetIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for SaveAntiVirusAsync. Its handler reports a Boolean Result.
        ''' </summary>
        Private SaveAntiVirusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for UpdateSoftwareProductLicenseCountAsync, which sends no parameters. Its
        ''' handler reports an Integer Result.
        ''' </summary>
        Private UpdateSoftwareProductLicenseCountOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the constructor's automatic choice for a local URL is in force. True
        ''' means the credentials either belong to the caller or were never switched on
        ''' automatically, and the Url setter must not touch them.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first, so UseDefaultCredentials starts at the base default
            ' of False. The Else branch below depends on that default, because it sets only the
            ' flag and never writes the credentials.
            MyBase.New
            ' This assignment runs the shadowing Url setter. MyBase.Url is still Nothing at this
            ' point, so the reset test fails at its first check and the credentials are not
            ' touched.
            Me.Url = Global.norleVan.My.MySettings.Default.AssetsWebService
            ' A localhost URL on port 1024 or above turns default credentials on and leaves the
            ' flag False, so moving to a remote URL later switches them off again. A setting value
            ' that System.Uri cannot parse throws here, and the instance is never created.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowing UseDefaultCredentials setter, and that setter
                ' also sets the explicit flag to True. This assignment must therefore come before
                ' the next line, which puts the flag back to False.
                Me.UseDefaultCredentials = true
                ' Trace: the setting points at localhost on port 8080, so the line above leaves
                ' credentials True and the flag True. This line makes the flag False. A later Url
                ' change to a remote host then finds old-local, flag-False and new-not-local, and
                ' clears the credentials. With these two lines swapped, the flag would stay True
                ' and the credentials would never be cleared.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other starting URL, Nothing included, keeps the base default of no default
                ' credentials. Setting the flag True means later Url changes never switch
                ' credentials on or off automatically.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows, not Overrides. The credential bookkeeping runs only when Url is set through a
        ''' reference typed as AssetsWebService. Setting it through a SoapHttpClientProtocol or
        ''' WebClientProtocol reference goes straight to the base property and skips the reset.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' The getter adds nothing. A value written through a base-class reference, which
                ' skips this class's setter, is still what callers read here.
                Return MyBase.Url
            End Get
            Set
                ' The test reads MyBase.Url before the assignment below because it must judge the
                ' URL being left. Putting the assignment first would make both checks look at the
                ' new value. Default credentials are cleared only when all of these hold: the old
                ' URL is localhost on port 1024 or above, the constructor switched the credentials
                ' on by itself, and the new URL is not local. A value set through
                ' UseDefaultCredentials is never cleared here.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the explicit flag stays False.
                    ' Going through Me.UseDefaultCredentials would record this automatic reset as
                    ' the caller's own choice, and later URL changes would stop adjusting
                    ' credentials.
                    MyBase.UseDefaultCredentials = false
                End If
                ' AndAlso stops at the first False, so the new value is parsed only when the old
                ' URL was local and the flag is False. Only in that case does a malformed value
                ' throw before this line and leave the old URL in place. Otherwise the value is
                ' stored without being parsed here.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows, like Url. Only assignments made through an AssetsWebService reference mark the
        ''' choice as explicit. A write through a base-class reference changes the value but leaves
        ''' the Url setter free to reset it later.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' This reads the base value, so an automatic reset made by the Url setter, which
                ' writes MyBase directly, shows up here as False.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base is written before the flag. If the base setter threw, the flag would
                ' keep its old value and automatic resets would stay as they were.
                MyBase.UseDefaultCredentials = value
                ' The flag is set even when the value does not change. After any assignment here,
                ' the flag never returns to False, so later Url changes leave credentials alone
                ' for the life of the instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event GetLogFilePathCompleted As GetLogFilePathCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAssetIDCompleted As GetAssetIDCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveAssetPIDCompleted As SaveAssetPIDCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveAgentScansCompleted As SaveAgentScansCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveAgentSoftwareScanCompleted As SaveAgentSoftwareScanCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveHardwareAssetCompleted As SaveHardwareAssetCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveNetworkPrinterCompleted As SaveNetworkPrinterCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveSoftwareAssetCompleted As SaveSoftwareAssetCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveDiskCompleted As SaveDiskCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveLogicalDiskCompleted As SaveLogicalDiskCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveEnclosureCompleted As SaveEnclosureCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveMemoryCompleted As SaveMemoryCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveNetworkCompleted As SaveNetworkCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveProcessorCompleted As SaveProcessorCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveSystemCompleted As SaveSystemCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveVideoCompleted As SaveVideoCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveSoundCompleted As SaveSoundCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAssetTypeIDByOSNameCompleted As GetAssetTypeIDByOSNameCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAssetManufacturerIDByNameCompleted As GetAssetManufacturerIDByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event Get_NewIxvadorAssetCompleted As Get_NewIxvadorAssetCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveSoftwareProductCompleted As SaveSoftwareProductCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveSoftwareFileCompleted As SaveSoftwareFileCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveSoftwareInventoryCompleted As SaveSoftwareInventoryCompletedEventHandler
        
        '''<remarks/>
        Public Event ClearSoftwareInventoryCompleted As ClearSoftwareInventoryCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSoftwareAssetIDCompleted As GetSoftwareAssetIDCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveAntiVirusCompleted As SaveAntiVirusCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateSoftwareProductLicenseCountCompleted As UpdateSoftwareProductLicenseCountCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/GetLogFilePath", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLogFilePath() As String
            ' Blocks the calling thread for the whole round trip, so a call from the UI thread
            ' freezes the form until the reply or a timeout. The empty array sends a request with
            ' no parameters. A SOAP fault is thrown as SoapException and a transport failure as
            ' WebException, so the return line runs only on success.
            Dim results() As Object = Me.Invoke("GetLogFilePath", New Object(-1) {})
            ' In a wrapped response, the single return value is element 0. CType turns it into the
            ' declared String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLogFilePathAsync()
            ' Passes Nothing as userState. CancelAsync can then target this call only by passing
            ' Nothing.
            Me.GetLogFilePathAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLogFilePathAsync(ByVal userState As Object)
            ' The delegate is built on the first async call and then reused.
            If (Me.GetLogFilePathOperationCompleted Is Nothing) Then
                ' AddressOf binds the private handler to this instance. The test and the
                ' assignment are not locked, so two threads making their first call together can
                ' each build a delegate. The one written last stays cached, and since both target
                ' the same method, replies reach the same handler either way.
                Me.GetLogFilePathOperationCompleted = AddressOf Me.OnGetLogFilePathOperationCompleted
            End If
            ' Returns at once. The reply is handed to OnGetLogFilePathOperationCompleted through
            ' the SynchronizationContext current at this call, so a call started on the Windows
            ' Forms UI thread finishes on that thread. Failures are not thrown to this caller;
            ' they arrive in the event's Error.
            Me.InvokeAsync("GetLogFilePath", New Object(-1) {}, Me.GetLogFilePathOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base completion data into the operation's own event arguments, keeping the
        ''' results, error, cancel flag and userState unchanged.
        ''' </summary>
        Private Sub OnGetLogFilePathOperationCompleted(ByVal arg As Object)
            ' This tests the event's backing field. With no subscriber, the outcome is dropped
            ' silently, errors included, so callers of the Async sub must attach a handler first.
            If (Not (Me.GetLogFilePathCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync always hands this callback an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RaiseEvent already does nothing when no handler is attached. The outer test also
                ' skips the cast and the allocation of the event-args object. Results is handed on
                ' as the same array. The Result property of the new object throws before indexing
                ' it when Error or Cancelled is set, so handlers should check e.Error and
                ' e.Cancelled first.
                RaiseEvent GetLogFilePathCompleted(Me, New GetLogFilePathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/GetAssetID", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAssetID(ByVal SerialNumber As String) As Integer
            ' Invoke finds the operation by this name string, so the string must equal the
            ' function's own name. The values are matched to the parameters by position, so the
            ' array must keep the signature's order. In a wrapped literal request the parameter
            ' names become XML element names, so renaming a parameter changes what the server
            ' receives.
            Dim results() As Object = Me.Invoke("GetAssetID", New Object() {SerialNumber})
            ' Element 0 is the Integer reply for the given serial number.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAssetIDAsync(ByVal SerialNumber As String)
            ' This overload adds no behaviour of its own. Every GetAssetIDAsync path ends in the
            ' two-argument overload, which owns the delegate cache and the InvokeAsync call.
            Me.GetAssetIDAsync(SerialNumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAssetIDAsync(ByVal SerialNumber As String, ByVal userState As Object)
            ' Nothing here means no GetAssetIDAsync call with a state has yet been made on this
            ' instance. Any later call skips the assignment.
            If (Me.GetAssetIDOperationCompleted Is Nothing) Then
                ' Binds OnGetAssetIDOperationCompleted to this proxy. It is stored before
                ' InvokeAsync runs, because InvokeAsync needs a callback to hand the finished call
                ' to.
                Me.GetAssetIDOperationCompleted = AddressOf Me.OnGetAssetIDOperationCompleted
            End If
            ' Same completion path as GetLogFilePathAsync. SerialNumber must stay the only array
            ' element.
            Me.InvokeAsync("GetAssetID", New Object() {SerialNumber}, Me.GetAssetIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished GetAssetIDAsync call, on the context captured when that call
        ''' started. It is Private, so callers see the reply only through the GetAssetIDCompleted
        ''' event.
        ''' </summary>
        Private Sub OnGetAssetIDOperationCompleted(ByVal arg As Object)
            ' GetAssetIDCompletedEvent is the backing field Visual Basic creates for the
            ' GetAssetIDCompleted event. It is Nothing while no handler is attached, and in that
            ' case the reply, errors included, goes nowhere.
            If (Not (Me.GetAssetIDCompletedEvent) Is Nothing) Then
                ' The parameter is typed Object because SendOrPostCallback takes Object. The cast
                ' restores the concrete type so that Results, Error, Cancelled and UserState can
                ' be read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The new GetAssetIDCompletedEventArgs exposes the Integer through Result, taken
                ' from element 0 of the array passed here.
                RaiseEvent GetAssetIDCompleted(Me, New GetAssetIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveAssetPID", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveAssetPID(ByVal AssetID As Integer, ByVal AssetPID As String) As Integer
            ' Two values, AssetID then AssetPID, in signature order. The reply is an Integer.
            Dim results() As Object = Me.Invoke("SaveAssetPID", New Object() {AssetID, AssetPID})
            ' Read as Integer, where SaveSoftwareAsset and the hardware Save calls read Boolean.
            ' With Option Strict Off, CType on an Object goes through the Visual Basic runtime
            ' conversion, so a numeric string would also convert and a non-numeric one throws
            ' InvalidCastException.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveAssetPIDAsync(ByVal AssetID As Integer, ByVal AssetPID As String)
            ' Forwards with Nothing as userState. Every call made through this overload then
            ' shares the same state value for CancelAsync.
            Me.SaveAssetPIDAsync(AssetID, AssetPID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveAssetPIDAsync(ByVal AssetID As Integer, ByVal AssetPID As String, ByVal userState As Object)
            ' The delegate is built only on the first call with a state. Later SaveAssetPIDAsync
            ' calls reuse it.
            If (Me.SaveAssetPIDOperationCompleted Is Nothing) Then
                ' Bound to OnSaveAssetPIDOperationCompleted. The InvokeAsync call below passes
                ' this field, so it has to be assigned first.
                Me.SaveAssetPIDOperationCompleted = AddressOf Me.OnSaveAssetPIDOperationCompleted
            End If
            ' The array order must match SaveAssetPID's, since both send the same operation.
            Me.InvokeAsync("SaveAssetPID", New Object() {AssetID, AssetPID}, Me.SaveAssetPIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the finished SaveAssetPID call and hands it to the SaveAssetPIDCompleted event.
        ''' It runs on the context captured by InvokeAsync.
        ''' </summary>
        Private Sub OnSaveAssetPIDOperationCompleted(ByVal arg As Object)
            ' SaveAssetPIDCompletedEvent is Nothing until a handler is attached with AddHandler or
            ' Handles. A reply that arrives while it is Nothing is lost.
            If (Not (Me.SaveAssetPIDCompletedEvent) Is Nothing) Then
                ' The cast to InvokeCompletedEventArgs gives access to the Results array and to
                ' the base completion fields in one object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed through unchanged. The handler sees
                ' the same userState object the caller gave SaveAssetPIDAsync.
                RaiseEvent SaveAssetPIDCompleted(Me, New SaveAssetPIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveAgentScans", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveAgentScans(ByVal AssetID As Integer, ByVal mode As Integer, ByVal Description As String, ByVal AssetStatusID As Integer) As Integer
            ' Four values in signature order. mode and AssetStatusID are plain integers passed
            ' through unchanged.
            Dim results() As Object = Me.Invoke("SaveAgentScans", New Object() {AssetID, mode, Description, AssetStatusID})
            ' The Integer reply is taken from element 0. A SOAP fault never reaches this line,
            ' because Invoke throws first.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveAgentScansAsync(ByVal AssetID As Integer, ByVal mode As Integer, ByVal Description As String, ByVal AssetStatusID As Integer)
            ' Forwards with Nothing as userState. The four values go on in the same order they
            ' arrived.
            Me.SaveAgentScansAsync(AssetID, mode, Description, AssetStatusID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveAgentScansAsync(ByVal AssetID As Integer, ByVal mode As Integer, ByVal Description As String, ByVal AssetStatusID As Integer, ByVal userState As Object)
            ' Nothing here means this proxy has not yet started a SaveAgentScans call
            ' asynchronously.
            If (Me.SaveAgentScansOperationCompleted Is Nothing) Then
                ' Bound to OnSaveAgentScansOperationCompleted on this instance.
                Me.SaveAgentScansOperationCompleted = AddressOf Me.OnSaveAgentScansOperationCompleted
            End If
            ' Keep this array identical in order to the one in SaveAgentScans.
            Me.InvokeAsync("SaveAgentScans", New Object() {AssetID, mode, Description, AssetStatusID}, Me.SaveAgentScansOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished SaveAgentScans call to SaveAgentScansCompleted on the captured
        ''' context.
        ''' </summary>
        Private Sub OnSaveAgentScansOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion is ignored, so a failed save would pass
            ' unnoticed.
            If (Not (Me.SaveAgentScansCompletedEvent) Is Nothing) Then
                ' The cast is safe only because this method is reached solely through the delegate
                ' given to InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveAgentScansCompletedEventArgs.Result later reads the Integer from element 0
                ' of this Results array.
                RaiseEvent SaveAgentScansCompleted(Me, New SaveAgentScansCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveAgentSoftwareScan", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveAgentSoftwareScan(ByVal AssetID As Integer, ByVal Description As String, ByVal AssetStatusID As Integer) As Integer
            ' Three values in signature order. The reply is an Integer.
            Dim results() As Object = Me.Invoke("SaveAgentSoftwareScan", New Object() {AssetID, Description, AssetStatusID})
            ' The Integer reply is element 0. AssetID, Description and AssetStatusID were sent in
            ' that order.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveAgentSoftwareScanAsync(ByVal AssetID As Integer, ByVal Description As String, ByVal AssetStatusID As Integer)
            ' Forwards with Nothing as userState, keeping the three values in order.
            Me.SaveAgentSoftwareScanAsync(AssetID, Description, AssetStatusID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveAgentSoftwareScanAsync(ByVal AssetID As Integer, ByVal Description As String, ByVal AssetStatusID As Integer, ByVal userState As Object)
            ' The first SaveAgentSoftwareScanAsync call on this instance builds the delegate.
            If (Me.SaveAgentSoftwareScanOperationCompleted Is Nothing) Then
                ' Bound to OnSaveAgentSoftwareScanOperationCompleted.
                Me.SaveAgentSoftwareScanOperationCompleted = AddressOf Me.OnSaveAgentSoftwareScanOperationCompleted
            End If
            ' The three values must stay in the same order as in SaveAgentSoftwareScan. Only the
            ' blocking call's array shows that order.
            Me.InvokeAsync("SaveAgentSoftwareScan", New Object() {AssetID, Description, AssetStatusID}, Me.SaveAgentSoftwareScanOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished SaveAgentSoftwareScan call to its Completed event.
        ''' </summary>
        Private Sub OnSaveAgentSoftwareScanOperationCompleted(ByVal arg As Object)
            ' This tests the event's backing field, not a count of handlers, so one handler is
            ' enough to receive the reply.
            If (Not (Me.SaveAgentSoftwareScanCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type passed by InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveAgentSoftwareScanCompletedEventArgs reports an Integer Result, the same type
                ' the blocking call returns.
                RaiseEvent SaveAgentSoftwareScanCompleted(Me, New SaveAgentSoftwareScanCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveHardwareAsset", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveHardwareAsset(ByVal AssetID As Integer, ByVal AssetDisplayID As String, ByVal AssetTypeID As Integer, ByVal AssetManufacturerID As Integer, ByVal SerialNumber As String, ByVal Model As String, ByVal LastLoggedOnUser As String, ByVal ComputerName As String) As Boolean
            ' Eight values in signature order. The two string fields that sit between integers
            ' depend on position, so swapping adjacent parameters of the same type would pass the
            ' compiler and still send wrong data.
            Dim results() As Object = Me.Invoke("SaveHardwareAsset", New Object() {AssetID, AssetDisplayID, AssetTypeID, AssetManufacturerID, SerialNumber, Model, LastLoggedOnUser, ComputerName})
            ' The reply is read as Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveHardwareAssetAsync(ByVal AssetID As Integer, ByVal AssetDisplayID As String, ByVal AssetTypeID As Integer, ByVal AssetManufacturerID As Integer, ByVal SerialNumber As String, ByVal Model As String, ByVal LastLoggedOnUser As String, ByVal ComputerName As String)
            ' Forwards the eight values with Nothing as userState. Because it forwards by
            ' position, swapping two adjacent strings here would compile and send wrong data.
            Me.SaveHardwareAssetAsync(AssetID, AssetDisplayID, AssetTypeID, AssetManufacturerID, SerialNumber, Model, LastLoggedOnUser, ComputerName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveHardwareAssetAsync(ByVal AssetID As Integer, ByVal AssetDisplayID As String, ByVal AssetTypeID As Integer, ByVal AssetManufacturerID As Integer, ByVal SerialNumber As String, ByVal Model As String, ByVal LastLoggedOnUser As String, ByVal ComputerName As String, ByVal userState As Object)
            ' Nothing means no SaveHardwareAssetAsync call with a state has been made yet.
            If (Me.SaveHardwareAssetOperationCompleted Is Nothing) Then
                ' Bound to OnSaveHardwareAssetOperationCompleted.
                Me.SaveHardwareAssetOperationCompleted = AddressOf Me.OnSaveHardwareAssetOperationCompleted
            End If
            ' Must list the same eight values in the same order as SaveHardwareAsset.
            Me.InvokeAsync("SaveHardwareAsset", New Object() {AssetID, AssetDisplayID, AssetTypeID, AssetManufacturerID, SerialNumber, Model, LastLoggedOnUser, ComputerName}, Me.SaveHardwareAssetOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished hardware save to SaveHardwareAssetCompleted.
        ''' </summary>
        Private Sub OnSaveHardwareAssetOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the Boolean reply and any fault are dropped.
            If (Not (Me.SaveHardwareAssetCompletedEvent) Is Nothing) Then
                ' The cast gives access to Results and to the base completion fields.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveHardwareAssetCompletedEventArgs.Result reads element 0 as Boolean, matching
                ' SaveHardwareAsset's return type.
                RaiseEvent SaveHardwareAssetCompleted(Me, New SaveHardwareAssetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveNetworkPrinter", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveNetworkPrinter(ByVal AssetID As Integer, ByVal AssetDisplayID As String, ByVal PrinterPort As String, ByVal DeviceName As String, ByVal AssetManufacturerID As Integer, ByVal SerialNumber As String, ByVal Model As String, ByVal Location As String) As Boolean
            ' Eight values in signature order. PrinterPort and DeviceName are adjacent strings, so
            ' a swap would not be caught by the compiler.
            Dim results() As Object = Me.Invoke("SaveNetworkPrinter", New Object() {AssetID, AssetDisplayID, PrinterPort, DeviceName, AssetManufacturerID, SerialNumber, Model, Location})
            ' Read as Boolean. With Option Strict Off, CType on an Object goes through the runtime
            ' conversion, so a boxed Boolean passes unchanged.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveNetworkPrinterAsync(ByVal AssetID As Integer, ByVal AssetDisplayID As String, ByVal PrinterPort As String, ByVal DeviceName As String, ByVal AssetManufacturerID As Integer, ByVal SerialNumber As String, ByVal Model As String, ByVal Location As String)
            ' Forwards the eight values with Nothing as userState. The positional call keeps
            ' PrinterPort before DeviceName.
            Me.SaveNetworkPrinterAsync(AssetID, AssetDisplayID, PrinterPort, DeviceName, AssetManufacturerID, SerialNumber, Model, Location, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveNetworkPrinterAsync(ByVal AssetID As Integer, ByVal AssetDisplayID As String, ByVal PrinterPort As String, ByVal DeviceName As String, ByVal AssetManufacturerID As Integer, ByVal SerialNumber As String, ByVal Model As String, ByVal Location As String, ByVal userState As Object)
            ' The printer save builds its delegate on first asynchronous use.
            If (Me.SaveNetworkPrinterOperationCompleted Is Nothing) Then
                ' Bound to OnSaveNetworkPrinterOperationCompleted on this instance.
                Me.SaveNetworkPrinterOperationCompleted = AddressOf Me.OnSaveNetworkPrinterOperationCompleted
            End If
            ' Array order must match SaveNetworkPrinter's.
            Me.InvokeAsync("SaveNetworkPrinter", New Object() {AssetID, AssetDisplayID, PrinterPort, DeviceName, AssetManufacturerID, SerialNumber, Model, Location}, Me.SaveNetworkPrinterOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished printer save to SaveNetworkPrinterCompleted.
        ''' </summary>
        Private Sub OnSaveNetworkPrinterOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached, and the completion is then ignored.
            If (Not (Me.SaveNetworkPrinterCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveNetworkPrinterCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveNetworkPrinterCompleted(Me, New SaveNetworkPrinterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveSoftwareAsset", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveSoftwareAsset(ByVal AssetID As Integer, ByVal ProductName As String) As Boolean
            ' Two values, AssetID then ProductName. The reply is Boolean.
            Dim results() As Object = Me.Invoke("SaveSoftwareAsset", New Object() {AssetID, ProductName})
            ' Read as Boolean from element 0. AssetID and ProductName were the only values sent.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveSoftwareAssetAsync(ByVal AssetID As Integer, ByVal ProductName As String)
            ' Forwards with Nothing as userState.
            Me.SaveSoftwareAssetAsync(AssetID, ProductName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveSoftwareAssetAsync(ByVal AssetID As Integer, ByVal ProductName As String, ByVal userState As Object)
            ' The software-asset save builds its delegate on the first asynchronous call.
            If (Me.SaveSoftwareAssetOperationCompleted Is Nothing) Then
                ' Bound to OnSaveSoftwareAssetOperationCompleted.
                Me.SaveSoftwareAssetOperationCompleted = AddressOf Me.OnSaveSoftwareAssetOperationCompleted
            End If
            ' The values must stay AssetID then ProductName, as in SaveSoftwareAsset.
            Me.InvokeAsync("SaveSoftwareAsset", New Object() {AssetID, ProductName}, Me.SaveSoftwareAssetOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished software-asset save to SaveSoftwareAssetCompleted.
        ''' </summary>
        Private Sub OnSaveSoftwareAssetOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the reply is dropped.
            If (Not (Me.SaveSoftwareAssetCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveSoftwareAssetCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveSoftwareAssetCompleted(Me, New SaveSoftwareAssetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveDisk", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveDisk(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal PNPDeviceID As String, ByVal Model As String, ByVal Description As String, ByVal DeviceID As String, ByVal Index As Integer, ByVal InterfaceType As String, ByVal Manufacturer As String, ByVal MediaType As String, ByVal Partitions As Integer, ByVal Size As String) As Boolean
            ' Twelve values in signature order. Index and Partitions are integers, and Size is
            ' sent as a string exactly as given.
            Dim results() As Object = Me.Invoke("SaveDisk", New Object() {AssetID, SeqNum, PNPDeviceID, Model, Description, DeviceID, Index, InterfaceType, Manufacturer, MediaType, Partitions, Size})
            ' Read as Boolean. The twelve values went out in the order listed in the array above.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveDiskAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal PNPDeviceID As String, ByVal Model As String, ByVal Description As String, ByVal DeviceID As String, ByVal Index As Integer, ByVal InterfaceType As String, ByVal Manufacturer As String, ByVal MediaType As String, ByVal Partitions As Integer, ByVal Size As String)
            ' Forwards all twelve values with Nothing as userState. Index and Partitions are both
            ' Integer, so a positional slip between them would compile.
            Me.SaveDiskAsync(AssetID, SeqNum, PNPDeviceID, Model, Description, DeviceID, Index, InterfaceType, Manufacturer, MediaType, Partitions, Size, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveDiskAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal PNPDeviceID As String, ByVal Model As String, ByVal Description As String, ByVal DeviceID As String, ByVal Index As Integer, ByVal InterfaceType As String, ByVal Manufacturer As String, ByVal MediaType As String, ByVal Partitions As Integer, ByVal Size As String, ByVal userState As Object)
            ' The disk save builds its delegate on first asynchronous use.
            If (Me.SaveDiskOperationCompleted Is Nothing) Then
                ' Bound to OnSaveDiskOperationCompleted.
                Me.SaveDiskOperationCompleted = AddressOf Me.OnSaveDiskOperationCompleted
            End If
            ' Must match SaveDisk's twelve-value order.
            Me.InvokeAsync("SaveDisk", New Object() {AssetID, SeqNum, PNPDeviceID, Model, Description, DeviceID, Index, InterfaceType, Manufacturer, MediaType, Partitions, Size}, Me.SaveDiskOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished disk save to SaveDiskCompleted. Calls sent for several disks in a
        ''' row complete separately, and only userState tells their replies apart.
        ''' </summary>
        Private Sub OnSaveDiskOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached, and the reply is then dropped.
            If (Not (Me.SaveDiskCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveDiskCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveDiskCompleted(Me, New SaveDiskCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveLogicalDisk", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveLogicalDisk(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal Name As String, ByVal Size As String, ByVal FreeSpace As String) As Boolean
            ' Five values. Size and FreeSpace are adjacent strings, so their order matters and is
            ' not checked by type.
            Dim results() As Object = Me.Invoke("SaveLogicalDisk", New Object() {AssetID, SeqNum, Name, Size, FreeSpace})
            ' Read as Boolean. Size and FreeSpace went out as the strings given, with no numeric
            ' check on this side.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveLogicalDiskAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal Name As String, ByVal Size As String, ByVal FreeSpace As String)
            ' Forwards the five values with Nothing as userState.
            Me.SaveLogicalDiskAsync(AssetID, SeqNum, Name, Size, FreeSpace, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveLogicalDiskAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal Name As String, ByVal Size As String, ByVal FreeSpace As String, ByVal userState As Object)
            ' The logical-disk save builds its delegate on first asynchronous use.
            If (Me.SaveLogicalDiskOperationCompleted Is Nothing) Then
                ' Bound to OnSaveLogicalDiskOperationCompleted.
                Me.SaveLogicalDiskOperationCompleted = AddressOf Me.OnSaveLogicalDiskOperationCompleted
            End If
            ' Order must match SaveLogicalDisk's.
            Me.InvokeAsync("SaveLogicalDisk", New Object() {AssetID, SeqNum, Name, Size, FreeSpace}, Me.SaveLogicalDiskOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished logical-disk save to SaveLogicalDiskCompleted.
        ''' </summary>
        Private Sub OnSaveLogicalDiskOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion is ignored.
            If (Not (Me.SaveLogicalDiskCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveLogicalDiskCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveLogicalDiskCompleted(Me, New SaveLogicalDiskCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveEnclosure", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveEnclosure(ByVal AssetID As Integer, ByVal Manufacturer As String, ByVal SerialNumber As String) As Boolean
            ' Three values. Manufacturer and SerialNumber are adjacent strings.
            Dim results() As Object = Me.Invoke("SaveEnclosure", New Object() {AssetID, Manufacturer, SerialNumber})
            ' Read as Boolean from element 0.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveEnclosureAsync(ByVal AssetID As Integer, ByVal Manufacturer As String, ByVal SerialNumber As String)
            ' Forwards with Nothing as userState, keeping Manufacturer before SerialNumber.
            Me.SaveEnclosureAsync(AssetID, Manufacturer, SerialNumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveEnclosureAsync(ByVal AssetID As Integer, ByVal Manufacturer As String, ByVal SerialNumber As String, ByVal userState As Object)
            ' The enclosure save builds its delegate on first asynchronous use.
            If (Me.SaveEnclosureOperationCompleted Is Nothing) Then
                ' Bound to OnSaveEnclosureOperationCompleted.
                Me.SaveEnclosureOperationCompleted = AddressOf Me.OnSaveEnclosureOperationCompleted
            End If
            ' Order must match SaveEnclosure's.
            Me.InvokeAsync("SaveEnclosure", New Object() {AssetID, Manufacturer, SerialNumber}, Me.SaveEnclosureOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished enclosure save to SaveEnclosureCompleted.
        ''' </summary>
        Private Sub OnSaveEnclosureOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached.
            If (Not (Me.SaveEnclosureCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveEnclosureCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveEnclosureCompleted(Me, New SaveEnclosureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveMemory", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveMemory(ByVal AssetID As Integer, ByVal TotalPageFileSpace As String, ByVal TotalPhysicalMemory As String, ByVal TotalVirtualMemory As String) As Boolean
            ' Four values. The three memory totals are strings in a fixed order that the types
            ' cannot protect.
            Dim results() As Object = Me.Invoke("SaveMemory", New Object() {AssetID, TotalPageFileSpace, TotalPhysicalMemory, TotalVirtualMemory})
            ' Read as Boolean. The three memory totals went out as strings, unconverted.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveMemoryAsync(ByVal AssetID As Integer, ByVal TotalPageFileSpace As String, ByVal TotalPhysicalMemory As String, ByVal TotalVirtualMemory As String)
            ' Forwards the four values with Nothing as userState.
            Me.SaveMemoryAsync(AssetID, TotalPageFileSpace, TotalPhysicalMemory, TotalVirtualMemory, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveMemoryAsync(ByVal AssetID As Integer, ByVal TotalPageFileSpace As String, ByVal TotalPhysicalMemory As String, ByVal TotalVirtualMemory As String, ByVal userState As Object)
            ' The memory save builds its delegate on first asynchronous use.
            If (Me.SaveMemoryOperationCompleted Is Nothing) Then
                ' Bound to OnSaveMemoryOperationCompleted.
                Me.SaveMemoryOperationCompleted = AddressOf Me.OnSaveMemoryOperationCompleted
            End If
            ' Order must match SaveMemory's.
            Me.InvokeAsync("SaveMemory", New Object() {AssetID, TotalPageFileSpace, TotalPhysicalMemory, TotalVirtualMemory}, Me.SaveMemoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished memory save to SaveMemoryCompleted.
        ''' </summary>
        Private Sub OnSaveMemoryOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the reply is dropped.
            If (Not (Me.SaveMemoryCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveMemoryCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveMemoryCompleted(Me, New SaveMemoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveNetwork", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveNetwork(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal DefaultIPGateway As String, ByVal DHCPEnabled As Boolean, ByVal Index As Integer, ByVal IPAddress As String, ByVal IPSubnet As String, ByVal MACAddress As String, ByVal ServiceName As String, ByVal DHCPServer As String) As Boolean
            ' Ten values in signature order. DHCPEnabled is sent as an XML boolean, and the
            ' address fields are strings passed as given.
            Dim results() As Object = Me.Invoke("SaveNetwork", New Object() {AssetID, SeqNum, DefaultIPGateway, DHCPEnabled, Index, IPAddress, IPSubnet, MACAddress, ServiceName, DHCPServer})
            ' Read as Boolean from element 0.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveNetworkAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal DefaultIPGateway As String, ByVal DHCPEnabled As Boolean, ByVal Index As Integer, ByVal IPAddress As String, ByVal IPSubnet As String, ByVal MACAddress As String, ByVal ServiceName As String, ByVal DHCPServer As String)
            ' Forwards the ten values with Nothing as userState. DHCPEnabled is a Boolean in
            ' fourth position, and Index an Integer in fifth.
            Me.SaveNetworkAsync(AssetID, SeqNum, DefaultIPGateway, DHCPEnabled, Index, IPAddress, IPSubnet, MACAddress, ServiceName, DHCPServer, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveNetworkAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal DefaultIPGateway As String, ByVal DHCPEnabled As Boolean, ByVal Index As Integer, ByVal IPAddress As String, ByVal IPSubnet As String, ByVal MACAddress As String, ByVal ServiceName As String, ByVal DHCPServer As String, ByVal userState As Object)
            ' The network save builds its delegate on first asynchronous use.
            If (Me.SaveNetworkOperationCompleted Is Nothing) Then
                ' Bound to OnSaveNetworkOperationCompleted.
                Me.SaveNetworkOperationCompleted = AddressOf Me.OnSaveNetworkOperationCompleted
            End If
            ' Order must match SaveNetwork's ten values.
            Me.InvokeAsync("SaveNetwork", New Object() {AssetID, SeqNum, DefaultIPGateway, DHCPEnabled, Index, IPAddress, IPSubnet, MACAddress, ServiceName, DHCPServer}, Me.SaveNetworkOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished network save to SaveNetworkCompleted. When several adapters are
        ''' saved asynchronously, their replies may arrive in any order.
        ''' </summary>
        Private Sub OnSaveNetworkOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached.
            If (Not (Me.SaveNetworkCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveNetworkCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveNetworkCompleted(Me, New SaveNetworkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveProcessor", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveProcessor(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal CurrentClockSpeed As Integer, ByVal DeviceID As String, ByVal Family As Integer, ByVal Manufacturer As String, ByVal MaxClockSpeed As Integer, ByVal Name As String, ByVal Version As String, ByVal ProcessorID As String, ByVal ProcessorType As Integer, ByVal Revision As Integer) As Boolean
            ' Twelve values in signature order. Several integers sit next to each other, so a swap
            ' among them compiles and still sends wrong data.
            Dim results() As Object = Me.Invoke("SaveProcessor", New Object() {AssetID, SeqNum, CurrentClockSpeed, DeviceID, Family, Manufacturer, MaxClockSpeed, Name, Version, ProcessorID, ProcessorType, Revision})
            ' Read as Boolean. Family, ProcessorType and Revision went out as plain Integers.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveProcessorAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal CurrentClockSpeed As Integer, ByVal DeviceID As String, ByVal Family As Integer, ByVal Manufacturer As String, ByVal MaxClockSpeed As Integer, ByVal Name As String, ByVal Version As String, ByVal ProcessorID As String, ByVal ProcessorType As Integer, ByVal Revision As Integer)
            ' Forwards the twelve values with Nothing as userState.
            Me.SaveProcessorAsync(AssetID, SeqNum, CurrentClockSpeed, DeviceID, Family, Manufacturer, MaxClockSpeed, Name, Version, ProcessorID, ProcessorType, Revision, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveProcessorAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal CurrentClockSpeed As Integer, ByVal DeviceID As String, ByVal Family As Integer, ByVal Manufacturer As String, ByVal MaxClockSpeed As Integer, ByVal Name As String, ByVal Version As String, ByVal ProcessorID As String, ByVal ProcessorType As Integer, ByVal Revision As Integer, ByVal userState As Object)
            ' The processor save builds its delegate on first asynchronous use.
            If (Me.SaveProcessorOperationCompleted Is Nothing) Then
                ' Bound to OnSaveProcessorOperationCompleted.
                Me.SaveProcessorOperationCompleted = AddressOf Me.OnSaveProcessorOperationCompleted
            End If
            ' Order must match SaveProcessor's.
            Me.InvokeAsync("SaveProcessor", New Object() {AssetID, SeqNum, CurrentClockSpeed, DeviceID, Family, Manufacturer, MaxClockSpeed, Name, Version, ProcessorID, ProcessorType, Revision}, Me.SaveProcessorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished processor save to SaveProcessorCompleted.
        ''' </summary>
        Private Sub OnSaveProcessorOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion is ignored.
            If (Not (Me.SaveProcessorCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveProcessorCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveProcessorCompleted(Me, New SaveProcessorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveSystem", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveSystem(ByVal AssetID As Integer, ByVal Description As String, ByVal Domain As String, ByVal Model As String, ByVal Name As String, ByVal Roles As String, ByVal UserName As String, ByVal Manufacturer As String, ByVal NumberOfProcessors As Integer, ByVal SystemType As String, ByVal OSName As String, ByVal ChassisType As String, ByVal LastBootUpTime As String, ByVal BiosVersion As String) As Integer
            ' Fourteen values in signature order. The reply is an Integer, unlike most Save calls
            ' here, which return Boolean.
            Dim results() As Object = Me.Invoke("SaveSystem", New Object() {AssetID, Description, Domain, Model, Name, Roles, UserName, Manufacturer, NumberOfProcessors, SystemType, OSName, ChassisType, LastBootUpTime, BiosVersion})
            ' Read as Integer, not Boolean.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveSystemAsync(ByVal AssetID As Integer, ByVal Description As String, ByVal Domain As String, ByVal Model As String, ByVal Name As String, ByVal Roles As String, ByVal UserName As String, ByVal Manufacturer As String, ByVal NumberOfProcessors As Integer, ByVal SystemType As String, ByVal OSName As String, ByVal ChassisType As String, ByVal LastBootUpTime As String, ByVal BiosVersion As String)
            ' Forwards the fourteen values with Nothing as userState. Name, Roles and UserName are
            ' adjacent strings, so their order here is not checked by type.
            Me.SaveSystemAsync(AssetID, Description, Domain, Model, Name, Roles, UserName, Manufacturer, NumberOfProcessors, SystemType, OSName, ChassisType, LastBootUpTime, BiosVersion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveSystemAsync(ByVal AssetID As Integer, ByVal Description As String, ByVal Domain As String, ByVal Model As String, ByVal Name As String, ByVal Roles As String, ByVal UserName As String, ByVal Manufacturer As String, ByVal NumberOfProcessors As Integer, ByVal SystemType As String, ByVal OSName As String, ByVal ChassisType As String, ByVal LastBootUpTime As String, ByVal BiosVersion As String, ByVal userState As Object)
            ' The system save builds its delegate on first asynchronous use.
            If (Me.SaveSystemOperationCompleted Is Nothing) Then
                ' Bound to OnSaveSystemOperationCompleted.
                Me.SaveSystemOperationCompleted = AddressOf Me.OnSaveSystemOperationCompleted
            End If
            ' Order must match SaveSystem's fourteen values.
            Me.InvokeAsync("SaveSystem", New Object() {AssetID, Description, Domain, Model, Name, Roles, UserName, Manufacturer, NumberOfProcessors, SystemType, OSName, ChassisType, LastBootUpTime, BiosVersion}, Me.SaveSystemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished system save to SaveSystemCompleted.
        ''' </summary>
        Private Sub OnSaveSystemOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached, and the Integer reply is then lost.
            If (Not (Me.SaveSystemCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveSystemCompletedEventArgs.Result is typed Integer, matching SaveSystem's
                ' return type. Changing one without the other would make the blocking and Async
                ' paths report different types.
                RaiseEvent SaveSystemCompleted(Me, New SaveSystemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveVideo", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveVideo(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal VideoProcessor As String, ByVal AdapterRAM As Long, ByVal Name As String, ByVal Description As String, ByVal DeviceID As String, ByVal VideoModeDescription As String, ByVal DriverDate As String, ByVal DriverVersion As String, ByVal InstalledDisplayDrivers As String, ByVal CurrentBitsPerPixel As Integer, ByVal CurrentHorizontalResolution As Integer, ByVal CurrentVerticalResolution As Integer, ByVal CurrentRefreshRate As Integer) As Boolean
            ' Fifteen values in signature order. AdapterRAM is the only Long in this class and
            ' travels as a 64-bit value, so narrowing it to Integer would overflow for values
            ' above Integer.MaxValue.
            Dim results() As Object = Me.Invoke("SaveVideo", New Object() {AssetID, SeqNum, VideoProcessor, AdapterRAM, Name, Description, DeviceID, VideoModeDescription, DriverDate, DriverVersion, InstalledDisplayDrivers, CurrentBitsPerPixel, CurrentHorizontalResolution, CurrentVerticalResolution, CurrentRefreshRate})
            ' Read as Boolean from element 0.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveVideoAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal VideoProcessor As String, ByVal AdapterRAM As Long, ByVal Name As String, ByVal Description As String, ByVal DeviceID As String, ByVal VideoModeDescription As String, ByVal DriverDate As String, ByVal DriverVersion As String, ByVal InstalledDisplayDrivers As String, ByVal CurrentBitsPerPixel As Integer, ByVal CurrentHorizontalResolution As Integer, ByVal CurrentVerticalResolution As Integer, ByVal CurrentRefreshRate As Integer)
            ' Forwards the fifteen values with Nothing as userState. AdapterRAM stays Long all the
            ' way into the array.
            Me.SaveVideoAsync(AssetID, SeqNum, VideoProcessor, AdapterRAM, Name, Description, DeviceID, VideoModeDescription, DriverDate, DriverVersion, InstalledDisplayDrivers, CurrentBitsPerPixel, CurrentHorizontalResolution, CurrentVerticalResolution, CurrentRefreshRate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveVideoAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal VideoProcessor As String, ByVal AdapterRAM As Long, ByVal Name As String, ByVal Description As String, ByVal DeviceID As String, ByVal VideoModeDescription As String, ByVal DriverDate As String, ByVal DriverVersion As String, ByVal InstalledDisplayDrivers As String, ByVal CurrentBitsPerPixel As Integer, ByVal CurrentHorizontalResolution As Integer, ByVal CurrentVerticalResolution As Integer, ByVal CurrentRefreshRate As Integer, ByVal userState As Object)
            ' The video save builds its delegate on first asynchronous use.
            If (Me.SaveVideoOperationCompleted Is Nothing) Then
                ' Bound to OnSaveVideoOperationCompleted.
                Me.SaveVideoOperationCompleted = AddressOf Me.OnSaveVideoOperationCompleted
            End If
            ' Order must match SaveVideo's fifteen values.
            Me.InvokeAsync("SaveVideo", New Object() {AssetID, SeqNum, VideoProcessor, AdapterRAM, Name, Description, DeviceID, VideoModeDescription, DriverDate, DriverVersion, InstalledDisplayDrivers, CurrentBitsPerPixel, CurrentHorizontalResolution, CurrentVerticalResolution, CurrentRefreshRate}, Me.SaveVideoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished video save to SaveVideoCompleted.
        ''' </summary>
        Private Sub OnSaveVideoOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion is ignored.
            If (Not (Me.SaveVideoCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveVideoCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveVideoCompleted(Me, New SaveVideoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveSound", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveSound(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal Availability As String, ByVal Description As String, ByVal DeviceID As String, ByVal InstallDate As String, ByVal Manufacturer As String, ByVal Name As String, ByVal PNPDeviceID As String, ByVal ProductName As String, ByVal Status As String) As Boolean
            ' Eleven values in signature order, all strings after the two integers.
            Dim results() As Object = Me.Invoke("SaveSound", New Object() {AssetID, SeqNum, Availability, Description, DeviceID, InstallDate, Manufacturer, Name, PNPDeviceID, ProductName, Status})
            ' Read as Boolean. InstallDate and Status went out as the strings given.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveSoundAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal Availability As String, ByVal Description As String, ByVal DeviceID As String, ByVal InstallDate As String, ByVal Manufacturer As String, ByVal Name As String, ByVal PNPDeviceID As String, ByVal ProductName As String, ByVal Status As String)
            ' Forwards the eleven values with Nothing as userState.
            Me.SaveSoundAsync(AssetID, SeqNum, Availability, Description, DeviceID, InstallDate, Manufacturer, Name, PNPDeviceID, ProductName, Status, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveSoundAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal Availability As String, ByVal Description As String, ByVal DeviceID As String, ByVal InstallDate As String, ByVal Manufacturer As String, ByVal Name As String, ByVal PNPDeviceID As String, ByVal ProductName As String, ByVal Status As String, ByVal userState As Object)
            ' The sound save builds its delegate on first asynchronous use.
            If (Me.SaveSoundOperationCompleted Is Nothing) Then
                ' Bound to OnSaveSoundOperationCompleted.
                Me.SaveSoundOperationCompleted = AddressOf Me.OnSaveSoundOperationCompleted
            End If
            ' Order must match SaveSound's.
            Me.InvokeAsync("SaveSound", New Object() {AssetID, SeqNum, Availability, Description, DeviceID, InstallDate, Manufacturer, Name, PNPDeviceID, ProductName, Status}, Me.SaveSoundOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished sound save to SaveSoundCompleted.
        ''' </summary>
        Private Sub OnSaveSoundOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached.
            If (Not (Me.SaveSoundCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveSoundCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveSoundCompleted(Me, New SaveSoundCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/GetAssetTypeIDByOSName", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAssetTypeIDByOSName(ByVal osName As String) As Integer
            ' One value, osName. The reply is an Integer.
            Dim results() As Object = Me.Invoke("GetAssetTypeIDByOSName", New Object() {osName})
            ' The Integer reply is element 0. With Option Strict Off, a Nothing element would
            ' convert to 0 here rather than throw.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAssetTypeIDByOSNameAsync(ByVal osName As String)
            ' Forwards osName with Nothing as userState.
            Me.GetAssetTypeIDByOSNameAsync(osName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAssetTypeIDByOSNameAsync(ByVal osName As String, ByVal userState As Object)
            ' The OS-name lookup builds its delegate on first asynchronous use.
            If (Me.GetAssetTypeIDByOSNameOperationCompleted Is Nothing) Then
                ' Bound to OnGetAssetTypeIDByOSNameOperationCompleted.
                Me.GetAssetTypeIDByOSNameOperationCompleted = AddressOf Me.OnGetAssetTypeIDByOSNameOperationCompleted
            End If
            ' osName is the only array element, as in the blocking call.
            Me.InvokeAsync("GetAssetTypeIDByOSName", New Object() {osName}, Me.GetAssetTypeIDByOSNameOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished lookup to GetAssetTypeIDByOSNameCompleted.
        ''' </summary>
        Private Sub OnGetAssetTypeIDByOSNameOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the looked-up Integer is dropped.
            If (Not (Me.GetAssetTypeIDByOSNameCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetAssetTypeIDByOSNameCompletedEventArgs.Result reads the Integer reply.
                RaiseEvent GetAssetTypeIDByOSNameCompleted(Me, New GetAssetTypeIDByOSNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/GetAssetManufacturerIDByName", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAssetManufacturerIDByName(ByVal manufacturer As String) As Integer
            ' One value, manufacturer. The reply is an Integer.
            Dim results() As Object = Me.Invoke("GetAssetManufacturerIDByName", New Object() {manufacturer})
            ' The Integer reply is element 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAssetManufacturerIDByNameAsync(ByVal manufacturer As String)
            ' Forwards manufacturer with Nothing as userState.
            Me.GetAssetManufacturerIDByNameAsync(manufacturer, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAssetManufacturerIDByNameAsync(ByVal manufacturer As String, ByVal userState As Object)
            ' The manufacturer lookup builds its delegate on first asynchronous use.
            If (Me.GetAssetManufacturerIDByNameOperationCompleted Is Nothing) Then
                ' Bound to OnGetAssetManufacturerIDByNameOperationCompleted.
                Me.GetAssetManufacturerIDByNameOperationCompleted = AddressOf Me.OnGetAssetManufacturerIDByNameOperationCompleted
            End If
            ' manufacturer is the only array element.
            Me.InvokeAsync("GetAssetManufacturerIDByName", New Object() {manufacturer}, Me.GetAssetManufacturerIDByNameOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished lookup to GetAssetManufacturerIDByNameCompleted.
        ''' </summary>
        Private Sub OnGetAssetManufacturerIDByNameOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached.
            If (Not (Me.GetAssetManufacturerIDByNameCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetAssetManufacturerIDByNameCompletedEventArgs.Result reads the Integer reply.
                RaiseEvent GetAssetManufacturerIDByNameCompleted(Me, New GetAssetManufacturerIDByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/Get_NewIxvadorAsset", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_NewIxvadorAsset() As Integer
            ' No parameters. The reply is an Integer.
            Dim results() As Object = Me.Invoke("Get_NewIxvadorAsset", New Object(-1) {})
            ' The Integer reply is element 0. The request carried no values, so the reply is the
            ' only data exchanged.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_NewIxvadorAssetAsync()
            ' Forwards with Nothing as userState.
            Me.Get_NewIxvadorAssetAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Get_NewIxvadorAssetAsync(ByVal userState As Object)
            ' This operation builds its delegate on first asynchronous use.
            If (Me.Get_NewIxvadorAssetOperationCompleted Is Nothing) Then
                ' Bound to OnGet_NewIxvadorAssetOperationCompleted.
                Me.Get_NewIxvadorAssetOperationCompleted = AddressOf Me.OnGet_NewIxvadorAssetOperationCompleted
            End If
            ' An empty array, as in the blocking call.
            Me.InvokeAsync("Get_NewIxvadorAsset", New Object(-1) {}, Me.Get_NewIxvadorAssetOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished call to Get_NewIxvadorAssetCompleted.
        ''' </summary>
        Private Sub OnGet_NewIxvadorAssetOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the Integer reply is dropped.
            If (Not (Me.Get_NewIxvadorAssetCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Get_NewIxvadorAssetCompletedEventArgs.Result reads the Integer reply.
                RaiseEvent Get_NewIxvadorAssetCompleted(Me, New Get_NewIxvadorAssetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveSoftwareProduct", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveSoftwareProduct(ByVal CompanyName As String, ByVal ProductName As String, ByVal ProductVersion As String, ByVal ProductLanguage As String) As Integer
            ' Four values. CompanyName, ProductName, ProductVersion and ProductLanguage are
            ' adjacent strings, so their order is not checked by type.
            Dim results() As Object = Me.Invoke("SaveSoftwareProduct", New Object() {CompanyName, ProductName, ProductVersion, ProductLanguage})
            ' The Integer reply is element 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveSoftwareProductAsync(ByVal CompanyName As String, ByVal ProductName As String, ByVal ProductVersion As String, ByVal ProductLanguage As String)
            ' Forwards the four strings with Nothing as userState, in the same order as the
            ' blocking call.
            Me.SaveSoftwareProductAsync(CompanyName, ProductName, ProductVersion, ProductLanguage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveSoftwareProductAsync(ByVal CompanyName As String, ByVal ProductName As String, ByVal ProductVersion As String, ByVal ProductLanguage As String, ByVal userState As Object)
            ' The software-product save builds its delegate on first asynchronous use.
            If (Me.SaveSoftwareProductOperationCompleted Is Nothing) Then
                ' Bound to OnSaveSoftwareProductOperationCompleted.
                Me.SaveSoftwareProductOperationCompleted = AddressOf Me.OnSaveSoftwareProductOperationCompleted
            End If
            ' Order must match SaveSoftwareProduct's.
            Me.InvokeAsync("SaveSoftwareProduct", New Object() {CompanyName, ProductName, ProductVersion, ProductLanguage}, Me.SaveSoftwareProductOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished product save to SaveSoftwareProductCompleted.
        ''' </summary>
        Private Sub OnSaveSoftwareProductOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached.
            If (Not (Me.SaveSoftwareProductCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveSoftwareProductCompletedEventArgs.Result is typed Integer, like the blocking
                ' SaveSoftwareProduct.
                RaiseEvent SaveSoftwareProductCompleted(Me, New SaveSoftwareProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveSoftwareFile", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveSoftwareFile(ByVal FileID As Integer, ByVal AssetID As Integer, ByVal FileName As String, ByVal FileDescription As String, ByVal FileVersion As String, ByVal FileSize As Integer) As Boolean
            ' Six values. FileID comes before AssetID, so swapping them compiles and sends wrong
            ' data.
            Dim results() As Object = Me.Invoke("SaveSoftwareFile", New Object() {FileID, AssetID, FileName, FileDescription, FileVersion, FileSize})
            ' Read as Boolean. FileSize went out as an Integer, so the caller must narrow any
            ' larger count before calling.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveSoftwareFileAsync(ByVal FileID As Integer, ByVal AssetID As Integer, ByVal FileName As String, ByVal FileDescription As String, ByVal FileVersion As String, ByVal FileSize As Integer)
            ' Forwards the six values with Nothing as userState.
            Me.SaveSoftwareFileAsync(FileID, AssetID, FileName, FileDescription, FileVersion, FileSize, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveSoftwareFileAsync(ByVal FileID As Integer, ByVal AssetID As Integer, ByVal FileName As String, ByVal FileDescription As String, ByVal FileVersion As String, ByVal FileSize As Integer, ByVal userState As Object)
            ' The software-file save builds its delegate on first asynchronous use.
            If (Me.SaveSoftwareFileOperationCompleted Is Nothing) Then
                ' Bound to OnSaveSoftwareFileOperationCompleted.
                Me.SaveSoftwareFileOperationCompleted = AddressOf Me.OnSaveSoftwareFileOperationCompleted
            End If
            ' Order must match SaveSoftwareFile's.
            Me.InvokeAsync("SaveSoftwareFile", New Object() {FileID, AssetID, FileName, FileDescription, FileVersion, FileSize}, Me.SaveSoftwareFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished file save to SaveSoftwareFileCompleted.
        ''' </summary>
        Private Sub OnSaveSoftwareFileOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion is ignored.
            If (Not (Me.SaveSoftwareFileCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveSoftwareFileCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveSoftwareFileCompleted(Me, New SaveSoftwareFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveSoftwareInventory", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveSoftwareInventory(ByVal ClientID As Integer, ByVal AssetID As Integer, ByVal FileID As Integer, ByVal FilePath As String, ByVal FileModifiedDate As String) As Boolean
            ' Five values. ClientID, AssetID and FileID are three adjacent integers whose order
            ' the compiler cannot check.
            Dim results() As Object = Me.Invoke("SaveSoftwareInventory", New Object() {ClientID, AssetID, FileID, FilePath, FileModifiedDate})
            ' Read as Boolean. FileModifiedDate went out as a string, with no date parsing on this
            ' side.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveSoftwareInventoryAsync(ByVal ClientID As Integer, ByVal AssetID As Integer, ByVal FileID As Integer, ByVal FilePath As String, ByVal FileModifiedDate As String)
            ' Forwards the five values with Nothing as userState.
            Me.SaveSoftwareInventoryAsync(ClientID, AssetID, FileID, FilePath, FileModifiedDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveSoftwareInventoryAsync(ByVal ClientID As Integer, ByVal AssetID As Integer, ByVal FileID As Integer, ByVal FilePath As String, ByVal FileModifiedDate As String, ByVal userState As Object)
            ' The inventory save builds its delegate on first asynchronous use.
            If (Me.SaveSoftwareInventoryOperationCompleted Is Nothing) Then
                ' Bound to OnSaveSoftwareInventoryOperationCompleted.
                Me.SaveSoftwareInventoryOperationCompleted = AddressOf Me.OnSaveSoftwareInventoryOperationCompleted
            End If
            ' Order must match SaveSoftwareInventory's.
            Me.InvokeAsync("SaveSoftwareInventory", New Object() {ClientID, AssetID, FileID, FilePath, FileModifiedDate}, Me.SaveSoftwareInventoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished inventory save to SaveSoftwareInventoryCompleted.
        ''' </summary>
        Private Sub OnSaveSoftwareInventoryOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached.
            If (Not (Me.SaveSoftwareInventoryCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveSoftwareInventoryCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveSoftwareInventoryCompleted(Me, New SaveSoftwareInventoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/ClearSoftwareInventory", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ClearSoftwareInventory(ByVal ClientID As Integer) As Boolean
            ' One value, ClientID. The reply is Boolean.
            Dim results() As Object = Me.Invoke("ClearSoftwareInventory", New Object() {ClientID})
            ' Read as Boolean from element 0.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ClearSoftwareInventoryAsync(ByVal ClientID As Integer)
            ' Forwards ClientID with Nothing as userState.
            Me.ClearSoftwareInventoryAsync(ClientID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ClearSoftwareInventoryAsync(ByVal ClientID As Integer, ByVal userState As Object)
            ' The inventory clear builds its delegate on first asynchronous use.
            If (Me.ClearSoftwareInventoryOperationCompleted Is Nothing) Then
                ' Bound to OnClearSoftwareInventoryOperationCompleted.
                Me.ClearSoftwareInventoryOperationCompleted = AddressOf Me.OnClearSoftwareInventoryOperationCompleted
            End If
            ' ClientID is the only array element.
            Me.InvokeAsync("ClearSoftwareInventory", New Object() {ClientID}, Me.ClearSoftwareInventoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished clear to ClearSoftwareInventoryCompleted. Saves started
        ''' asynchronously after the clear are not held back until this runs.
        ''' </summary>
        Private Sub OnClearSoftwareInventoryOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the reply is dropped.
            If (Not (Me.ClearSoftwareInventoryCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' ClearSoftwareInventoryCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent ClearSoftwareInventoryCompleted(Me, New ClearSoftwareInventoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/GetSoftwareAssetID", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSoftwareAssetID(ByVal CompanyName As String, ByVal ProductName As String, ByVal ProductVersion As String, ByVal ProductLanguage As String) As Integer
            ' Same four strings, in the same order, as SaveSoftwareProduct. The reply is an
            ' Integer.
            Dim results() As Object = Me.Invoke("GetSoftwareAssetID", New Object() {CompanyName, ProductName, ProductVersion, ProductLanguage})
            ' The Integer reply is element 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSoftwareAssetIDAsync(ByVal CompanyName As String, ByVal ProductName As String, ByVal ProductVersion As String, ByVal ProductLanguage As String)
            ' Forwards the four strings with Nothing as userState.
            Me.GetSoftwareAssetIDAsync(CompanyName, ProductName, ProductVersion, ProductLanguage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSoftwareAssetIDAsync(ByVal CompanyName As String, ByVal ProductName As String, ByVal ProductVersion As String, ByVal ProductLanguage As String, ByVal userState As Object)
            ' The software-asset lookup builds its delegate on first asynchronous use.
            If (Me.GetSoftwareAssetIDOperationCompleted Is Nothing) Then
                ' Bound to OnGetSoftwareAssetIDOperationCompleted.
                Me.GetSoftwareAssetIDOperationCompleted = AddressOf Me.OnGetSoftwareAssetIDOperationCompleted
            End If
            ' Order must match GetSoftwareAssetID's.
            Me.InvokeAsync("GetSoftwareAssetID", New Object() {CompanyName, ProductName, ProductVersion, ProductLanguage}, Me.GetSoftwareAssetIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished lookup to GetSoftwareAssetIDCompleted.
        ''' </summary>
        Private Sub OnGetSoftwareAssetIDOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached.
            If (Not (Me.GetSoftwareAssetIDCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetSoftwareAssetIDCompletedEventArgs.Result reads the Integer reply.
                RaiseEvent GetSoftwareAssetIDCompleted(Me, New GetSoftwareAssetIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/SaveAntiVirus", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveAntiVirus(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal DisplayName As String, ByVal IsEnabled As Boolean, ByVal IsUpToDate As Boolean) As Boolean
            ' Five values. IsEnabled and IsUpToDate are adjacent Booleans, so a swap compiles
            ' unnoticed.
            Dim results() As Object = Me.Invoke("SaveAntiVirus", New Object() {AssetID, SeqNum, DisplayName, IsEnabled, IsUpToDate})
            ' Read as Boolean from element 0.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveAntiVirusAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal DisplayName As String, ByVal IsEnabled As Boolean, ByVal IsUpToDate As Boolean)
            ' Forwards the five values with Nothing as userState.
            Me.SaveAntiVirusAsync(AssetID, SeqNum, DisplayName, IsEnabled, IsUpToDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveAntiVirusAsync(ByVal AssetID As Integer, ByVal SeqNum As Integer, ByVal DisplayName As String, ByVal IsEnabled As Boolean, ByVal IsUpToDate As Boolean, ByVal userState As Object)
            ' The antivirus save builds its delegate on first asynchronous use.
            If (Me.SaveAntiVirusOperationCompleted Is Nothing) Then
                ' Bound to OnSaveAntiVirusOperationCompleted.
                Me.SaveAntiVirusOperationCompleted = AddressOf Me.OnSaveAntiVirusOperationCompleted
            End If
            ' Order must match SaveAntiVirus's.
            Me.InvokeAsync("SaveAntiVirus", New Object() {AssetID, SeqNum, DisplayName, IsEnabled, IsUpToDate}, Me.SaveAntiVirusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished antivirus save to SaveAntiVirusCompleted.
        ''' </summary>
        Private Sub OnSaveAntiVirusOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion is ignored.
            If (Not (Me.SaveAntiVirusCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SaveAntiVirusCompletedEventArgs.Result reads the Boolean reply.
                RaiseEvent SaveAntiVirusCompleted(Me, New SaveAntiVirusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.alreren.com/UpdateSoftwareProductLicenseCount", RequestNamespace:="http://www.alreren.com/", ResponseNamespace:="http://www.alreren.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateSoftwareProductLicenseCount() As Integer
            ' No parameters. The reply is an Integer.
            Dim results() As Object = Me.Invoke("UpdateSoftwareProductLicenseCount", New Object(-1) {})
            ' The Integer reply is element 0, and no values were sent.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateSoftwareProductLicenseCountAsync()
            ' Forwards with Nothing as userState.
            Me.UpdateSoftwareProductLicenseCountAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateSoftwareProductLicenseCountAsync(ByVal userState As Object)
            ' The license-count update builds its delegate on first asynchronous use.
            If (Me.UpdateSoftwareProductLicenseCountOperationCompleted Is Nothing) Then
                ' Bound to OnUpdateSoftwareProductLicenseCountOperationCompleted.
                Me.UpdateSoftwareProductLicenseCountOperationCompleted = AddressOf Me.OnUpdateSoftwareProductLicenseCountOperationCompleted
            End If
            ' An empty array, as in the blocking call.
            Me.InvokeAsync("UpdateSoftwareProductLicenseCount", New Object(-1) {}, Me.UpdateSoftwareProductLicenseCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Hands each finished update to UpdateSoftwareProductLicenseCountCompleted.
        ''' </summary>
        Private Sub OnUpdateSoftwareProductLicenseCountOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached.
            If (Not (Me.UpdateSoftwareProductLicenseCountCompletedEvent) Is Nothing) Then
                ' The cast restores the concrete completion type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UpdateSoftwareProductLicenseCountCompletedEventArgs.Result reads the Integer
                ' reply.
                RaiseEvent UpdateSoftwareProductLicenseCountCompleted(Me, New UpdateSoftwareProductLicenseCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which finds the pending call by this same userState
            ' object. Calls started without a state can be reached only with Nothing, and two
            ' pending calls that share one state object cannot be told apart.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only when the URL's host is localhost and its port is 1024 or above.
        ''' Example: localhost on port 8080 gives True. Localhost with no port in an http URL
        ''' reports port 80 and gives False. A loopback IP literal gives False because the host is
        ''' compared as text, not resolved.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing, and the String.Empty instance, return False before any parsing, because
            ' System.Uri rejects both.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' An unset Url therefore counts as not local. In the constructor that sends
                ' control to the Else branch, and in the Url setter it makes the reset test fail.
                Return false
            End If
            ' System.Uri throws UriFormatException for relative or malformed strings. The
            ' exception is not caught here, so it reaches the constructor or the Url setter that
            ' asked.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host comparison ignores case, so LOCALHOST matches too. Uri.Port reports the
            ' scheme's default port when the URL omits one, so that default decides the result.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Example: localhost on port 1024 gives True, while port 1023 fails the first
                ' check. The port is tested first, and AndAlso stops there, so for a low port the
                ' host is never compared.
                Return true
            End If
            ' Reached by every host other than localhost and by any port below 1024. Example: an
            ' https URL on localhost with no port reports 443 and ends here.
            Return false
        End Function
    End Class
    
    '''<remarks/>
    Public Delegate Sub GetLogFilePathCompletedEventHandler(ByVal sender As Object, ByVal e As GetLogFilePathCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class GetLogFilePathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Results array handed over by the proxy's completion handler. Only element 0 is
        ''' ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, in practice the proxy's handler, can build one.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the exception, the cancel flag and userState, and exposes them
            ' as Error, Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference itself, not a copy, so this object and the completion
            ' data share one array.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException when Cancelled is
                ' True, and TargetInvocationException wrapping Error when Error is set. The index
                ' below is reached only after a successful call.
                Me.RaiseExceptionIfNecessary
                ' CType to String, so a Nothing element returns Nothing instead of throwing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub GetAssetIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAssetIDCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class GetAssetIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for GetAssetID. Only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only inside this assembly, by OnGetAssetIDOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Hands the error, cancel flag and userState to AsyncCompletedEventArgs.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the same array the completion data carried.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws when the call failed or was cancelled, so a handler reading Result
                ' without checking e.Error sees the failure as an exception.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, CType on an Object uses the runtime conversion. A boxed
                ' Integer unboxes unchanged, and a Nothing element would become 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveAssetPIDCompletedEventHandler(ByVal sender As Object, ByVal e As SaveAssetPIDCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveAssetPIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveAssetPID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveAssetPID completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws when the call failed or was cancelled. Check e.Error first to avoid the
                ' exception.
                Me.RaiseExceptionIfNecessary
                ' Integer from element 0, matching SaveAssetPID's blocking return type.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveAgentScansCompletedEventHandler(ByVal sender As Object, ByVal e As SaveAgentScansCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveAgentScansCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveAgentScans.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveAgentScans completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on failure or cancellation, before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' Integer from element 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveAgentSoftwareScanCompletedEventHandler(ByVal sender As Object, ByVal e As SaveAgentSoftwareScanCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveAgentSoftwareScanCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveAgentSoftwareScan.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveAgentSoftwareScan completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Integer from element 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveHardwareAssetCompletedEventHandler(ByVal sender As Object, ByVal e As SaveHardwareAssetCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveHardwareAssetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveHardwareAsset.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveHardwareAsset completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation, so a failed save cannot be read as False.
                Me.RaiseExceptionIfNecessary
                ' CType on an Object to Boolean. A boxed Boolean passes unchanged, and a Nothing
                ' element would become False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveNetworkPrinterCompletedEventHandler(ByVal sender As Object, ByVal e As SaveNetworkPrinterCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveNetworkPrinterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveNetworkPrinter.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveNetworkPrinter completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveSoftwareAssetCompletedEventHandler(ByVal sender As Object, ByVal e As SaveSoftwareAssetCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveSoftwareAssetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveSoftwareAsset.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveSoftwareAsset completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveDiskCompletedEventHandler(ByVal sender As Object, ByVal e As SaveDiskCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveDiskCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveDisk.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveDisk completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveLogicalDiskCompletedEventHandler(ByVal sender As Object, ByVal e As SaveLogicalDiskCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveLogicalDiskCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveLogicalDisk.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveLogicalDisk completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveEnclosureCompletedEventHandler(ByVal sender As Object, ByVal e As SaveEnclosureCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveEnclosureCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveEnclosure.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveEnclosure completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveMemoryCompletedEventHandler(ByVal sender As Object, ByVal e As SaveMemoryCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveMemoryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveMemory.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveMemory completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveNetworkCompletedEventHandler(ByVal sender As Object, ByVal e As SaveNetworkCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveNetworkCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveNetwork.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveNetwork completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveProcessorCompletedEventHandler(ByVal sender As Object, ByVal e As SaveProcessorCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveProcessorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveProcessor.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveProcessor completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveSystemCompletedEventHandler(ByVal sender As Object, ByVal e As SaveSystemCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveSystemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveSystem.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveSystem completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Integer from element 0. Among the event-args types for the hardware Save
                ' operations, this is the only Integer Result.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveVideoCompletedEventHandler(ByVal sender As Object, ByVal e As SaveVideoCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveVideoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveVideo.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveVideo completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveSoundCompletedEventHandler(ByVal sender As Object, ByVal e As SaveSoundCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveSoundCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveSound.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveSound completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub GetAssetTypeIDByOSNameCompletedEventHandler(ByVal sender As Object, ByVal e As GetAssetTypeIDByOSNameCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class GetAssetTypeIDByOSNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for GetAssetTypeIDByOSName.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's GetAssetTypeIDByOSName completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on failure or cancellation, so a failed lookup cannot be read as 0.
                Me.RaiseExceptionIfNecessary
                ' Integer from element 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub GetAssetManufacturerIDByNameCompletedEventHandler(ByVal sender As Object, ByVal e As GetAssetManufacturerIDByNameCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class GetAssetManufacturerIDByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for GetAssetManufacturerIDByName.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's GetAssetManufacturerIDByName completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Integer from element 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub Get_NewIxvadorAssetCompletedEventHandler(ByVal sender As Object, ByVal e As Get_NewIxvadorAssetCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class Get_NewIxvadorAssetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for Get_NewIxvadorAsset.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's Get_NewIxvadorAsset completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Integer from element 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveSoftwareProductCompletedEventHandler(ByVal sender As Object, ByVal e As SaveSoftwareProductCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveSoftwareProductCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveSoftwareProduct.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveSoftwareProduct completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Integer from element 0, matching the blocking SaveSoftwareProduct.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveSoftwareFileCompletedEventHandler(ByVal sender As Object, ByVal e As SaveSoftwareFileCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveSoftwareFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveSoftwareFile.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveSoftwareFile completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveSoftwareInventoryCompletedEventHandler(ByVal sender As Object, ByVal e As SaveSoftwareInventoryCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveSoftwareInventoryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveSoftwareInventory.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveSoftwareInventory completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub ClearSoftwareInventoryCompletedEventHandler(ByVal sender As Object, ByVal e As ClearSoftwareInventoryCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class ClearSoftwareInventoryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for ClearSoftwareInventory.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's ClearSoftwareInventory completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation, so a failed clear cannot be read as False.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub GetSoftwareAssetIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetSoftwareAssetIDCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class GetSoftwareAssetIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for GetSoftwareAssetID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's GetSoftwareAssetID completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Integer from element 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub SaveAntiVirusCompletedEventHandler(ByVal sender As Object, ByVal e As SaveAntiVirusCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class SaveAntiVirusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SaveAntiVirus.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's SaveAntiVirus completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Boolean from element 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    Public Delegate Sub UpdateSoftwareProductLicenseCountCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSoftwareProductLicenseCountCompletedEventArgs)
    
    '''<remarks/>
    Partial Public Class UpdateSoftwareProductLicenseCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for UpdateSoftwareProductLicenseCount.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's UpdateSoftwareProductLicenseCount completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, cancel flag and userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Integer from element 0, matching the blocking UpdateSoftwareProductLicenseCount.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
End Namespace
