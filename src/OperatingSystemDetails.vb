''' <summary>
''' Holds operating-system identification, memory and boot-time values as plain string properties,
''' with no parsing or validation. Each property maps directly to one private field.
''' </summary>
Public Class OperatingSystemDetails
    Private lOsName As String
    Private lVersion As String
    Private lComputerName As String
    Private lSerialNumber As String
    ''' <summary>
    ''' TotalVirtualMemory is text, so the caller must parse it before comparing or summing.
    ''' </summary>
    Private lTotalVirtualMemory As String
    ''' <summary>
    ''' LastBootUpTime is stored as a string, not a Date; its format is whatever the caller assigns.
    ''' </summary>
    Private lLastBootUpTime As String
    Private lDescription As String

    ''' <summary>
    ''' Unset string properties return Nothing, not an empty string.
    ''' </summary>
    Property OsName() As String
        Get
            Return lOsName
        End Get
        Set(ByVal Value As String)
            lOsName = Value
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

    Property ComputerName() As String
        Get
            Return lComputerName
        End Get
        Set(ByVal Value As String)
            lComputerName = Value
        End Set
    End Property

    Property SerialNumber() As String
        Get
            Return lSerialNumber
        End Get
        Set(ByVal Value As String)
            lSerialNumber = Value
        End Set
    End Property

    Property TotalVirtualMemory() As String
        Get
            Return lTotalVirtualMemory
        End Get
        Set(ByVal Value As String)
            lTotalVirtualMemory = Value
        End Set
    End Property

    Property LastBootUpTime() As String
        Get
            Return lLastBootUpTime
        End Get
        Set(ByVal Value As String)
            lLastBootUpTime = Value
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


End Class
