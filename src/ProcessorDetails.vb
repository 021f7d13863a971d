''' <summary>
''' Holds one processor's identity and clock values as plain read-write properties. Numeric codes
''' are kept as raw integers with no mapping to names, and no value is checked against another.
''' </summary>
Public Class ProcessorDetails
    ''' <summary>
    ''' CurrentClockSpeed is not required to be at most MaxClockSpeed; both are stored as given.
    ''' </summary>
    Private lCurrentClockSpeed As Integer
    Private lDeviceID As String
    ''' <summary>
    ''' Family, ProcessorType and Revision keep whatever integer code is assigned, with no
    ''' translation; an unset code reads as 0.
    ''' </summary>
    Private lFamily As Integer
    Private lManufacturer As String
    Private lMaxClockSpeed As Integer
    Private lName As String
    Private lVersion As String
    ''' <summary>
    ''' ProcessorID is text, so identifiers keep their exact characters, including any leading
    ''' zeros.
    ''' </summary>
    Private lProcessorID As String
    Private lProcessorType As Integer
    Private lRevision As Integer


    ''' <summary>
    ''' An unset CurrentClockSpeed reads as 0, the same as an explicit zero.
    ''' </summary>
    Property CurrentClockSpeed() As Integer
        Get
            Return lCurrentClockSpeed
        End Get
        Set(ByVal Value As Integer)
            lCurrentClockSpeed = Value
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

    Property Family() As Integer
        Get
            Return lFamily
        End Get
        Set(ByVal Value As Integer)
            lFamily = Value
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

    Property MaxClockSpeed() As Integer
        Get
            Return lMaxClockSpeed
        End Get
        Set(ByVal Value As Integer)
            lMaxClockSpeed = Value
        End Set
    End Property

    Property Name() As String
        Get
            Return lName
        End Get
        Set(ByVal Value As String)
            lName = Value
        End Set
    End Property

    Property Version() As String
        Get
            Return lVersion
        End Get
        Set(ByVal Value As String)
            lVersion = Value
        End Set
    End Property

    Property ProcessorID() As String
        Get
            Return lProcessorID
        End Get
        Set(ByVal Value As String)
            lProcessorID = Value
        End Set
    End Property

    Property ProcessorType() As Integer
        Get
            Return lProcessorType
        End Get
        Set(ByVal Value As Integer)
            lProcessorType = Value
        End Set
    End Property

    Property Revision() As Integer
        Get
            Return lRevision
        End Get
        Set(ByVal Value As Integer)
            lRevision = Value
        End Set
    End Property


End Class
