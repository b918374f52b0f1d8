' Holds a syslog notification: the target host, the message text, and the facility and severity
' level to send with it.
Namespace Definitions
'Defines a syslog notification object
<Serializable()> Public Class SysLogNotificationClass
    ''' <summary>
    ''' Values run from 0 to 17, with Local0 to Local7 numbered 10 to 17.
    ''' </summary>
    Enum FacilityType
        Kernel = 0
        User = 1
        Mail = 2
        Daemon = 3
        Auth = 4
        Syslog = 5
        Lpr = 6
        News = 7
        UUCP = 8
        Cron = 9
        Local0 = 10
        Local1 = 11
        Local2 = 12
        Local3 = 13
        Local4 = 14
        Local5 = 15
        Local6 = 16
        Local7 = 17
    End Enum
    ''' <summary>
    ''' Level 0 is Emergency and 7 is Debug, so smaller numbers mean more severe levels.
    ''' </summary>
    Enum LevelType
        Emergency = 0
        Alert = 1
        Critical = 2
        LevelError = 3
        Warning = 4
        Notice = 5
        Information = 6
        Debug = 7
    End Enum
#Region "Class Variables"
    Dim strHost As String
    Dim strMessage As String
    ''' <summary>
    ''' No constructor sets Level or Facility, so a new instance has Level Emergency and Facility
    ''' Kernel, both 0.
    ''' </summary>
    Public Level As LevelType
    Public Facility As FacilityType

#End Region

#Region "Properties"

    Property Message() As String
        Get
            Return Me.strMessage
        End Get
        Set(ByVal Value As String)
            Me.strMessage = Value
        End Set
    End Property

    Property Host() As String
        Get
            Return Me.strHost
        End Get
        Set(ByVal Value As String)
            Me.strHost = Value
        End Set
    End Property

#End Region
End Class
End Namespace
