''' <summary>
''' Holds a computer's summary values as independent read-write properties: identity, domain, user,
''' processor count, memory, OS name and last boot time. Nothing is looked up, derived or validated;
''' each property returns the last value assigned, or the type's default.
''' </summary>
Public Class SystemDetails

    ''' <summary>
    ''' An unset AssetID reads as 0, the same as an assigned 0.
    ''' </summary>
    Private lAssetID As Integer
    Private lDescription As String
    Private lDomain As String
    Private lModel As String
    Private lName As String
    ''' <summary>
    ''' Roles is one string, so any list of roles must be split by the caller.
    ''' </summary>
    Private lRoles As String
    Private lUserName As String
    Private lManufacturer As String
    ''' <summary>
    ''' NumberOfProcessors accepts any Integer, including 0 or negative values.
    ''' </summary>
    Private lNumberOfProcessors As Integer
    Private lSystemType As String
    ''' <summary>
    ''' TotalPhysicalMemory is text, so the caller must parse it before any arithmetic.
    ''' </summary>
    Private lTotalPhysicalMemory As String
    ''' <summary>
    ''' OSName and LastBootUpTime are stored here independently of OperatingSystemDetails. Nothing
    ''' keeps the two classes in step.
    ''' </summary>
    Private lOSName As String
    ''' <summary>
    ''' LastBootUpTime is a string, not a Date, so its format is whatever the caller assigns.
    ''' </summary>
    Private lLastBootUpTime As String

    Property AssetID() As Integer
        Get
            Return lAssetID
        End Get
        Set(ByVal Value As Integer)
            lAssetID = Value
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

    Property Domain() As String
        Get
            Return lDomain
        End Get
        Set(ByVal Value As String)
            lDomain = Value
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

    Property Name() As String
        Get
            Return lName
        End Get
        Set(ByVal Value As String)
            lName = Value
        End Set
    End Property

    Property Roles() As String
        Get
            Return lRoles
        End Get
        Set(ByVal Value As String)
            lRoles = Value
        End Set
    End Property

    Property UserName() As String
        Get
            Return lUserName
        End Get
        Set(ByVal Value As String)
            lUserName = Value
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

    Property NumberOfProcessors() As Integer
        Get
            Return lNumberOfProcessors
        End Get
        Set(ByVal Value As Integer)
            lNumberOfProcessors = Value
        End Set
    End Property

    Property SystemType() As String
        Get
            Return lSystemType
        End Get
        Set(ByVal Value As String)
            lSystemType = Value
        End Set
    End Property

    Property TotalPhysicalMemory() As String
        Get
            Return lTotalPhysicalMemory
        End Get
        Set(ByVal Value As String)
            lTotalPhysicalMemory = Value
        End Set
    End Property

    Property OSName() As String
        Get
            Return lOSName
        End Get
        Set(ByVal Value As String)
            lOSName = Value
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

End Class
