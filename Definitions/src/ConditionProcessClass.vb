' Describes a process condition identified by ImageName. ProcessRunning is the only kind of check,
' and MatchType defaults to MatchTrue.
Namespace Definitions
<Serializable()> Public Class ConditionProcessClass
	Enum ProcessCheckT
		ProcessRunning = 0
	End Enum

	Public MatchType As ConditionClass.MatchT = ConditionClass.MatchT.MatchTrue
	Public CheckType As ProcessCheckT = ProcessCheckT.ProcessRunning

	Private strImageName As String

	Public Property ImageName() As String
		Get
			ImageName = strImageName
		End Get
		Set(ByVal Value As String)
			strImageName = Value
		End Set
	End Property
End Class
End Namespace
