' Holds SMTP server settings plus sender and recipient details; it stores the values only and
' sends nothing.
Namespace Definitions
''' <summary>
''' Unlike the notification classes it has no Serializable attribute, so binary serialization of an
''' instance fails.
''' </summary>
Public Class TestEmailClass

#Region "Constructor"

    Sub New()
    End Sub

#End Region

#Region "Class Variables"
    Dim strSMTPHost As String
    ''' <summary>
    ''' Defaults to 25, the standard SMTP port; the other fields start as Nothing or False.
    ''' </summary>
    Dim intSMTPPort As Integer = 25
    ''' <summary>
    ''' This is only a flag; the class does not check that SMTPUserName and SMTPPassWord are filled
    ''' in when it is True.
    ''' </summary>
    Dim bolSMTPUseAuthentication As Boolean
    Dim strSMTPUserName As String
    ''' <summary>
    ''' Kept as plain text in a string field.
    ''' </summary>
    Dim strSMTPPassWord As String
    Dim strSMTPFromEmail As String
    Dim strSMTPFromName As String
    ''' <summary>
    ''' Holds a single recipient string; no splitting or address checks are done here.
    ''' </summary>
    Dim strSMTPToEmail As String

#End Region

#Region "Properties"

    Public Property SMTPHost() As String
        Get
            Return strSMTPHost
        End Get
        Set(ByVal Value As String)
            strSMTPHost = Value
        End Set
    End Property

    Public Property SMTPPort() As Integer
        Get
            Return intSMTPPort
        End Get
        Set(ByVal Value As Integer)
            intSMTPPort = Value
        End Set
    End Property

    Public Property SMTPUseAuthentication() As Boolean
        Get
            Return bolSMTPUseAuthentication
        End Get
        Set(ByVal Value As Boolean)
            bolSMTPUseAuthentication = Value
        End Set
    End Property

    Public Property SMTPUserName() As String
        Get
            Return strSMTPUserName
        End Get
        Set(ByVal Value As String)
            strSMTPUserName = Value
        End Set
    End Property

    Public Property SMTPPassWord() As String
        Get
            Return strSMTPPassWord
        End Get
        Set(ByVal Value As String)
            strSMTPPassWord = Value
        End Set
    End Property

    Public Property SMTPFromEmail() As String
        Get
            Return strSMTPFromEmail
        End Get
        Set(ByVal Value As String)
            strSMTPFromEmail = Value
        End Set
    End Property

    Public Property SMTPToEmail() As String
        Get
            Return strSMTPToEmail
        End Get
        Set(ByVal Value As String)
            strSMTPToEmail = Value
        End Set
    End Property

    Public Property SMTPFromName() As String
        Get
            Return strSMTPFromName
        End Get
        Set(ByVal Value As String)
            strSMTPFromName = Value
        End Set
    End Property

#End Region
End Class
End Namespace
