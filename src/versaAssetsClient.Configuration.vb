' Adds the main form's software-inventory, settings-file and tray-icon routines, plus two
' standalone types. SaveFileDetails walks one install folder, optionally a share read under
' impersonation, and reports each executable or library to the web service as a numbered file row
' paired with an inventory row. GetXMLConnectionString reads an XML connection-string file, and
' UpdateConfiguration rewrites a key in the executable's .config, which ShowConfigure does before
' it restarts the process. The tray handlers hide the form on minimize and restore it on click,
' while UpdateLogText moves scan-thread messages onto the UI thread. VersionInfo exposes the
' executing assembly's identity and attributes, and VideoDetails only stores values.
Imports System.IO
Imports System.Management
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports System.Xml
Imports System.ComponentModel
Imports System.Security.Principal


Partial Public Class versaAssetsClient
    Inherits System.Windows.Forms.Form

    Public Delegate Sub ThreadCompleteDelegate()
    Public Delegate Sub eventThreadCompleteEventHandler()

    ''' <summary>
    ''' Directory.GetFiles lists only the top level of the folder, so subfolders are not
    ''' inventoried. FileCount is both the file id sent with each row and the count of files saved.
    ''' If it is still zero after the loop, one placeholder row is sent instead. The stored path is
    ''' always installPath, even when the files were read through uNCInstallPath.
    ''' </summary>
    Public Sub SaveFileDetails(uNCInstallPath As String, installPath As String, productName As String, productVersion As String, AssetID As Integer, ClientID As Integer)

        ' One SoftwareFileDetails instance is reused for every file. When GetVersionInfo throws,
        ' the error row and the log therefore carry the values left by the previous file, or the
        ' defaults on the first file.
        Dim iFile As SoftwareFileDetails = New SoftwareFileDetails()
        Dim FileCount As Integer = 0
        Dim fInfo As FileInfo

        ' In VB string comparison Nothing equals "", so a Nothing UNC path also takes the local
        ' branch below, read under the current identity.
        If uNCInstallPath <> "" Then

            ' The UNC branch builds ImpersonationHelper from the configured admin credentials
            ' before touching the share. It is disposed after the last web-service call of this
            ' branch, or when the branch throws.
            Using oImp As New ImpersonationHelper(AdminUsername, Domain, Password)

                Dim thisdir As DirectoryInfo = New DirectoryInfo(uNCInstallPath)

                ' A missing share skips the loop and leaves FileCount at 0, so the placeholder row
                ' below is still sent.
                If thisdir.Exists Then
                    For Each fName As String In Directory.GetFiles(uNCInstallPath)
                        fInfo = New FileInfo(fName)

                        ' Only executables and libraries are reported. Or evaluates both sides,
                        ' which does no harm here because neither side has side effects.
                        If fInfo.Extension = ".exe" Or fInfo.Extension = ".dll" Then

                            Try
                                Dim x As FileVersionInfo = FileVersionInfo.GetVersionInfo(fName)

                                ' IIf evaluates both arms and returns Object, which is converted
                                ' back to String on assignment.
                                iFile.FileName = IIf(String.IsNullOrEmpty(fInfo.Name), "Invalid Filename", fInfo.Name)
                                iFile.FileDescription = IIf(String.IsNullOrEmpty(x.FileDescription), "Invalid file description", x.FileDescription)
                                If Not String.IsNullOrEmpty(x.FileVersion) Then
                                    ' Commas are removed first, and then every run of characters
                                    ' outside printable ASCII (space to tilde) is stripped. For
                                    ' example, "6, 1, 7600, 16385" becomes "6 1 7600 16385".
                                    iFile.FileVersion = Replace(x.FileVersion, ",", "")
                                    Dim r As New System.Text.RegularExpressions.Regex("[^\x20-\x7E]+", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                                    iFile.FileVersion = r.Replace(iFile.FileVersion, "")
                                Else
                                    iFile.FileVersion = ""
                                End If

                                iFile.FileSize = fInfo.Length

                                If Not String.IsNullOrEmpty(iFile.FileName) Or iFile.FileName <> "Invalid Filename" Then
                                    ' The current FileCount is the file id. For example, the third
                                    ' file saved is sent as id 2, and its inventory row carries
                                    ' the same id with the file's last-write time as "yyyy-MM-dd
                                    ' HH:mm:ss".
                                    webService.SaveSoftwareFile(FileCount, AssetID, iFile.FileName, iFile.FileDescription, iFile.FileVersion, iFile.FileSize)
                                    webService.SaveSoftwareInventory(ClientID, AssetID, FileCount, installPath, Format(fInfo.LastWriteTime, "yyyy-MM-dd HH:mm:ss"))
                                    If blnVerboseLogging Then WriteToLogFile(strLogFile, Now & " >> File details saved for '" & iFile.FileName & "' against ClientID: " & ClientID.ToString)
                                    ' The counter moves only after both service calls succeed. If
                                    ' either throws, the catch writes an error row under the same
                                    ' id, and the next good file reuses that id.
                                    FileCount = FileCount + 1
                                End If
                            Catch ex As Exception
                                ' The failure row uses the exception message as its description,
                                ' productVersion as its version and size 0. Its inventory row uses
                                ' file id 0 and the current time. An exception from these calls
                                ' leaves the method, and Using still disposes the impersonation.
                                Dim debugstr As String = "Path=" & installPath & vbCrLf & "fileId=" & FileCount & vbCrLf & "AssetId=" & AssetID & vbCrLf & "FileName=" & iFile.FileName & vbCrLf & "FileDescription=" & iFile.FileDescription & vbCrLf & "FileVersion=" & iFile.FileVersion & vbCrLf & "FileSize= " & iFile.FileSize & vbCrLf & "ClientID= " & ClientID & vbCrLf
                                WriteToLogFile(strLogFile, Now & " >> SaveFileDetails() Error. " & debugstr & vbCrLf & "Source: " & ex.Source & vbCrLf & " Message: " & ex.Message)
                                webService.SaveSoftwareFile(FileCount, AssetID, iFile.FileName, ex.Message, productVersion, 0)
                                webService.SaveSoftwareInventory(ClientID, AssetID, 0, installPath, Format(Now, "yyyy-MM-dd HH:mm:ss"))
                            End Try
                        End If
                    Next
                End If

                ' Zero means the folder was missing, held no .exe or .dll, or every file failed.
                ' The placeholder is then sent as file 0 under productName.
                If FileCount = 0 Then
                    webService.SaveSoftwareFile(0, AssetID, productName, "No file dependency detected for software.", productVersion, 0)
                    webService.SaveSoftwareInventory(ClientID, AssetID, 0, installPath, Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    If blnVerboseLogging Then WriteToLogFile(strLogFile, Now & " >> Saved software inventory AssetID: " & AssetID.ToString & " against ClientID: " & ClientID.ToString)
                End If

            End Using

        Else
            ' This is the same per-file logic as the share branch, reading installPath directly
            ' without impersonation.
            If Directory.Exists(installPath) Then
                For Each fName As String In Directory.GetFiles(installPath)
                    fInfo = New FileInfo(fName)
                    If fInfo.Extension = ".exe" Or fInfo.Extension = ".dll" Then
                        Try
                            Dim x As FileVersionInfo = FileVersionInfo.GetVersionInfo(fName)

                            iFile.FileName = IIf(String.IsNullOrEmpty(fInfo.Name), "Invalid Filename", fInfo.Name)
                            iFile.FileDescription = IIf(String.IsNullOrEmpty(x.FileDescription), "Invalid file description", x.FileDescription)
                            If Not String.IsNullOrEmpty(x.FileVersion) Then
                                iFile.FileVersion = Replace(x.FileVersion, ",", "")
                                Dim r As New System.Text.RegularExpressions.Regex("[^\x20-\x7E]+", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                                iFile.FileVersion = r.Replace(iFile.FileVersion, "")
                            Else
                                iFile.FileVersion = ""
                            End If

                            iFile.FileSize = fInfo.Length

                            If Not String.IsNullOrEmpty(iFile.FileName) Or iFile.FileName <> "Invalid Filename" Then
                                webService.SaveSoftwareFile(FileCount, AssetID, iFile.FileName, iFile.FileDescription, iFile.FileVersion, iFile.FileSize)
                                webService.SaveSoftwareInventory(ClientID, AssetID, FileCount, installPath, Format(fInfo.LastWriteTime, "yyyy-MM-dd HH:mm:ss"))
                                If blnVerboseLogging Then WriteToLogFile(strLogFile, Now & " >> File details saved for '" & iFile.FileName & "' against ClientID: " & ClientID.ToString)
                                FileCount = FileCount + 1
                            End If
                        Catch ex As Exception
                            Dim debugstr As String = "Path=" & installPath & vbCrLf & "fileId=" & FileCount & vbCrLf & "AssetId=" & AssetID & vbCrLf & "FileName=" & iFile.FileName & vbCrLf & "FileDescription=" & iFile.FileDescription & vbCrLf & "FileVersion=" & iFile.FileVersion & vbCrLf & "FileSize= " & iFile.FileSize & vbCrLf & "ClientID= " & ClientID & vbCrLf
                            WriteToLogFile(strLogFile, Now & " >> SaveFileDetails() Error. " & debugstr & vbCrLf & "Source: " & ex.Source & vbCrLf & " Message: " & ex.Message)
                            webService.SaveSoftwareFile(FileCount, AssetID, iFile.FileName, ex.Message, productVersion, 0)
                            webService.SaveSoftwareInventory(ClientID, AssetID, 0, installPath, Format(Now, "yyyy-MM-dd HH:mm:ss"))
                        End Try
                    End If
                Next
            End If

            If FileCount = 0 Then
                webService.SaveSoftwareFile(0, AssetID, productName, "No file dependency detected for software.", productVersion, 0)
                webService.SaveSoftwareInventory(ClientID, AssetID, 0, installPath, Format(Now, "yyyy-MM-dd HH:mm:ss"))
                If blnVerboseLogging Then WriteToLogFile(strLogFile, Now & " >> Saved software inventory AssetID: " & AssetID.ToString & " against ClientID: " & ClientID.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the XML file and scans the child elements of the first connectionStrings element. It
    ''' returns the connectionString attribute of the element whose name matches below. If several
    ''' match, the last one wins. Any failure yields String.Empty.
    ''' </summary>
    Public Function GetXMLConnectionString(ByVal strCSXMLFile As String) As String

        Dim returnCS As String = String.Empty
        Dim oXMLDoc As XmlDocument = New XmlDocument
        Dim strConnectionName, strConnectionString As String
        Dim oAttributeCollection As XmlAttributeCollection
        Dim singleAttrib As XmlAttribute
        Dim childElmList As XmlNodeList

        Try

            oXMLDoc.Load(strCSXMLFile)
            ' If the file or the element is missing, the exception is swallowed below and an empty
            ' string is returned.
            ' Only the child elements are read: a comment among them has no attributes.
            childElmList = oXMLDoc.GetElementsByTagName("connectionStrings").Item(0).SelectNodes("*")
            strConnectionName = String.Empty
            strConnectionString = String.Empty
            For Each myNode As XmlNode In childElmList
                ' Both values are reset per element, so an element lacking one attribute cannot
                ' inherit the previous element's value.
                strConnectionName = String.Empty : strConnectionString = String.Empty

                oAttributeCollection = myNode.Attributes
                For Each singleAttrib In oAttributeCollection
                    ' Attribute names are matched case-sensitively. InnerXml returns the attribute
                    ' text in its escaped markup form rather than the unescaped Value.
                    If String.Compare(singleAttrib.Name, "name") = 0 Then
                        strConnectionName = singleAttrib.InnerXml
                    End If

                    If String.Compare(singleAttrib.Name, "connectionString") = 0 Then
                        strConnectionString = singleAttrib.InnerXml
                    End If
                Next

                ' The name is lower-cased before comparing, so "SqlServerConnectionString" and
                ' "SQLSERVERCONNECTIONSTRING" both match.
                If strConnectionName.ToLower = "sqlserverconnectionstring" Then
                    returnCS = strConnectionString
                End If
            Next

        Catch ex As Exception
            'do nothing
        End Try

        ''**************************************
        'CleanUp
        ''**************************************
        oXMLDoc = Nothing

        Return returnCS
    End Function

    ''' <summary>
    ''' vbNullString is Nothing, and VB's = treats Nothing and "" as equal, so both map to a single
    ''' space. For example, Clean("") returns " " and Clean("abc") returns "abc".
    ''' </summary>
    Public Function Clean(ByVal i As String) As String
        Clean = IIf(i Is Nothing OrElse i = vbNullString, " ", i)
    End Function


#Region "First Time Use Configuration Utilities"

    Private Sub AboutNorleVanToolStripMenuItem_Click(sender As Object, e As EventArgs)
        About.ShowDialog()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The base runs first so that Closing handlers see the event before the tray icon goes.
    ''' Visible is cleared before Dispose so the icon leaves the notification area at once, and the
    ''' field is left as Nothing afterwards.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        MyBase.OnClosing(e)
        NotifyIcon1.Visible = False
        NotifyIcon1.Icon = Nothing
        NotifyIcon1.Dispose()
        NotifyIcon1 = Nothing
    End Sub

    Private Sub versaAssetsClientForm_Resize(sender As Object, e As EventArgs)
        If Me.WindowState = FormWindowState.Minimized Then
            ' ShowInTaskbar stays as it is: a silent start lands here as its scan thread starts,
            ' and changing it recreates the window, whose handle that thread then cannot reach.
            Me.Visible = False
            Dim status As String = String.Empty
            ' The start button's caption doubles as the scan state: "Cancel" is shown while a scan
            ' runs. The balloon therefore reads, for example, Product & " sleeping..." when the
            ' form is idle.
            If btnStart.Text = "Cancel" Then
                status = VersionInfo.Product & " scanning in progress..."
            Else
                status = VersionInfo.Product & " sleeping..."
            End If
            UpdateNotifyText(VersionInfo.Product, status, ToolTipIcon.Info)
        End If
    End Sub

    ''' <summary>
    ''' Reverses the minimize path: the tray icon is hidden and the form comes back in the taskbar.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(sender As Object, e As MouseEventArgs)
        NotifyIcon1.Visible = False
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True
    End Sub

    Private Sub UpdateNotifyText(Title As String, Message As String, notifyIcon As ToolTipIcon)
        ' The icon must be visible before ShowBalloonTip, or no balloon appears. 3000 is the
        ' requested timeout in milliseconds.
        NotifyIcon1.Visible = True
        NotifyIcon1.BalloonTipIcon = notifyIcon
        NotifyIcon1.BalloonTipTitle = Title
        NotifyIcon1.BalloonTipText = Message
        NotifyIcon1.ShowBalloonTip(3000)
    End Sub

    Private Sub UpdateLogText(Message As String)
        ' The scan thread's messages are handed to the form's own thread, which alone may touch
        ' the text box.
        If Me.InvokeRequired Then
            ' A cancelled scan ends at its next message. Aborted while it waits on the service, it
            ' would only see the WebException that Mono makes of the abort, which the scan catches.
            If blnAbortThread Then Threading.Thread.CurrentThread.Abort()
            ' BeginInvoke posts the call without waiting, so the scan thread never blocks on the
            ' UI. The call re-enters this method on the UI thread, where InvokeRequired is False.
            ' Messages posted from one thread keep their order.
            Me.BeginInvoke(New Action(Of String)(AddressOf UpdateLogText), Message)
            Return
        End If
        ' Messages that were already queued when a cancel was requested are dropped here, on the
        ' UI thread.
        If Not blnAbortThread Then
            txtEventLog.Text = txtEventLog.Text & "  " & Message
            txtEventLog.Select(txtEventLog.TextLength, 0)
            ' Moving the caret to the end and scrolling keeps the newest message in view.
            txtEventLog.ScrollToCaret()
        End If
    End Sub

    Private Sub ConfigureToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ShowConfigure()
    End Sub

    ''' <summary>
    ''' Runs the configuration dialog modally and acts only if it reports a save. On first use
    ''' (gFirstTimeUsing = -1), CodeBase is set to "0" in the .config and an OK-only box is shown,
    ''' so the restart always follows. Otherwise the user may decline with Cancel. The new process
    ''' is started before this form closes.
    ''' </summary>
    Private Sub ShowConfigure()
        Dim frmConfiguration As ConfigurationForm = New ConfigurationForm()
        frmConfiguration.StartPosition = FormStartPosition.CenterParent
        frmConfiguration.ShowDialog()
        If frmConfiguration.IsConfigSave Then
            Dim intResult As DialogResult
            If gFirstTimeUsing = -1 Then
                UpdateConfiguration("CodeBase", "0")
                intResult = MessageBox.Show("You must restart the application to load the configuration file.", VersionInfo.Product, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                intResult = MessageBox.Show("Restart of application is required to load new configurations. Would you like to restart?", VersionInfo.Product, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            End If
            If intResult = DialogResult.OK Then
                Process.Start(Application.ExecutablePath)
                Me.Close()
            End If
        End If
    End Sub

    Private Sub OpenLogToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Opens the log file with the program the shell associates with its type.
        Process.Start(strLogFile)
    End Sub


    ''' <summary>
    ''' Changes the value attribute of the appSettings entry whose key equals keyName, then saves
    ''' the file in place. If no key matches, the file is rewritten unchanged. Exceptions from Load,
    ''' or from a missing appSettings element, are outside the Try and reach the caller. An
    ''' exception inside the loop leaves the file unsaved.
    ''' </summary>
    Public Sub UpdateConfiguration(keyName As String, keyValue As String)

        'This method updates the value of a key in the custom configuration file. It can be a generic method...
        'dividing to both name and value.

        Dim openFileName As String = Application.ExecutablePath & ".config"
        Dim strXMLNodeText As String
        Dim custAttributeCollection As XmlAttributeCollection
        Dim custFileAttribute As XmlAttribute = Nothing, custFileAttributeValue As XmlAttribute = Nothing
        Dim isError As Boolean = False

        If File.Exists(openFileName) Then
            strXMLNodeText = String.Empty
            Dim custXMLDoc As XmlDocument = New XmlDocument
            custXMLDoc.Load(openFileName)

            Dim appSettingsNode As XmlElement = custXMLDoc.GetElementsByTagName("appSettings").Item(0)
            Dim ElementNode As XmlNode = Nothing
            For Each ElementNode In appSettingsNode

                custAttributeCollection = ElementNode.Attributes

                Try
                    ' Non-element nodes have names beginning with "#", such as "#comment" or
                    ' "#whitespace", so only elements are examined.
                    If InStr(ElementNode.Name, "#", CompareMethod.Text) = 0 Then
                        For Each custFileAttribute In custAttributeCollection
                            If String.Compare(custFileAttribute.Name, "key") = 0 Then
                                strXMLNodeText = custFileAttribute.InnerXml
                            End If
                            If String.Compare(custFileAttribute.Name, "value") = 0 Then
                                custFileAttributeValue = custFileAttribute
                            End If
                        Next
                        If strXMLNodeText = keyName Then
                            ' The write stops the search at the first matching key, so a later
                            ' duplicate key is left untouched.
                            custFileAttributeValue.Value = keyValue
                            Exit For
                        End If
                    End If
                Catch ex As Exception
                    isError = True
                    Exit For
                End Try

            Next

            ' Save the document to a file.
            If isError = False Then
                custXMLDoc.Save(openFileName)
            End If
        End If
    End Sub

#End Region

End Class


''' <summary>
''' Every value is read from the assembly that contains this class. The attribute-based properties
''' take element (0) of GetCustomAttributes, so they throw IndexOutOfRangeException when that
''' attribute is absent from the assembly.
''' </summary>
Public Class VersionInfo

    Public Shared ReadOnly Property AsmName As String
        Get
            Return Reflection.Assembly.GetExecutingAssembly().GetName.Name
        End Get
    End Property

    Public Shared ReadOnly Property AsmFQName As String
        Get
            Return Reflection.Assembly.GetExecutingAssembly().GetName.FullName
        End Get
    End Property

    Public Shared ReadOnly Property CodeBase As String
        Get
            Return Reflection.Assembly.GetExecutingAssembly.CodeBase
        End Get
    End Property

    Public Shared ReadOnly Property Copyright As String
        Get
            Dim Attribute As System.Type = GetType(System.Reflection.AssemblyCopyrightAttribute)
            Return CType(Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(Attribute, False)(0), System.Reflection.AssemblyCopyrightAttribute).Copyright
        End Get
    End Property

    Public Shared ReadOnly Property Company As String
        Get
            Dim Attribute As System.Type = GetType(System.Reflection.AssemblyCompanyAttribute)
            Return CType(Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(Attribute, False)(0), System.Reflection.AssemblyCompanyAttribute).Company
        End Get
    End Property

    Public Shared ReadOnly Property Description As String
        Get
            Dim Attribute As System.Type = GetType(System.Reflection.AssemblyDescriptionAttribute)
            Return CType(Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(Attribute, False)(0), System.Reflection.AssemblyDescriptionAttribute).Description
        End Get
    End Property

    Public Shared ReadOnly Property Product As String
        Get
            Dim Attribute As System.Type = GetType(System.Reflection.AssemblyProductAttribute)
            Return CType(Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(Attribute, False)(0), System.Reflection.AssemblyProductAttribute).Product
        End Get
    End Property

    Public Shared ReadOnly Property Title As String
        Get
            Dim Attribute As System.Type = GetType(System.Reflection.AssemblyTitleAttribute)
            Return CType(Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(Attribute, False)(0), System.Reflection.AssemblyTitleAttribute).Title
        End Get
    End Property

    Public Shared ReadOnly Property Version As String
        Get
            Return Reflection.Assembly.GetExecutingAssembly().GetName.Version.ToString
        End Get
    End Property

End Class

''' <summary>
''' This is a plain value holder. Each property stores and returns its backing field with no
''' validation or change notification, and AdapterRAM's Long field and Int64 property are the same
''' type.
''' </summary>
Public Class VideoDetails

    Private lVideoProcessor As String
    Private lAdapterRAM As Long
    Private lName As String
    Private lDescription As String
    Private lDeviceID As String
    Private lVideoModeDescription As String
    Private lDriverDate As String
    Private lDriverVersion As String
    Private lInstalledDisplayDrivers As String
    Private lCurrentBitsPerPixel As Int32
    Private lCurrentHorizontalResolution As Int32
    Private lCurrentVerticalResolution As Int32
    Private lCurrentRefreshRate As Int32

    Public Property VideoProcessor() As String
        Get
            Return lVideoProcessor
        End Get
        Set(ByVal Value As String)
            lVideoProcessor = Value
        End Set
    End Property


    Public Property AdapterRAM() As Int64
        Get
            Return lAdapterRAM
        End Get
        Set(ByVal Value As Int64)
            lAdapterRAM = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return lName
        End Get
        Set(ByVal Value As String)
            lName = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return lDescription
        End Get
        Set(ByVal Value As String)
            lDescription = Value
        End Set
    End Property

    Public Property DeviceID() As String
        Get
            Return lDeviceID
        End Get
        Set(ByVal Value As String)
            lDeviceID = Value
        End Set
    End Property

    Public Property VideoModeDescription() As String
        Get
            Return lVideoModeDescription
        End Get
        Set(ByVal Value As String)
            lVideoModeDescription = Value
        End Set
    End Property

    Public Property DriverDate() As String
        Get
            Return lDriverDate
        End Get
        Set(ByVal Value As String)
            lDriverDate = Value
        End Set
    End Property

    Public Property DriverVersion() As String
        Get
            Return lDriverVersion
        End Get
        Set(ByVal Value As String)
            lDriverVersion = Value
        End Set
    End Property

    Public Property InstalledDisplayDrivers() As String
        Get
            Return lInstalledDisplayDrivers
        End Get
        Set(ByVal Value As String)
            lInstalledDisplayDrivers = Value
        End Set
    End Property

    Public Property CurrentBitsPerPixel() As Int32
        Get
            Return lCurrentBitsPerPixel
        End Get
        Set(ByVal Value As Int32)
            lCurrentBitsPerPixel = Value
        End Set
    End Property

    Public Property CurrentHorizontalResolution() As Int32
        Get
            Return lCurrentHorizontalResolution
        End Get
        Set(ByVal Value As Int32)
            lCurrentHorizontalResolution = Value
        End Set
    End Property


    Public Property CurrentVerticalResolution() As Int32
        Get
            Return lCurrentVerticalResolution
        End Get
        Set(ByVal Value As Int32)
            lCurrentVerticalResolution = Value
        End Set
    End Property


    Public Property CurrentRefreshRate() As Int32
        Get
            Return lCurrentRefreshRate
        End Get
        Set(ByVal Value As Int32)
            lCurrentRefreshRate = Value
        End Set
    End Property


End Class
