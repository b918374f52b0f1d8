' Records one task process: its job and task identifiers, the integers JobPId, TaskPId and WId, a
' name, the start time and a running or terminated status. TaskProcessClass.Init creates one and
' fills in only JobId and TaskId; the rest keep their defaults until assigned.
Namespace Definitions
<Serializable()> Public Class VCTaskProcessClass
    Enum TaskStatusType
        Running = 0
        Terminated = 1
    End Enum
#Region "Constructor"
    Sub New()
        ' Matches the enum default because Running is 0, so a new record counts as running even
        ' before any process Id is set.
        Status = TaskStatusType.Running
    End Sub
#End Region

#Region "Class Variables"
    Dim strJobId As String
    Dim strTaskId As String
    ''' <summary>
    ''' All three integer fields start at 0, and nothing here validates them.
    ''' </summary>
    Dim intJobPId As Integer
    Dim intTaskPId As Integer
    Dim intWId As Integer
    Dim strName As String
    ''' <summary>
    ''' Holds the default DateTime value until Started is set.
    ''' </summary>
    Dim dteStarted As System.DateTime
    Public Status As TaskStatusType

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

    Public Property TaskPId() As Integer
        Get
            Return intTaskPId
        End Get
        Set(ByVal Value As Integer)
            intTaskPId = Value
        End Set
    End Property

    Public Property JobPId() As Integer
        Get
            Return intJobPId
        End Get
        Set(ByVal Value As Integer)
            intJobPId = Value
        End Set
    End Property

    Public Property WId() As Integer
        Get
            Return intWId
        End Get
        Set(ByVal value As Integer)
            intWId = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return strName
        End Get
        Set(ByVal Value As String)
            strName = Value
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
