' Describes a file notification: the file name, the message to write and whether to append to the
' file.
Namespace Definitions
'Defines a file notification object
<Serializable()> Public Class FileNotificationClass

#Region "Class Variables"
    Dim strFileName As String
    ''' <summary>
    ''' Defaults to False because nothing sets it; the class only records the flag and opens no file
    ''' itself.
    ''' </summary>
    Dim bolAppend As Boolean
    Dim strMessage As String

#End Region

#Region "Properties"

    Property FileName() As String
        Get
            Return Me.strFileName
        End Get
        Set(ByVal Value As String)
            Me.strFileName = Value
        End Set
    End Property

    Property Append() As Boolean
        Get
            Return Me.bolAppend
        End Get
        Set(ByVal Value As Boolean)
            Me.bolAppend = Value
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
