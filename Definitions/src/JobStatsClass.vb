' Keeps runtime statistics for one job: active state, status, exit code, creation and modification
' times, last and next run, run count and execution time. Clone builds a new instance and copies
' every property and the Status field into it, and CloneType wraps it to return the typed object.
' A caller can therefore hand out a snapshot whose later changes do not affect the original.
Namespace Definitions
'A job statistics object
<Serializable()> Public Class JobStatsClass
    Implements ICloneable
#Region "Enumerations"
    'Job statistics status enumeration - Different values that can be assigned to the Status property
    Enum StatusT
        ''' <summary>
        ''' Running is 0, the default for an unset enum field; the constructor sets Waiting so that
        ''' new statistics do not start out as Running.
        ''' </summary>
        Running = 0
        Waiting = 1
    End Enum
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Marks new statistics as active and waiting; every other field keeps its type default: empty
    ''' Date values, zero counts and Nothing for JobId.
    ''' </summary>
    Sub New()
        bolActive = True
        Status = StatusT.Waiting
    End Sub

#End Region

#Region "Class Variables"

    Dim strJobId As String
    Dim bolActive As Boolean
    Public Status As StatusT
    Dim intExitCode As Integer
    Dim dteCreated As Date
    Dim dteModified As Date
    Dim dteLastExecution As Date
    Dim dteNextExecution As Date
    ''' <summary>
    ''' The run count is a Long and the execution time a Double; the class never increments or sums
    ''' them, so callers assign the totals.
    ''' </summary>
    Dim lngNoExecutes As Long
    Dim dblExecutionTime As Double

#End Region

#Region "Properties"

    Property JobId() As String
        Get
            Return Me.strJobId
        End Get
        Set(ByVal Value As String)
            Me.strJobId = Value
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

    Property ExitCode() As Integer
        Get
            Return Me.intExitCode
        End Get
        Set(ByVal Value As Integer)
            Me.intExitCode = Value
        End Set
    End Property

    Property DateLastExecution() As Date
        Get
            Return Me.dteLastExecution
        End Get
        Set(ByVal Value As Date)
            Me.dteLastExecution = Value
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

    Property DateCreated() As Date
        Get
            Return Me.dteCreated
        End Get
        Set(ByVal Value As Date)
            Me.dteCreated = Value
        End Set
    End Property

    Property DateModified() As Date
        Get
            Return Me.dteModified
        End Get
        Set(ByVal Value As Date)
            Me.dteModified = Value
        End Set
    End Property

    Property NoExecutes() As Long
        Get
            Return Me.lngNoExecutes
        End Get
        Set(ByVal Value As Long)
            Me.lngNoExecutes = Value
        End Set
    End Property

    Property ExecutionTime() As Double
        Get
            Return Me.dblExecutionTime
        End Get
        Set(ByVal Value As Double)
            Me.dblExecutionTime = Value
        End Set
    End Property

#End Region

#Region "Methods"

    Public Function CloneType() As JobStatsClass
        'Clone the job object
        Return CType(Me.Clone, JobStatsClass)
    End Function
    ''' <summary>
    ''' Starts from New JobStatsClass, whose constructor defaults are then overwritten by the copied
    ''' values. Every field is a value type or a string, so the copy shares nothing mutable with the
    ''' source.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim iCloneX As New JobStatsClass
        'Clone the job object
        With iCloneX
            .Active = Me.Active
            .DateCreated = Me.DateCreated
            .DateLastExecution = Me.DateLastExecution
            .DateModified = Me.DateModified
            .DateNextExecution = Me.DateNextExecution
            .ExecutionTime = Me.ExecutionTime
            .JobId = Me.JobId
            .NoExecutes = Me.NoExecutes
            .ExitCode = Me.ExitCode
            .Status = Me.Status
        End With
        Return iCloneX
    End Function
#End Region


End Class
End Namespace
