' Carries a job's status as a plain Integer, along with its active flag and next execution date.
Namespace Definitions
<Serializable()> Public Class XJobStatusClass
    Dim strJobId As String
    ''' <summary>
    ''' This is an Integer, not an enum, so any number is accepted; no conversion from
    ''' JobStatsClass.StatusT is done here.
    ''' </summary>
    Dim intStatus As Integer
    Dim bolActive As Boolean
    ''' <summary>
    ''' Holds the Date type's default until it is set.
    ''' </summary>
    Dim dteNextExecution As Date

#Region "Properties"

    Property JobId() As String
        Get
            Return Me.strJobId
        End Get
        Set(ByVal Value As String)
            Me.strJobId = Value
        End Set
    End Property

    Property Status() As Integer
        Get
            Return Me.intStatus
        End Get
        Set(ByVal Value As Integer)
            Me.intStatus = Value
        End Set
    End Property

    Property Active() As Boolean
        Get
            Return Me.bolActive
        End Get
        Set(ByVal Value As Boolean)
            Me.bolActive = Value
        End Set
    End Property

    Property DateNextExecution() As Date
        Get
            Return Me.dteNextExecution
        End Get
        Set(ByVal Value As Date)
            Me.dteNextExecution = Value
        End Set
    End Property

#End Region

End Class
End Namespace
