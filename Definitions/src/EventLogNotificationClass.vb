' Stores the source name and message text for an event log notification. Both stay Nothing until
' set, and this class writes nothing to any log.
Namespace Definitions
'Defines an event log notification object
<Serializable()> Public Class EventLogNotificationClass

#Region "Class Variables"
    Dim strSource As String
    Dim strMessage As String

#End Region

#Region "Properties"

    Property Source() As String
        Get
            Return Me.strSource
        End Get
        Set(ByVal Value As String)
            Me.strSource = Value
        End Set
    End Property

    Property Message() As String
        Get
            Return Me.strMessage
        End Get
        Set(ByVal Value As String)
            Me.strMessage = Value
        End Set
    End Property

#End Region

End Class
End Namespace
