''' <summary>
''' Holds a single total page-file space value as text, returned exactly as assigned.
''' </summary>
Public Class PageFileDetails
    Private lTotalSpace As String

    Property TotalSpace() As String
        Get
            Return lTotalSpace
        End Get
        Set(ByVal Value As String)
            lTotalSpace = Value
        End Set
    End Property


End Class
