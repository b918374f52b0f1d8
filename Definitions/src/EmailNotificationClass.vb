' Carries the content of an email notification: subject, body, sender name and address, recipients
' and a list of AttachmentClass items. It only stores these values and sends nothing itself.
Namespace Definitions
'Defines an email notification object
<Serializable()> Public Class EmailNotificationClass

#Region "Constructor"

    Sub New()
    End Sub

#End Region

#Region "Class Variables"
    Dim strSubject As String
    Dim strBody As String
    Dim strFromName As String
    Dim strFromEmail As String
    ''' <summary>
    ''' All recipients are held in one string; nothing here splits it or checks the addresses.
    ''' </summary>
    Dim strToEmails As String
    ''' <summary>
    ''' Created with the instance, so Attachments is an empty list rather than Nothing and callers
    ''' can add to it directly. It is a public field, not a property.
    ''' </summary>
    Public Attachments As New System.Collections.Generic.List(Of AttachmentClass)

#End Region

#Region "Properties"

    Property Subject() As String
        Get
            Return Me.strSubject
        End Get
        Set(ByVal Value As String)
            Me.strSubject = Value
        End Set
    End Property

    Property Body() As String
        Get
            Return Me.strBody
        End Get
        Set(ByVal Value As String)
            Me.strBody = Value
        End Set
    End Property

    Property FromName() As String
        Get
            Return Me.strFromName
        End Get
        Set(ByVal Value As String)
            Me.strFromName = Value
        End Set
    End Property

    Property FromEmail() As String
        Get
            Return Me.strFromEmail
        End Get
        Set(ByVal Value As String)
            Me.strFromEmail = Value
        End Set
    End Property

    Property ToEmails() As String
        Get
            Return Me.strToEmails
        End Get
        Set(ByVal Value As String)
            Me.strToEmails = Value
        End Set
    End Property

#End Region


End Class
End Namespace
