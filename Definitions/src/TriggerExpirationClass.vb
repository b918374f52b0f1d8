' Names the action to take when a trigger expires, and the job and trigger it applies to.
Namespace Definitions
<Serializable()> Public Class TriggerExpirationClass

    Public ExpireActionType As TriggerClass.ExpireActionT
    Public JobId As String
    Public TriggerId As String
End Class
End Namespace
