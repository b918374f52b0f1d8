' Holds what an SQL notification runs: the driver choice, the connection string as bytes, the
' command text and type, and a list of parameters.
Imports System.Xml.Serialization
Namespace Definitions
'Defines an SQL notification object
<Serializable(), XmlInclude(GetType(SQLParameterClass))> Public Class SQLNotificationClass
    ''' <summary>
    ''' Defaults to OLEDB; typCommandType below likewise defaults to CommandType.Text.
    ''' </summary>
    Public DriverManager As SQLParameterClass.DriverManagerT = SQLParameterClass.DriverManagerT.OLEDB
    ''' <summary>
    ''' Kept as raw bytes; this class neither encodes nor decodes them.
    ''' </summary>
    Dim bytConnectionString As Byte()
    Dim typCommandType As CommandType = CommandType.Text
    Dim strCommand As String
    ''' <summary>
    ''' ArrayList is untyped, so XmlArrayItem, together with XmlInclude on the class, tells the XML
    ''' serializer that the items are SQLParameterClass.
    ''' </summary>
    <XmlArrayItem(GetType(SQLParameterClass))> Public Parameters As New ArrayList

#Region "Properties"

    Property ConnectionString() As Byte()
        Get
            Return bytConnectionString
        End Get
        Set(ByVal Value As Byte())
            bytConnectionString = Value
        End Set
    End Property

    Property CommandType() As CommandType
        Get
            Return typCommandType
        End Get
        Set(ByVal Value As CommandType)
            typCommandType = Value
        End Set
    End Property

    Property Command() As String
        Get
            Return strCommand
        End Get
        Set(ByVal Value As String)
            strCommand = Value
        End Set
    End Property

#End Region
End Class
End Namespace
