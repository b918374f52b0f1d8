' Holds the action a condition set takes for one outcome, plus an optional wait stored as separate
' hour, minute and second parts and an optional job or task ID. The class only stores data, and
' other code reads and sets its fields and properties.
Namespace Definitions
<Serializable()> Public Class ConditionActionClass

	Private intWaitHours As Integer
	Private intWaitMinutes As Integer
	Private intWaitSeconds As Integer
	Private strJobId As String = ""
	Private strTaskId As String = ""

	Enum WaitT
		Wait = 0
		NoWait = 1
	End Enum

	Enum ActionT
		ActionContinue = 0
		ActionNext = 1
		ActionRetry = 2
		ActionExit = 3
		ActionRunJob = 4
		ActionRunTask = 5
	End Enum

	''' <summary>
	''' New instances default to ActionContinue with NoWait, and the wait parts stay zero until they
	''' are set.
	''' </summary>
	Public ActionType As ActionT = ActionT.ActionContinue
	Public WaitType As WaitT = WaitT.NoWait

	Public Property WaitHours() As Integer
		Get
			WaitHours = intWaitHours
		End Get
		Set(ByVal Value As Integer)
			intWaitHours = Value
		End Set
	End Property

	Public Property WaitMinutes() As Integer
		Get
			WaitMinutes = intWaitMinutes
		End Get
		Set(ByVal Value As Integer)
			intWaitMinutes = Value
		End Set
	End Property

	Public Property WaitSeconds() As Integer
		Get
			WaitSeconds = intWaitSeconds
		End Get
		Set(ByVal Value As Integer)
			intWaitSeconds = Value
		End Set
	End Property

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
End Class
End Namespace
