Namespace Definitions
''' <summary>
''' One condition of a ConditionSetClass. SetId names the set it belongs to; UpdateIds on the set
''' gives it a new Id and points SetId at the set.
''' </summary>
<Serializable()> Public Class ConditionClass
	''' <summary>
	''' How a check's outcome counts: a match when the check is true, or when it is not.
	''' </summary>
	Enum MatchT
		MatchTrue = 0
		MatchIsNot = 1
	End Enum

	Private strId As String
	Private strSetId As String

	Public Property Id() As String
		Get
			Id = strId
		End Get
		Set(ByVal Value As String)
			strId = Value
		End Set
	End Property

	Public Property SetId() As String
		Get
			SetId = strSetId
		End Get
		Set(ByVal Value As String)
			strSetId = Value
		End Set
	End Property

	''' <summary>
	''' Every field is a String, so the memberwise copy shares nothing mutable with the original.
	''' </summary>
	Public Function CloneType() As ConditionClass
		Return MemberwiseClone()
	End Function
End Class
End Namespace
