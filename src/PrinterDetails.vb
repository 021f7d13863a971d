''' <summary>
''' this object holds printer details for networked printernts and
''' is also called from the setup so other customisations need
''' to be added in a commented format to avoid setup issues
''' </summary>
''' <remarks></remarks>
Public Class PrinterDetails
    ' setup will look for  #cust to avoid bits that should not be chnaged by setup
    Private strDescription As String = String.Empty
    ''' <summary>
    ''' Every field here starts as String.Empty, 0 or False. An unset property therefore reads as an
    ''' empty string, unlike the detail classes whose fields start as Nothing.
    ''' </summary>
    Private strLocation As String = String.Empty
    Private strName As String = String.Empty
    Private strPrinterPort As String = String.Empty
    Private strPrinterDriver As String = String.Empty
    ''' <summary>
    ''' An unset Priority reads as 0, the same as an assigned 0.
    ''' </summary>
    Private intPriority As Integer = 0
    Private strShareName As String = String.Empty
    Private strSpoolDirectory As String = String.Empty
    Private strHardwareID As String = String.Empty
    Private strModel As String = String.Empty
    ''' <summary>
    ''' An unset ManufacturerID reads as 0, which cannot be told apart from an assigned 0.
    ''' </summary>
    Private intManufacturerID As Integer = 0
    Private strManufacturerName As String = String.Empty
    Private strMediaSupported As String = String.Empty
    ''' <summary>
    ''' Unset capability flags read as False, so "not supported" and "not yet known" look the same.
    ''' </summary>
    Private blnDuplexSupported As Boolean = False
    Private blnPrintCollate As Boolean = False
    Private blnPrintColour As Boolean = False
    ''' <summary>
    ''' A resolution is stored as free text; nothing parses or compares it.
    ''' </summary>
    Private strMaxResolutionSupported As String = String.Empty
    Private strVersion As String = String.Empty
    Private strSerialNumber As String = String.Empty
    ' setup will look for  #cust to avoid bits that should not be chnaged by setup

    Property SerialNumber() As String
        Get
            Return strSerialNumber
        End Get
        Set(ByVal Value As String)
            strSerialNumber = Value
        End Set
    End Property

    Property Description() As String
        Get
            Return strDescription
        End Get
        Set(ByVal Value As String)
            strDescription = Value
        End Set
    End Property

    Property Location() As String
        Get
            Return strLocation
        End Get
        Set(ByVal Value As String)
            strLocation = Value
        End Set
    End Property

    Property Name() As String
        Get
            Return strName
        End Get
        Set(ByVal Value As String)
            strName = Value
        End Set
    End Property
    ''' <summary>
    ''' The port is stored as a plain string; no check is made that it names a real port.
    ''' </summary>
    Property PrinterPort() As String
        Get
            Return strPrinterPort
        End Get
        Set(ByVal Value As String)
            strPrinterPort = Value
        End Set
    End Property

    Property PrinterDriver() As String
        Get
            Return strPrinterDriver
        End Get
        Set(ByVal Value As String)
            strPrinterDriver = Value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is accepted; no range is enforced.
    ''' </summary>
    Property Priority() As Integer
        Get
            Return intPriority
        End Get
        Set(ByVal Value As Integer)
            intPriority = Value
        End Set
    End Property

    Property ShareName() As String
        Get
            Return strShareName
        End Get
        Set(ByVal Value As String)
            strShareName = Value
        End Set
    End Property
    ''' <summary>
    ''' The spool directory is kept as text, with no check that the path exists.
    ''' </summary>
    Property SpoolDirectory() As String
        Get
            Return strSpoolDirectory
        End Get
        Set(ByVal Value As String)
            strSpoolDirectory = Value
        End Set
    End Property

    Property HardwareID() As String
        Get
            Return strHardwareID
        End Get
        Set(ByVal Value As String)
            strHardwareID = Value
        End Set
    End Property

    Property Model() As String
        Get
            Return strModel
        End Get
        Set(ByVal Value As String)
            strModel = Value
        End Set
    End Property


    ''' <summary>
    ''' ManufacturerID and ManufacturerName are stored separately, and setting one does not update
    ''' the other.
    ''' </summary>
    Property ManufacturerID() As Integer
        Get
            Return intManufacturerID
        End Get
        Set(ByVal Value As Integer)
            intManufacturerID = Value
        End Set
    End Property
    Property ManufacturerName() As String
        Get
            Return strManufacturerName
        End Get
        Set(ByVal Value As String)
            strManufacturerName = Value
        End Set
    End Property

    ''' <summary>
    ''' PrintCollate, PrintColour and DuplexSupported are independent flags; none implies another.
    ''' </summary>
    Property PrintCollate() As Boolean
        Get
            Return blnPrintCollate
        End Get
        Set(ByVal Value As Boolean)
            blnPrintCollate = Value
        End Set
    End Property

    Property PrintColour() As Boolean
        Get
            Return blnPrintColour
        End Get
        Set(ByVal Value As Boolean)
            blnPrintColour = Value
        End Set
    End Property

    Property DuplexSupported() As Boolean
        Get
            Return blnDuplexSupported
        End Get
        Set(ByVal Value As Boolean)
            blnDuplexSupported = Value
        End Set
    End Property

    ''' <summary>
    ''' Supported media are held in one string, so a list must be split by the caller.
    ''' </summary>
    Property MediaSupported() As String
        Get
            Return strMediaSupported
        End Get
        Set(ByVal Value As String)
            strMediaSupported = Value
        End Set
    End Property

    ''' <summary>
    ''' MaxResolutionSupported starts as an empty string, so an unset value reads as "".
    ''' </summary>
    Property MaxResolutionSupported() As String
        Get
            Return strMaxResolutionSupported
        End Get
        Set(ByVal Value As String)
            strMaxResolutionSupported = Value
        End Set
    End Property

End Class
