Namespace Definitions
<Serializable()> Public Class ConditionList
  Inherits System.Collections.Generic.List(Of ConditionClass)
  Implements System.ICloneable

  ''' <summary>
  ''' Clones an Object to a new instance
  ''' </summary>
  Public Function CloneType()
    Dim ConList As New ConditionList

    For Each CC As ConditionClass In Me
      ' Each condition is copied through its own CloneType.
      ConList.Add(CC.CloneType)
    Next

    Return ConList
  End Function

  ''' <summary>
  ''' Clones an Object to a new instance
  ''' </summary>
  Public Function Clone() As Object Implements System.ICloneable.Clone
    Return CloneType()
  End Function

End Class
End Namespace
