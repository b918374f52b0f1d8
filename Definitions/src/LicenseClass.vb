Namespace Definitions
''' <summary>
''' A MessageClass payload. Nothing here reads a member of it, so it carries none.
''' </summary>
<Serializable()> Public Class LicenseClass
End Class
End Namespace
