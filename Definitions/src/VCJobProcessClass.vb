' Records one job process: its job, an integer Id, the start time and a running or terminated
' status.
Namespace Definitions
<Serializable()> Public Class VCJobProcessClass
    Enum JobStatusType
        Running = 0
        Terminated = 1
    End Enum
#Region "Constructor"
    ''' <summary>
    ''' Running is already 0, the enum default, so this line only makes the starting state explicit.
    ''' </summary>
    Sub New()
        Status = JobStatusType.Running
    End Sub
#End Region

#Region "Class Variables"
    Dim strJobId As String
    Dim intId As Integer
    ''' <summary>
    ''' Stays at the default DateTime value until Started is set.
    ''' </summary>
    Dim dteStarted As System.DateTime
    Public Status As JobStatusType

#End Region

#Region "Properties"

    Public Property JobId() As String
        Get
            Return strJobId
        End Get
        Set(ByVal Value As String)
            strJobId = Value
        End Set
    End Property

    Public Property Id() As Integer
        Get
            Return intId
        End Get
        Set(ByVal Value As Integer)
            intId = Value
        End Set
    End Property

    Public Property [Started]() As System.DateTime
        Get
            Return dteStarted
        End Get
        Set(ByVal Value As System.DateTime)
            dteStarted = Value
        End Set
    End Property

#End Region

End Class
End Namespace
