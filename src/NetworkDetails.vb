''' <summary>
''' Holds one network adapter's addressing and DHCP values as independent read-write properties. No
''' field is derived from, or checked against, another.
''' </summary>
Public Class NetworkDetails
    Private lDefaultIPGateway As String
    ''' <summary>
    ''' An unset DHCPEnabled reads as False, the same as an explicit False.
    ''' </summary>
    Private lDHCPEnabled As Boolean
    Private lIndex As Integer
    ''' <summary>
    ''' IPAddress and IPSubnet each hold a single string, with no format check or pairing between
    ''' them.
    ''' </summary>
    Private lIPAddress As String
    Private lIPSubnet As String
    Private lMACAddress As String
    Private lServiceName As String
    ''' <summary>
    ''' DHCPServer is not cleared when DHCPEnabled is set to False; the two are stored separately.
    ''' </summary>
    Private lDHCPServer As String

    Property DefaultIPGateway() As String
        Get
            Return lDefaultIPGateway
        End Get
        Set(ByVal Value As String)
            lDefaultIPGateway = Value
        End Set
    End Property

    Property DHCPEnabled() As Boolean
        Get
            Return lDHCPEnabled
        End Get
        Set(ByVal Value As Boolean)
            lDHCPEnabled = Value
        End Set
    End Property

    ''' <summary>
    ''' An Index of 0 is also what an unset adapter returns.
    ''' </summary>
    Property Index() As Integer
        Get
            Return lIndex
        End Get
        Set(ByVal Value As Integer)
            lIndex = Value
        End Set
    End Property

    Property IPAddress() As String
        Get
            Return lIPAddress
        End Get
        Set(ByVal Value As String)
            lIPAddress = Value
        End Set
    End Property

    Property IPSubnet() As String
        Get
            Return lIPSubnet
        End Get
        Set(ByVal Value As String)
            lIPSubnet = Value
        End Set
    End Property

    Property MACAddress() As String
        Get
            Return lMACAddress
        End Get
        Set(ByVal Value As String)
            lMACAddress = Value
        End Set
    End Property

    Property ServiceName() As String
        Get
            Return lServiceName
        End Get
        Set(ByVal Value As String)
            lServiceName = Value
        End Set
    End Property

    Property DHCPServer() As String
        Get
            Return lDHCPServer
        End Get
        Set(ByVal Value As String)
            lDHCPServer = Value
        End Set
    End Property

End Class
