Namespace Definitions
<Serializable(), System.Xml.Serialization.XmlInclude(GetType(Definitions.TaskClass))> Public Class Tasks
	Inherits System.Collections.ArrayList

  ''' <summary>
  ''' Clones an Object to a new instance
  ''' </summary>
  Public Function CloneType() As Tasks
    Dim Clone As New Tasks
    Dim T As TaskClass
    Dim enu As System.Collections.IEnumerator

    enu = Me.GetEnumerator
    While enu.MoveNext
      T = enu.Current
      ' Each task is copied through its own CloneType.
      Clone.Add(T.CloneType)
    End While
    Return Clone
  End Function


	''' <summary>
	''' Searches for a Task with the given ID
	''' </summary>
	''' <param name="Id">The ID of the Task</param>
	''' <value>Sets the Task with the given ID</value>
	Default Public Property Key(ByVal Id As String) As TaskClass
		Get
			Dim Count As Integer

			' Linear scan that returns the first task with this Id. Every element must be a
			' TaskClass or DirectCast throws.
			For Count = 0 To Me.Count - 1
				If Id = DirectCast(MyBase.Item(Count), Definitions.TaskClass).Id Then
					Return DirectCast(MyBase.Item(Count), Definitions.TaskClass)
				End If
			Next

			Return Nothing
		End Get

		Set(ByVal Value As TaskClass)
			Dim Count As Integer

			' Replaces the first match in place, so its position is kept.
			For Count = 0 To Me.Count - 1
				If Id = DirectCast(MyBase.Item(Count), Definitions.TaskClass).Id Then
					MyBase.Item(Count) = Value
					Exit Property
				End If
			Next

			' No task has this Id: the list is left unchanged and nothing is added.
			Throw (New NullReferenceException)
		End Set
	End Property
End Class
End Namespace
