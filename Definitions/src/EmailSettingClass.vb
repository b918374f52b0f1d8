Namespace Definitions
''' <summary>
''' A MessageClass payload. Nothing here reads a member of it, so it carries none.
''' </summary>
<Serializable()> Public Class EmailSettingClass
End Class
End Namespace
