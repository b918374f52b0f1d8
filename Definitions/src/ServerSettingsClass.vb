Namespace Definitions
''' <summary>
''' Unlike the container classes, this class has no Serializable attribute, so binary serialization
''' rejects it. XML serialization reads its public properties instead.
''' </summary>
Public Class ServerSettingsClass

#Region "Constructor"

    ''' <summary>
    ''' The body is empty because every default comes from the field initializers, which run before
    ''' it; XmlSerializer also needs this public parameterless constructor to rebuild the object.
    ''' </summary>
    Sub New()
    End Sub

#End Region

#Region "Class Variables"
    Dim bolServerOn As Boolean
    ''' <summary>
    ''' ServerPort defaults to zero and ServerOn to False until they are set.
    ''' </summary>
    Dim intServerPort As Integer
    ''' <summary>
    ''' IsCluster defaults to False.
    ''' </summary>
    Dim bolIsCluster As Boolean

    'smtp settings
    Dim bytSMTPHost As Byte()
    ''' <summary>
    ''' Port 25 is the standard SMTP port.
    ''' </summary>
    Dim intSMTPPort As Integer = 25
    ''' <summary>
    ''' Authentication is off by default, so the SMTP user name and password may stay Nothing.
    ''' </summary>
    Dim bolSMTPUseAuthentication As Boolean
    ''' <summary>
    ''' These credentials are byte arrays like SMTPHost, and XmlSerializer writes byte array
    ''' properties as base64 text rather than readable strings.
    ''' </summary>
    Dim bytSMTPUserName As Byte()
    Dim bytSMTPPassWord As Byte()
    ''' <summary>
    ''' The three address and name strings have no initializer, so they stay Nothing until assigned.
    ''' </summary>
    Dim strSMTPToEmail As String
    Dim strSMTPFromEmail As String
    Dim strSMTPFromName As String

    'proxy settings
    Dim bolAutoDetectProxy As Boolean = True
    ''' <summary>
    ''' AutoDetectProxy starts True while ProxyServer starts Nothing and ProxyPort zero, so a fresh
    ''' object names no manual proxy.
    ''' </summary>
    Dim strProxyServer As String
    Dim intProxyPort As Integer

    'network credentials
    Dim bolUseNetworkCredentials As Boolean
    ''' <summary>
    ''' The network user name, password and domain stay Nothing by default, matching
    ''' UseNetworkCredentials starting False.
    ''' </summary>
    Dim bytNetworkUserName As Byte()
    Dim bytNetworkPassWord As Byte()
    Dim bytNetworkDomain As Byte()

    'language to use on server
    Dim intServerLanguageId As Integer = 11

    ''' <summary>
    ''' Remote connections are allowed by default, while file logging and sending server log events
    ''' are both on.
    ''' </summary>
    Dim bolAllowLocalConnectionsOnly As Boolean
    Dim bolServerLogToFile As Boolean = True
    Dim bolSendServerLogEvents As Boolean = True

#End Region

#Region "Properties"

    ''' <summary>
    ''' Setting this only stores the flag; no code here starts, stops or checks anything when it
    ''' changes.
    ''' </summary>
    Public Property ServerOn() As Boolean
        Get
            Return bolServerOn
        End Get
        Set(ByVal Value As Boolean)
            bolServerOn = Value
        End Set
    End Property

    ''' <summary>
    ''' This is a plain stored flag; the setter runs no check.
    ''' </summary>
    Public Property AllowLocalConnectionsOnly() As Boolean
        Get
            Return bolAllowLocalConnectionsOnly
        End Get
        Set(ByVal Value As Boolean)
            bolAllowLocalConnectionsOnly = Value
        End Set
    End Property

    Public Property IsCluster() As Boolean
        Get
            Return bolIsCluster
        End Get
        Set(ByVal Value As Boolean)
            bolIsCluster = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores any Integer as given, with no range check, so zero, negative or values
    ''' above 65535 are kept unchanged.
    ''' </summary>
    Public Property ServerPort() As Integer
        Get
            Return intServerPort
        End Get
        Set(ByVal Value As Integer)
            intServerPort = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands back the stored array itself, not a copy, so changing its elements changes
    ''' this setting too.
    ''' </summary>
    Public Property SMTPHost() As Byte()
        Get
            Return bytSMTPHost
        End Get
        Set(ByVal Value As Byte())
            bytSMTPHost = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any Integer without a range check; only the field initializer supplies
    ''' 25.
    ''' </summary>
    Public Property SMTPPort() As Integer
        Get
            Return intSMTPPort
        End Get
        Set(ByVal Value As Integer)
            intSMTPPort = Value
        End Set
    End Property

    ''' <summary>
    ''' The flag and the SMTP user name and password are stored separately, so setting one does not
    ''' clear or require the others.
    ''' </summary>
    Public Property SMTPUseAuthentication() As Boolean
        Get
            Return bolSMTPUseAuthentication
        End Get
        Set(ByVal Value As Boolean)
            bolSMTPUseAuthentication = Value
        End Set
    End Property

    Public Property SMTPUserName() As Byte()
        Get
            Return bytSMTPUserName
        End Get
        Set(ByVal Value As Byte())
            bytSMTPUserName = Value
        End Set
    End Property

    Public Property SMTPPassWord() As Byte()
        Get
            Return bytSMTPPassWord
        End Get
        Set(ByVal Value As Byte())
            bytSMTPPassWord = Value
        End Set
    End Property

    ''' <summary>
    ''' The three SMTP address and name properties are plain strings, so XmlSerializer writes them
    ''' as readable text, unlike the byte array ones.
    ''' </summary>
    Public Property SMTPToEmail() As String
        Get
            Return strSMTPToEmail
        End Get
        Set(ByVal Value As String)
            strSMTPToEmail = Value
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

    Public Property SMTPFromName() As String
        Get
            Return strSMTPFromName
        End Get
        Set(ByVal Value As String)
            strSMTPFromName = Value
        End Set
    End Property

    ''' <summary>
    ''' The value 11 comes from the field initializer, and the setter stores any Integer unchecked.
    ''' </summary>
    Public Property ServerLanguageId() As Integer
        Get
            Return intServerLanguageId
        End Get
        Set(ByVal Value As Integer)
            intServerLanguageId = Value
        End Set
    End Property

    Public Property ServerLogToFile() As Boolean
        Get
            Return bolServerLogToFile
        End Get
        Set(ByVal Value As Boolean)
            bolServerLogToFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Turning this off does not fill ProxyServer or ProxyPort; they keep whatever was assigned, by
    ''' default Nothing and zero.
    ''' </summary>
    Public Property AutoDetectProxy() As Boolean
        Get
            Return bolAutoDetectProxy
        End Get
        Set(ByVal Value As Boolean)
            bolAutoDetectProxy = Value
        End Set
    End Property

    Public Property ProxyServer() As String
        Get
            Return strProxyServer
        End Get
        Set(ByVal Value As String)
            strProxyServer = Value
        End Set
    End Property

    ''' <summary>
    ''' Like the other ports, any Integer is kept as given.
    ''' </summary>
    Public Property ProxyPort() As Integer
        Get
            Return intProxyPort
        End Get
        Set(ByVal Value As Integer)
            intProxyPort = Value
        End Set
    End Property

    Public Property UseNetworkCredentials() As Boolean
        Get
            Return bolUseNetworkCredentials
        End Get
        Set(ByVal Value As Boolean)
            bolUseNetworkCredentials = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer names elements after the property, so this casing, not the field's, appears in
    ''' saved XML; renaming it changes how saved settings read back.
    ''' </summary>
    Public Property NetworkUsername() As Byte()
        Get
            Return bytNetworkUserName
        End Get
        Set(ByVal Value As Byte())
            bytNetworkUserName = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the same array reference it stored, so a caller that clears the array's
    ''' elements also clears the stored password.
    ''' </summary>
    Public Property NetworkPassword() As Byte()
        Get
            Return bytNetworkPassWord
        End Get
        Set(ByVal Value As Byte())
            bytNetworkPassWord = Value
        End Set
    End Property

    Public Property NetworkDomain() As Byte()
        Get
            Return bytNetworkDomain
        End Get
        Set(ByVal Value As Byte())
            bytNetworkDomain = Value
        End Set
    End Property

    ''' <summary>
    ''' This flag starts True from its initializer and, like ServerLogToFile, is stored
    ''' independently of the other settings.
    ''' </summary>
    Public Property SendServerLogEvents() As Boolean
        Get
            Return bolSendServerLogEvents
        End Get
        Set(ByVal Value As Boolean)
            bolSendServerLogEvents = Value
        End Set
    End Property

#End Region
End Class
End Namespace
