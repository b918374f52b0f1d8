Namespace Definitions
''' <summary>
''' One parameter of an SQL task or notification; their Parameters lists hold these.
''' </summary>
<Serializable()> Public Class SQLParameterClass
    ''' <summary>
    ''' The data provider an SQL task or notification uses; OLEDB is their default.
    ''' </summary>
    Enum DriverManagerT
        OLEDB
    End Enum
End Class
End Namespace
