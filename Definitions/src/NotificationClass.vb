' Describes one alert: an Id, a NotificationType that chooses the channel, a description, a
' network credential string and one public detail object per channel. Init fills in any channel
' object that is still Nothing, so call it before reading or writing a channel's settings; on a
' fresh instance all seven are Nothing. NotificationType only labels which channel applies, and
' nothing here clears the other channel objects.
Imports System.Xml.Serialization
Namespace Definitions
'This class specifies and holds information about an alerting event.
<Serializable()> Public Class NotificationClass
    'The NotificationClass defines an event when something occurs that a user should know about.
    'The following types of alerts are available:
    '1. Event log
    '2. Email
    '3. Syslog
    '4. Popup
    '5. File
    '6. NetSend
    '7. Sound
    '8. SQL

    Enum NType As Integer
        ''' <summary>
        ''' Undefined is 0 and is also the field's initial value, so a notification whose type was
        ''' never set reads as Undefined.
        ''' </summary>
        Undefined = 0
        EventLog = 1
        Email = 2
        SysLog = 3
        Popup = 4
        File = 5
        NetSend = 6
        Sound = 7
        SQL = 8
    End Enum

#Region "Class Variables"
    'Properties
    Dim strId As String = System.Guid.NewGuid.ToString
    Dim typNotificationType As NType = NType.Undefined
    Dim strDescription As String = ""
    Dim strMessage As String
    Dim strNetworkCredential As String = ""

    ''' <summary>
    ''' These stay Nothing until Init runs or a caller assigns them. There is no detail field for
    ''' NetSend, so that type has no settings object.
    ''' </summary>
    Public File As FileNotificationClass
    Public Email As EmailNotificationClass
    Public Popup As PopupNotificationClass
    Public EvLog As EventLogNotificationClass
    Public SQL As SQLNotificationClass
    Public SysLog As SysLogNotificationClass
    Public Sound As SoundNotificationClass
#End Region

#Region "Properties"

    Property Id() As String
        Get
            Return Me.strId
        End Get
        Set(ByVal Value As String)
            Me.strId = Value
        End Set
    End Property

    Property NotificationType() As NType
        Get
            Return Me.typNotificationType
        End Get
        Set(ByVal Value As NType)
            Me.typNotificationType = Value
        End Set
    End Property

    Property Description() As String
        Get
            Return Me.strDescription
        End Get
        Set(ByVal Value As String)
            Me.strDescription = Value
        End Set
    End Property
    Property NetworkCredential() As String
        Get
            Return Me.strNetworkCredential
        End Get
        Set(ByVal Value As String)
            Me.strNetworkCredential = Value
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Creates only the objects that are missing, so calling it again, or on a filled instance,
    ''' keeps any settings already present.
    ''' </summary>
    Sub Init()
        If File Is Nothing Then File = New FileNotificationClass
        If Email Is Nothing Then Email = New EmailNotificationClass
        If Popup Is Nothing Then Popup = New PopupNotificationClass
        If EvLog Is Nothing Then EvLog = New EventLogNotificationClass
        If SQL Is Nothing Then SQL = New SQLNotificationClass
        If SysLog Is Nothing Then SysLog = New SysLogNotificationClass
        If Sound Is Nothing Then Sound = New SoundNotificationClass
    End Sub
#End Region

End Class
End Namespace
