Namespace Definitions
''' <summary>
''' Holds two string identifiers, one for a condition and one for its condition set, in private
''' fields behind plain read-write properties, and is marked serializable.
''' </summary>
<Serializable()> Public Class ConditionDeleteClass
	''' <summary>
	''' Id and ConditionSetId both start as Nothing.
	''' </summary>
	Private strId As String
	Private strConditionSetId As String

	Public Property Id() As String
		Get
			Id = strId
		End Get
		Set(ByVal Value As String)
			strId = Value
		End Set
	End Property

	Public Property ConditionSetId() As String
		Get
			ConditionSetId = strConditionSetId
		End Get
		Set(ByVal Value As String)
			' The value is stored as given, with no check that it names an existing set.
			strConditionSetId = Value
		End Set
	End Property
End Class
End Namespace
