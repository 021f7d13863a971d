''' <summary>
''' Holds a logical drive's name, size and free space as text properties, with no parsing or check
''' that FreeSpace does not exceed Size.
''' </summary>
Public Class LogicalDiskDetails
    Private lName As String
    Private lSize As String
    Private lFreeSpace As String

    Property Name() As String
        Get
            Return lName
        End Get
        Set(ByVal Value As String)
            lName = Value
        End Set
    End Property

    ''' <summary>
    ''' Size and FreeSpace are strings, so callers must parse them before any arithmetic.
    ''' </summary>
    Property Size() As String
        Get
            Return lSize
        End Get
        Set(ByVal Value As String)
            lSize = Value
        End Set
    End Property

    Property FreeSpace() As String
        Get
            Return lFreeSpace
        End Get
        Set(ByVal Value As String)
            lFreeSpace = Value
        End Set
    End Property

End Class
