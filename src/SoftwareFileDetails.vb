''' <summary>
''' Holds a file's name, description, version and size as plain properties, with no disk access or
''' validation.
''' </summary>
Public Class SoftwareFileDetails
    Private lFileName As String
    Private lFileDescription As String
    Private lFileVersion As String
    ''' <summary>
    ''' FileSize is an Integer, so it holds at most 2,147,483,647 in whatever unit the caller uses.
    ''' </summary>
    Private lFileSize As Integer
    Property FileName() As String
        Get
            Return lFileName
        End Get
        Set(ByVal Value As String)
            lFileName = Value
        End Set
    End Property
    Property FileDescription() As String
        Get
            Return lFileDescription
        End Get
        Set(ByVal Value As String)
            lFileDescription = Value
        End Set
    End Property
    ''' <summary>
    ''' The version is text, so comparing versions needs parsing by the caller.
    ''' </summary>
    Property FileVersion() As String
        Get
            Return lFileVersion
        End Get
        Set(ByVal Value As String)
            lFileVersion = Value
        End Set
    End Property
    Property FileSize() As Integer
        Get
            Return lFileSize
        End Get
        Set(ByVal Value As Integer)
            lFileSize = Value
        End Set
    End Property

End Class
