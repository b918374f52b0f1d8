' Selects which sound a sound notification plays, and can also hold a sound file path.
Namespace Definitions
'This class defines a sound notification object.
<Serializable()> Public Class SoundNotificationClass
#Region "Constructor"

    Public Sub New()
        ' Without this line SoundToPlay would be OwnSound, the 0 value; the constructor makes
        ' Reminder1 the default instead.
        SoundToPlay = SoundType.Reminder1
    End Sub

#End Region

#Region "Enumerations"

    Enum SoundType
        OwnSound = 0
        Reminder1 = 1
        Reminder2 = 2
        Reminder3 = 3
    End Enum

#End Region

#Region "Class Variables"

    Dim strSoundPath As String
    Public SoundToPlay As SoundType
#End Region

#Region "Properties"

    Public Property SoundPath() As String
        Get
            Return strSoundPath
        End Get
        Set(ByVal Value As String)
            strSoundPath = Value
        End Set
    End Property

#End Region


End Class
End Namespace
