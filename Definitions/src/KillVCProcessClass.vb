' Describes a request to kill processes: KillType chooses the kind of kill, and JobId, TaskId and
' VCPId identify the target.
Namespace Definitions
'This is used to specify the different types of Virtual Code Windows process that can be killed
<Serializable()> Public Class KillVCProcessClass
    Enum VCKillT
        KillJobProcesses = 0
        KillTaskProcesses = 1
        KillJobProcess = 2
        KillTaskProcess = 3
    End Enum
#Region "Constructor"

    Sub New()
        ' Without this line KillType would be KillJobProcesses, the 0 value; the constructor makes
        ' KillTaskProcess the default instead.
        KillType = VCKillT.KillTaskProcess
    End Sub

#End Region

#Region "Class Variables"
    ''' <summary>
    ''' Nothing here checks that the identifiers filled in match the chosen KillType; they stay
    ''' Nothing or 0 until set.
    ''' </summary>
    Dim strJobId As String
    Dim strTaskId As String
    Dim intVCPId As Integer
    Public KillType As VCKillT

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

    Public Property TaskId() As String
        Get
            Return strTaskId
        End Get
        Set(ByVal Value As String)
            strTaskId = Value
        End Set
    End Property

    Public Property VCPId() As Integer
        Get
            Return intVCPId
        End Get
        Set(ByVal Value As Integer)
            intVCPId = Value
        End Set
    End Property

#End Region

End Class
End Namespace
