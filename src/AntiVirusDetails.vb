''' <summary>
''' Holds an antivirus product's name and its enabled and up-to-date flags as plain read-write
''' properties over private fields, with no checks; a new instance has Nothing for the name and
''' False for both flags.
''' </summary>
Public Class AntiVirusDetails
    Private lDisplayName As String
    Private lIsEnabled As Boolean
    Private lIsUpToDate As Boolean

    Property DisplayName() As String
        Get
            Return lDisplayName
        End Get
        Set(ByVal Value As String)
            lDisplayName = Value
        End Set
    End Property

    Property IsEnabled() As Boolean
        Get
            Return lIsEnabled
        End Get
        Set(ByVal Value As Boolean)
            lIsEnabled = Value
        End Set
    End Property

    Property IsUpToDate() As Boolean
        Get
            Return lIsUpToDate
        End Get
        Set(ByVal Value As Boolean)
            lIsUpToDate = Value
        End Set
    End Property

End Class
