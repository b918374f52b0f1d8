' Holds one file attachment for an email notification: a file path, an optional credential string
' and an identifier.
Namespace Definitions
'Defines an email notification attachment
<Serializable()> Public Class AttachmentClass
#Region "Constructor"

    Sub New()
    End Sub

#End Region

#Region "Class Variables"

    ''' <summary>
    ''' Each new instance gets a fresh GUID string, so separately created attachments have distinct
    ''' Ids unless one is assigned through the Id setter.
    ''' </summary>
    Dim strId As String = System.Guid.NewGuid.ToString
    Dim strFilePath As String
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, while FilePath stays Nothing until it is set.
    ''' </summary>
    Dim strCredential As String = ""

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

    Property FilePath() As String
        Get
            Return Me.strFilePath
        End Get
        Set(ByVal Value As String)
            Me.strFilePath = Value
        End Set
    End Property

    Property Credential() As String
        Get
            Return Me.strCredential
        End Get
        Set(ByVal Value As String)
            Me.strCredential = Value
        End Set
    End Property

#End Region


End Class
End Namespace
