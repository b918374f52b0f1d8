' Holds a popup notification's message and a flag for flashing the window. They start as Nothing
' and False, and the class shows nothing itself.
Namespace Definitions
'Defines a popup notification object
<Serializable()> Public Class PopupNotificationClass
#Region "Class Variables"
    Dim bolFlashWindow As Boolean
    Dim strMessage As String

#End Region

#Region "Properties"

    Property FlashWindow() As Boolean
        Get
            Return Me.bolFlashWindow
        End Get
        Set(ByVal Value As Boolean)
            Me.bolFlashWindow = Value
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
