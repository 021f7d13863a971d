''' <summary>
''' Holds a software product's company, name, version, language and install location as string
''' properties, each read and written unchanged.
''' </summary>
Public Class SoftwareProductDetails
    Private lCompanyName As String
    Private lProductName As String
    Private lProductVersion As String
    Private lProductLanguage As String
    Private lInstallLocation As String

    Property CompanyName() As String
        Get
            Return lCompanyName
        End Get
        Set(ByVal Value As String)
            lCompanyName = Value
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
    ''' <summary>
    ''' ProductVersion is text, so "10.0" sorts before "9.0" if compared as strings.
    ''' </summary>
    Property ProductVersion() As String
        Get
            Return lProductVersion
        End Get
        Set(ByVal Value As String)
            lProductVersion = Value
        End Set
    End Property
    Property ProductLanguage() As String
        Get
            Return lProductLanguage
        End Get
        Set(ByVal Value As String)
            lProductLanguage = Value
        End Set
    End Property
    ''' <summary>
    ''' InstallLocation is not checked to exist or to be a valid path.
    ''' </summary>
    Property InstallLocation() As String
        Get
            Return lInstallLocation
        End Get
        Set(ByVal Value As String)
            lInstallLocation = Value
        End Set
    End Property
End Class
