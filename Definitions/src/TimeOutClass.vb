' Stores a timeout as an on/off flag plus separate hour, minute and second counts; CloneType
' returns an independent copy.
Namespace Definitions
<Serializable()> Public Class TimeOutClass
    Dim bolUse As Boolean
    ''' <summary>
    ''' The parts are stored separately and never normalized, so 0 hours and 90 minutes stays as
    ''' given rather than becoming 1 hour 30 minutes.
    ''' </summary>
    Dim intHours As Integer
    Dim intMinutes As Integer
    Dim intSeconds As Integer

    Public Function CloneType() As TimeOutClass
        ' MemberwiseClone copies the four value-type fields, so the clone shares nothing with the
        ' source.
        Return CType(Me.MemberwiseClone, TimeOutClass)
    End Function

    Public Property Use() As Boolean
        Get
            Return bolUse
        End Get
        Set(ByVal Value As Boolean)
            bolUse = Value
        End Set
    End Property

    Public Property Hours() As Integer
        Get
            Return intHours
        End Get
        Set(ByVal Value As Integer)
            intHours = Value
        End Set
    End Property

    Public Property Minutes() As Integer
        Get
            Return intMinutes
        End Get
        Set(ByVal Value As Integer)
            intMinutes = Value
        End Set
    End Property

    Public Property Seconds() As Integer
        Get
            Return intSeconds
        End Get
        Set(ByVal Value As Integer)
            intSeconds = Value
        End Set
    End Property
End Class
End Namespace
