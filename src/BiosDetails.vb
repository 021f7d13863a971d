''' <summary>
''' Holds a BIOS serial number and version as plain read-write string properties over private
''' fields, with no checks; both stay Nothing until set.
''' </summary>
Public Class BiosDetails
    Private lSerialNumber As String
    Private lBiosVersion As String

    Property SerialNumber() As String
        Get
            Return lSerialNumber
        End Get
        Set(ByVal Value As String)
            lSerialNumber = Value
        End Set
    End Property

    Property BiosVersion() As String
        Get
            Return lBiosVersion
        End Get
        Set(ByVal Value As String)
            lBiosVersion = Value
        End Set
    End Property

End Class
