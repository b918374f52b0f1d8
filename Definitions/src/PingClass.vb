' Defines an empty serializable payload type with no fields.
Namespace Definitions
<Serializable()> Public Class PingClass

End Class
End Namespace
