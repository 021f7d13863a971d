''' <summary>
''' Holds one sound device's identity, availability and status values as plain read-write
''' properties, with no validation or lookup. Each property reads and writes exactly one private
''' field.
''' </summary>
Public Class SoundDetails
    ''' <summary>
    ''' Availability is a raw integer code with no translation here; an unset value reads as 0.
    ''' </summary>
    Private lAvailability As Integer
    Private lDescription As String
    Private lDeviceID As String
    ''' <summary>
    ''' InstallDate is a string, not a Date, so no parsing or time-zone handling happens here.
    ''' </summary>
    Private lInstallDate As String
    Private lManufacturer As String
    Private lName As String
    Private lPNPDeviceID As String
    Private lProductName As String
    ''' <summary>
    ''' Status is free text, and nothing links it to Availability.
    ''' </summary>
    Private lStatus As String

    Property Availability() As Integer
        Get
            Return lAvailability
        End Get
        Set(ByVal Value As Integer)
            lAvailability = Value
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
    Property InstallDate() As String
        Get
            Return lInstallDate
        End Get
        Set(ByVal Value As String)
            lInstallDate = Value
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
    Property Name() As String
        Get
            Return lName
        End Get
        Set(ByVal Value As String)
            lName = Value
        End Set
    End Property
    ''' <summary>
    ''' PNPDeviceID and DeviceID are stored separately, and neither is derived from the other.
    ''' </summary>
    Property PNPDeviceID() As String
        Get
            Return lPNPDeviceID
        End Get
        Set(ByVal Value As String)
            lPNPDeviceID = Value
        End Set
    End Property
    Property ProductName() As String
        Get
            Return lProductName
        End Get
        Set(ByVal Value As String)
            lProductName = Value
        End Set
    End Property
    Property Status() As String
        Get
            Return lStatus
        End Get
        Set(ByVal Value As String)
            lStatus = Value
        End Set
    End Property
End Class
