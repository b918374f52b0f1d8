' Pairs a command string with a message string. Both start as Nothing, and the class neither
' parses nor runs the command.
Namespace Definitions
<Serializable()> Public Class XMLCommandClass
    Dim strCommand As String
    Dim strMessage As String

#Region "Properties"

    Property Command() As String
        Get
            Return Me.strCommand
        End Get
        Set(ByVal Value As String)
            Me.strCommand = Value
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
