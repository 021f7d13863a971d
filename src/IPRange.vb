''' <summary>
''' Stores five independent integers as read-write properties, three fixed values plus start and end
''' bounds for the fourth. Nothing enforces fourthStart ≤ fourthEnd or any 0–255 limit; every
''' Integer is kept exactly as assigned, and unset values read as 0.
''' </summary>
Public Class IPRange
    Private _first As Integer
    Private _second As Integer
    Private _third As Integer
    Private _fourthStart As Integer
    Private _fourthEnd As Integer
    Public Property first() As Integer
        Get
            Return _first
        End Get
        Set(ByVal Value As Integer)
            _first = Value
        End Set
    End Property

    Public Property second() As Integer
        Get
            Return _second
        End Get
        Set(ByVal Value As Integer)
            _second = Value
        End Set
    End Property

    Public Property third() As Integer
        Get
            Return _third
        End Get
        Set(ByVal Value As Integer)
            _third = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing relates fourthStart to fourthEnd, so a caller that loops between them must check the
    ''' order itself.
    ''' </summary>
    Public Property fourthStart() As Integer
        Get
            Return _fourthStart
        End Get
        Set(ByVal Value As Integer)
            _fourthStart = Value
        End Set
    End Property

    Public Property fourthEnd() As Integer
        Get
            Return _fourthEnd
        End Get
        Set(ByVal Value As Integer)
            _fourthEnd = Value
        End Set
    End Property
End Class
