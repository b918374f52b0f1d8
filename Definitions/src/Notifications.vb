Namespace Definitions
<Serializable()> Public Class Notifications
  Inherits System.Collections.ArrayList

  ''' <summary>
  ''' Clones an Object to a new instance
  ''' </summary>
  Public Function CloneType() As Notifications
    Dim Clone As New Notifications
    Dim NCE As String
    Dim enu As System.Collections.IEnumerator

    enu = Me.GetEnumerator
    While enu.MoveNext
      ' Elements are read as strings, and strings cannot change, so adding the same reference is
      ' enough.
      NCE = enu.Current
      Clone.Add(NCE)
    End While
    Return Clone
  End Function

End Class
End Namespace
