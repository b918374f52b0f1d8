Imports Xunit
Public Class SmokeTests
    <Fact()> Public Sub Serializer()
        Dim x As New System.Xml.Serialization.XmlSerializer(GetType(Definitions.MessageClass))
        Assert.NotNull(x)
    End Sub
End Class
