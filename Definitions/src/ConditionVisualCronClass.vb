' Describes a condition on a job or task, where CheckType picks a job exit code, a task exit code
' or task output. LocatorType picks Auto or Specific, JobId and TaskId name the target, and
' ExitCode and Contains store the values used by these checks.
Namespace Definitions
<Serializable()> Public Class ConditionVisualCronClass
	Enum LocatorT
		Auto = 0
		Specific = 1
	End Enum

	Enum CheckT
		JobExitCodeIs = 0
		TaskExitCodeIs = 1
		TaskOutputIs = 2
	End Enum

	Private strJobId As String = ""
	Private strTaskId As String = ""
	Private strContains As String = ""
	Private intExitCode As String

	Public LocatorType As LocatorT = LocatorT.Auto
	''' <summary>
	''' Defaults are TaskExitCodeIs with MatchIsNot, unlike the other condition kinds, which default
	''' to MatchTrue.
	''' </summary>
	Public CheckType As CheckT = CheckT.TaskExitCodeIs
	Public MatchType As ConditionClass.MatchT = ConditionClass.MatchT.MatchIsNot


	Public Property JobId() As String
		Get
			JobId = strJobId
		End Get
		Set(ByVal Value As String)
			strJobId = Value
		End Set
	End Property

	Public Property TaskId() As String
		Get
			TaskId = strTaskId
		End Get
		Set(ByVal Value As String)
			strTaskId = Value
		End Set
	End Property

	Public Property ExitCode() As Integer
		Get
			ExitCode = intExitCode
		End Get
		Set(ByVal Value As Integer)
			intExitCode = Value
		End Set
	End Property

	Public Property Contains() As String
		Get
			Contains = strContains
		End Get
		Set(ByVal Value As String)
			strContains = Value
		End Set
	End Property
End Class
End Namespace
