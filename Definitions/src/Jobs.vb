' Plain serializable records for a job, a task's on/off state and a task's run statistics, all
' tied together by string ids. JobClass gives itself a new GUID string when it is constructed. The
' two task records carry a JobId and TaskId pair but set no ids of their own. TaskStatsClass holds
' the outcome of the latest run (output and error bytes, exit code, result text and time of run)
' plus a run counter and a Waiting/Running status. Its CloneType makes the memberwise copy that
' TaskClass.CloneType then resets.
Namespace Definitions

    ''' <summary>
    ''' A job: the owner of tasks and triggers, which point back to it through JobId. Like
    ''' TaskClass and TriggerClass, a new job gets a fresh GUID string as its Id.
    ''' </summary>
    <Serializable()> _
    Public Class JobClass
        ''' <summary>
        ''' Each new instance starts with its own GUID string; assigning through the setter replaces
        ''' it, so a stored Id can be put back on a loaded job.
        ''' </summary>
        Private strId As String = System.Guid.NewGuid.ToString
        Public Property Id() As String
            Get
                Return strId
            End Get
            Set(ByVal Value As String)
                strId = Value
            End Set
        End Property
    End Class
    
    <Serializable()> _
    Public Class TaskStateClass

        Private strJobId As String
        Private strTaskId As String
        ''' <summary>
        ''' Defaults to False, unlike TaskStatsClass, where Active starts as True.
        ''' </summary>
        Private bolActive As Boolean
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
        Public Property Active() As Boolean
            Get
                Return bolActive
            End Get
            Set(ByVal Value As Boolean)
                bolActive = Value
            End Set
        End Property
    End Class

    <Serializable()> _
    Public Class TaskStatsClass
        ''' <summary>
        ''' Running is 0 and Waiting is 1, so without the initializer below a new stats object would
        ''' read as Running.
        ''' </summary>
        Enum TaskStatusT
            Running
            Waiting
        End Enum
        ''' <summary>
        ''' A public field rather than a property; new stats start as Waiting, and
        ''' TaskClass.CloneType sets copied stats back to Waiting.
        ''' </summary>
        Public Status As TaskStatusT = TaskStatusT.Waiting

        Private strJobId As String
        Private strTaskId As String
        ''' <summary>
        ''' A new stats object counts as active until a caller sets otherwise, and
        ''' TaskClass.CloneType does not reset it.
        ''' </summary>
        Private bolActive As Boolean = True
        Private bytStandardOutput() As Byte
        Private bytStandardError() As Byte
        Private intExitCode As Integer
        ''' <summary>
        ''' TaskClass.CloneType resets this to 0 on a copied task.
        ''' </summary>
        Private lngExecutionTime As Double
        Private lngNoExecutes As Long
        ''' <summary>
        ''' The same text that TaskClass.CloneType writes back when it resets a copied task.
        ''' </summary>
        Private strResult As String = "Not run yet"
        ''' <summary>
        ''' Nothing for a Date is Date.MinValue, the same value TaskClass.CloneType assigns to mark
        ''' a copy that has not run.
        ''' </summary>
        Private dteLastExecution As Date = Nothing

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
        Public Property Active() As Boolean
            Get
                Return bolActive
            End Get
            Set(ByVal Value As Boolean)
                bolActive = Value
            End Set
        End Property
        Public Property StandardOutput() As Byte()
            Get
                Return bytStandardOutput
            End Get
            Set(ByVal Value() As Byte)
                bytStandardOutput = Value
            End Set
        End Property
        Public Property StandardError() As Byte()
            Get
                Return bytStandardError
            End Get
            Set(ByVal Value() As Byte)
                bytStandardError = Value
            End Set
        End Property
        Public Property ExitCode() As Integer
            Get
                Return intExitCode
            End Get
            Set(ByVal Value As Integer)
                intExitCode = Value
            End Set
        End Property
        Public Property ExecutionTime() As Double
            Get
                Return lngExecutionTime
            End Get
            Set(ByVal Value As Double)
                lngExecutionTime = Value
            End Set
        End Property
        Public Property NoExecutes() As Long
            Get
                Return lngNoExecutes
            End Get
            Set(ByVal Value As Long)
                lngNoExecutes = Value
            End Set
        End Property
        Public Property Result() As String
            Get
                Return strResult
            End Get
            Set(ByVal Value As String)
                strResult = Value
            End Set
        End Property
        Public Property DateLastExecution() As DateTime
            Get
                Return dteLastExecution
            End Get
            Set(ByVal Value As DateTime)
                dteLastExecution = Value
            End Set
        End Property
        ''' <summary>
        ''' MemberwiseClone copies every field, so the copy shares the StandardOutput and
        ''' StandardError arrays with the original until one side assigns new arrays; the strings,
        ''' numbers, date and Status are independent.
        ''' </summary>
        Public Function CloneType() As TaskStatsClass
            Return MemberwiseClone()
        End Function
    End Class
End Namespace
