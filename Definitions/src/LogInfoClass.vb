Namespace Definitions
''' <summary>
''' Unset instances keep LogStart at DateTime.MinValue and LogStartId at 0.
''' </summary>
<Serializable()> Public Class LogInfoClass
    ''' <summary>
    ''' Backing field for LogStart; it is marked with the class as Serializable, so it is part of
    ''' the serialized state.
    ''' </summary>
    Private dteLogStart As DateTime
    Private lngLogStartId As Int64

    Public Property LogStart() As DateTime
        Get
            Return Me.dteLogStart
        End Get
        Set(ByVal Value As DateTime)
            Me.dteLogStart = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores any Int64 unchanged, including negatives, and nothing ties this value to
    ''' LogStart.
    ''' </summary>
    Public Property LogStartId() As Int64
        Get
            Return Me.lngLogStartId
        End Get
        Set(ByVal Value As Int64)
            Me.lngLogStartId = Value
        End Set
    End Property
End Class
End Namespace
