Imports System.Xml

Namespace Definitions
<Serializable(), System.Xml.Serialization.XmlInclude(GetType(Definitions.TriggerClass))> Public Class Triggers
	Inherits ArrayList

	''' <summary>
	''' Checks if a given trigger exists
	''' </summary>
	Public Function DoTriggerExist(ByVal tc As TriggerClass) As Boolean
		Dim triggerEnum As IEnumerator
		Dim tr As TriggerClass

		triggerEnum = GetEnumerator()
		Do While triggerEnum.MoveNext
			tr = triggerEnum.Current
			' Triggers match on Id alone; the other fields are ignored.
			If tr.Id = tc.Id Then
				Return True
			End If
		Loop

		Return False
	End Function

	''' <summary>
	''' Searches for a Trigger with the given ID
	''' </summary>
	''' <param name="Id">The ID of the Trigger</param>
	''' <value>Sets the Trigger with the given ID</value>
	Default Public Property Key(ByVal Id As String) As TriggerClass
		Get
			Dim Count As Integer

			' Returns the first trigger with this Id, or Nothing. Every element must be a
			' TriggerClass or DirectCast throws.
			For Count = 0 To Me.Count - 1
				If Id = DirectCast(MyBase.Item(Count), TriggerClass).Id Then
					Return DirectCast(MyBase.Item(Count), TriggerClass)
				End If
			Next

			Return Nothing
		End Get

		Set(ByVal Value As TriggerClass)
			Dim Count As Integer

			' Replaces the first match in place, so its position is kept.
			For Count = 0 To Me.Count - 1
				If Id = DirectCast(MyBase.Item(Count), TriggerClass).Id Then
					MyBase.Item(Count) = Value
					Exit Property
				End If
			Next

			' No trigger has this Id: the list is left unchanged and nothing is added.
			Throw (New NullReferenceException)
		End Set
	End Property

	''' <summary>
	''' Clones an Object to a new instance
	''' </summary>
	Public Function CloneType() As Triggers
		Dim Clone As New Triggers
		Dim T As TriggerClass
		Dim enu As System.Collections.IEnumerator

		enu = Me.GetEnumerator
		While enu.MoveNext
			T = enu.Current
			' Items are added as they are. There is no per-item CloneType call, unlike
			' Tasks.CloneType.
			Clone.Add(T)
		End While
		Return Clone
	End Function

End Class
End Namespace
