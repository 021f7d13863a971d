Imports System.Configuration.Install
Imports System.Xml
Imports System.IO
''' <summary>
''' An installer component. During Install it rewrites chosen appSettings values in the installed
''' program's .config file from setup parameters.
''' </summary>
Public Class Installer1
    ''' <summary>
    ''' The key passed to EncryptionHelper.Encrypt for the admin password. Only its first 8
    ''' characters matter, and a stored value decrypts only with those same characters.
    ''' </summary>
    Friend Const VersaKey As String = "<ENCRYPTION_KEY>"
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The base install runs first. The config path is then built by appending ".config" to the
    ''' assembly path, so "C:\App\Svc.exe" becomes "C:\App\Svc.exe.config".
    ''' </summary>
    Public Overrides Sub Install(ByVal stateSaver As System.Collections.IDictionary)
        MyBase.Install(stateSaver)
        Dim strConfigFile As String
        strConfigFile = Context.Parameters.Item("assemblypath") + ".config"
        SaveConfigData(strConfigFile)

    End Sub
    ''' <summary>
    ''' Only the base uninstall runs; values written into the config file are not reverted.
    ''' </summary>
    Public Overrides Sub Uninstall(ByVal savedState As System.Collections.IDictionary)
        MyBase.Uninstall(savedState)
    End Sub

    'the custom action to set connection string
    Private Sub SaveConfigData(ByVal configFile As String)
        Dim xDoc As New XmlDocument()
        Dim appSettings As XmlElement        'the appsettings section in the config file
        Dim child As XmlNode        'the keys contained in the settings section
        Dim key As String           'the key name
        Dim attrColl As XmlAttributeCollection
        Dim attrib As XmlAttribute
        Dim keyValue As XmlAttribute

        'load the config file
        xDoc.Load(configFile)

        'get the settings section
        appSettings = CType(xDoc.GetElementsByTagName("appSettings").Item(0), XmlElement)

        'process every key tag
        For Each child In appSettings
            ' Resets the key for each child, so a key read from the previous node cannot carry
            ' over to a node without one.
            key = ""

            attrColl = child.Attributes
            attrib = Nothing
            keyValue = Nothing

            Try
                ' Skips nodes whose name contains "#", such as "#comment", "#text" and
                ' "#whitespace". Those nodes have no attribute collection to walk. The comparison
                ' ignores case.
                If InStr(child.Name, "#", CompareMethod.Text) = 0 Then
                    'get the key string
                    For Each attrib In attrColl
                        ' String.Compare without options is case-sensitive, so an attribute named
                        ' "Key" or "VALUE" is not matched.
                        If String.Compare(attrib.Name, "key") = 0 Then
                            key = attrib.InnerXml
                        End If

                        'remember the value attribute
                        If String.Compare(attrib.Name, "value") = 0 Then
                            keyValue = attrib
                        End If
                    Next

                    'check for key string
                    Select Case key
                        ' Keys not listed here keep their existing value. A listed key with no
                        ' value attribute leaves keyValue as Nothing, and the assignment then
                        ' throws.
                        Case "AdminUserName"
                            keyValue.Value = Me.Context.Parameters.Item("Username")
                        Case "AdminPassword"
                            ' The password is stored encrypted and Base64-encoded, never as plain
                            ' text. If Encrypt fails, its error message is written instead.
                            keyValue.Value = EncryptionHelper.Encrypt(Me.Context.Parameters.Item("Password"), VersaKey)
                        Case "DomainName"
                            ' Taken from the account running the installer, not from a setup
                            ' parameter.
                            keyValue.Value = Environment.UserDomainName
                        Case "LogFilePath"
                            ' Collapses doubled backslashes, so "C:\\Logs\\app.log" becomes
                            ' "C:\Logs\app.log".
                            keyValue.Value = Replace(Me.Context.Parameters.Item("LogFilePath"), "\\", "\")
                        Case "MaxLogFileSize"
                            keyValue.Value = Me.Context.Parameters.Item("MaxLogFileSize")
                        Case "SMTPServer"
                            keyValue.Value = Me.Context.Parameters.Item("SMTPServer")
                        Case "SMTPPort"
                            keyValue.Value = Me.Context.Parameters.Item("SMTPPort")
                        Case "EmailFrom"
                            keyValue.Value = Me.Context.Parameters.Item("EmailFrom")
                        Case "EmailTo"
                            keyValue.Value = Me.Context.Parameters.Item("EmailTo")
                    End Select
                End If
            Catch ex As Exception
                ' Rethrowing ends the loop before xDoc.Save, so the config file on disk is written
                ' only if every node succeeds.
                Throw
            End Try
        Next

        'save the config file
        xDoc.Save(configFile)
    End Sub
End Class
