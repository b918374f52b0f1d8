' Defines a task: an ordered step of a job that carries a timeout object, three notification
' lists, conditions, run statistics and one settings object for each kind of work, selected by
' TaskType. SetToNothing clears every settings object except the one that matches TaskType, and
' for Service it clears all of them. CloneType copies a task and returns its statistics to a
' not-run state, and CompareTo lets lists of tasks sort by Order. TaskArchiveClass extends a task
' with a list of archive definitions.
Imports System.Xml.Serialization

Namespace Definitions
    <Serializable()> Public Class TaskClass
        Implements IComparable
        ''' <summary>
        ''' Members are numbered from 0 in the order listed, so a TaskType that was never set is
        ''' Execute.
        ''' </summary>
        Enum TaskT
            Execute
            HTTP
            Kill
            SendKeys
            SQL
            Service
            CopyFile
        End Enum
        Public TimeOut As New Definitions.TimeOutClass
        Private strId As String
        Private strJobId As String
        ''' <summary>
        ''' New tasks start at Order 1, and CompareTo sorts on this value.
        ''' </summary>
        Private intOrder As Integer = 1
        Private strName As String
        ''' <summary>
        ''' XmlArrayItem tells XmlSerializer to write each item of these notification lists as a
        ''' string element.
        ''' </summary>
        <XmlArrayItem(GetType(String))> Public StartNotifications As New Definitions.Notifications
        <XmlArrayItem(GetType(String))> Public CompleteNotifications As New Definitions.Notifications
        <XmlArrayItem(GetType(String))> Public ErrorNotifications As New Definitions.Notifications
        Public Conditions As New List(Of String)
        ''' <summary>
        ''' Every task is created with a Stats object, so Stats is Nothing only if a caller clears
        ''' it; CloneType checks for that case.
        ''' </summary>
        Public Stats As New Definitions.TaskStatsClass
        Public TaskType As TaskT
        ''' <summary>
        ''' All six settings objects start as Nothing; SetToNothing keeps only the one whose name
        ''' matches TaskType.
        ''' </summary>
        Public Execute As Definitions.TaskExecuteClass
        Public HTTP As Definitions.TaskHTTPClass
        Public Kill As Definitions.TaskKillClass
        Public SendKeys As Definitions.TaskSendKeysClass
        Public SQL As Definitions.TaskSQLClass
        Public CopyFile As Definitions.TaskCopyFileClass
        Public Property Id() As String
            Get
                Return strId
            End Get
            Set(ByVal Value As String)
                strId = Value
            End Set
        End Property
        Public Property JobId() As String
            Get
                Return strJobId
            End Get
            Set(ByVal Value As String)
                strJobId = Value
            End Set
        End Property
        Public Property Order() As Integer
            Get
                Return intOrder
            End Get
            Set(ByVal Value As Integer)
                intOrder = Value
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
        Public Function CloneType() As TaskClass
            Dim objNewTask As TaskClass
            ' MemberwiseClone keeps the runtime type, so cloning a TaskArchiveClass or
            ' TaskSQLClass returns that type. The copy keeps the same Id and shares TimeOut, the
            ' notification lists, Conditions, any Archives list and the settings objects with the
            ' original.
            objNewTask = MemberwiseClone()
            ' At this point objNewTask.Stats is still the original's reference, so this tests the
            ' original's Stats.
            If Not objNewTask.Stats Is Nothing Then
                ' Stats is the only member given its own copy, so resetting it below leaves the
                ' original's statistics untouched; the copy keeps JobId, TaskId and Active.
                objNewTask.Stats = Stats.CloneType()
                ' Reset to Waiting
                objNewTask.Stats.StandardError = Nothing
                objNewTask.Stats.StandardOutput = Nothing
                objNewTask.Stats.DateLastExecution = Date.MinValue
                objNewTask.Stats.Result = "Not run yet"
                ' Assigning Nothing to a numeric property stores 0, so ExitCode, NoExecutes and
                ' ExecutionTime all become 0.
                objNewTask.Stats.ExitCode = Nothing
                objNewTask.Stats.NoExecutes = Nothing
                objNewTask.Stats.ExecutionTime = Nothing
                objNewTask.Stats.Status = TaskStatsClass.TaskStatusT.Waiting
            End If
            Return objNewTask
        End Function
        Public Sub New()
            MyBase.New()
            ' Each new task, including TaskArchiveClass and TaskSQLClass instances, gets its own
            ' GUID string as its Id.
            Id = System.Guid.NewGuid.ToString
        End Sub
        Public Sub SetToNothing()
            ' Each case keeps the settings object named like TaskType and sets the other five to
            ' Nothing. Service has no settings object, so its case clears all six.
            Select Case TaskType
                Case TaskT.Execute
                    Me.Kill = Nothing
                    Me.SendKeys = Nothing
                    Me.SQL = Nothing
                    Me.HTTP = Nothing
                    Me.CopyFile = Nothing
                Case TaskT.HTTP
                    Me.Execute = Nothing
                    Me.Kill = Nothing
                    Me.SendKeys = Nothing
                    Me.SQL = Nothing
                    Me.CopyFile = Nothing
                Case TaskT.Kill
                    Me.Execute = Nothing
                    Me.SendKeys = Nothing
                    Me.SQL = Nothing
                    Me.HTTP = Nothing
                    Me.CopyFile = Nothing
                Case TaskT.SendKeys
                    Me.Execute = Nothing
                    Me.Kill = Nothing
                    Me.SQL = Nothing
                    Me.HTTP = Nothing
                    Me.CopyFile = Nothing
                Case TaskT.Service
                    Me.Execute = Nothing
                    Me.Kill = Nothing
                    Me.SendKeys = Nothing
                    Me.SQL = Nothing
                    Me.HTTP = Nothing
                    Me.CopyFile = Nothing
                Case TaskT.SQL
                    Me.Execute = Nothing
                    Me.Kill = Nothing
                    Me.SendKeys = Nothing
                    Me.HTTP = Nothing
                    Me.CopyFile = Nothing
                Case TaskT.CopyFile
                    Me.Execute = Nothing
                    Me.Kill = Nothing
                    Me.SendKeys = Nothing
                    Me.HTTP = Nothing
                    Me.SQL = Nothing
            End Select

        End Sub
        Public Overloads Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' The argument is converted to TaskClass without a type check, so any other type
            ' raises InvalidCastException, and Nothing fails when Order is read.
            Dim Job As TaskClass = obj
            ' Sorts ascending by Order, so tasks with Orders 3, 1, 2 sort to 1, 2, 3. Equal Orders
            ' compare as 0, and List.Sort then leaves their relative order undefined.
            Return Order.CompareTo(Job.Order)
        End Function
    End Class
    <Serializable()> Public Class TaskArchiveClass
        Inherits TaskClass
        ''' <summary>
        ''' Starts empty for each task; the inherited CloneType shares this list between the
        ''' original and the copy.
        ''' </summary>
        Public Archives As New List(Of Definitions.ArchiveClass)
        Public Sub New()
            MyBase.New()
        End Sub
    End Class
End Namespace
