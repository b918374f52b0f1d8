' Carries only a condition set ID, which is Nothing until it is set.
Namespace Definitions
<Serializable()> Public Class ConditionSetDeleteClass
	Private strId As String

	Public Property Id() As String
		Get
			Id = strId
		End Get
		Set(ByVal Value As String)
			strId = Value
		End Set
	End Property
End Class
End Namespace
