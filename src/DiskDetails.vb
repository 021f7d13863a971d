''' <summary>
''' Holds one disk's identity, interface and capacity values as plain read-write properties, with no
''' validation, conversion or behavior of its own; each property reads and writes exactly one
''' private field.
''' </summary>
Public Class DiskDetails
    ''' <summary>
    ''' Fields that are never assigned read back as Nothing for strings and 0 for integers, not as
    ''' empty text.
    ''' </summary>
    Private lPNPDeviceID As String
    Private lModel As String
    Private lDescription As String
    Private lDeviceID As String
    ''' <summary>
    ''' An Index of 0 can be either an assigned zero or a value that was never set; the class cannot
    ''' tell them apart.
    ''' </summary>
    Private lIndex As Integer
    Private lInterfaceType As String
    Private lManufacturer As String
    Private lMediaType As String
    ''' <summary>
    ''' Partitions has the same ambiguity: 0 may mean no partitions or no value assigned yet.
    ''' </summary>
    Private lPartitions As Integer
    ''' <summary>
    ''' Size is stored as text, so callers must parse it before comparing or adding sizes. Nothing
    ''' checks its format or unit.
    ''' </summary>
    Private lSize As String

    Property PNPDeviceID() As String
        Get
            Return lPNPDeviceID
        End Get
        Set(ByVal Value As String)
            lPNPDeviceID = Value
        End Set
    End Property

    Property Model() As String
        Get
            Return lModel
        End Get
        Set(ByVal Value As String)
            lModel = Value
        End Set
    End Property

    Property Description() As String
        Get
            Return lDescription
        End Get
        Set(ByVal Value As String)
            lDescription = Value
        End Set
    End Property

    Property DeviceID() As String
        Get
            Return lDeviceID
        End Get
        Set(ByVal Value As String)
            lDeviceID = Value
        End Set
    End Property

    Property Index() As Integer
        Get
            Return lIndex
        End Get
        Set(ByVal Value As Integer)
            lIndex = Value
        End Set
    End Property

    Property InterfaceType() As String
        Get
            Return lInterfaceType
        End Get
        Set(ByVal Value As String)
            lInterfaceType = Value
        End Set
    End Property

    Property Manufacturer() As String
        Get
            Return lManufacturer
        End Get
        Set(ByVal Value As String)
            lManufacturer = Value
        End Set
    End Property

    Property MediaType() As String
        Get
            Return lMediaType
        End Get
        Set(ByVal Value As String)
            lMediaType = Value
        End Set
    End Property

    Property Partitions() As Integer
        Get
            Return lPartitions
        End Get
        Set(ByVal Value As Integer)
            lPartitions = Value
        End Set
    End Property

    ''' <summary>
    ''' Whatever string the caller sets is returned unchanged; no rounding or unit conversion
    ''' happens here.
    ''' </summary>
    Property Size() As String
        Get
            Return lSize
        End Get
        Set(ByVal Value As String)
            lSize = Value
        End Set
    End Property

End Class
