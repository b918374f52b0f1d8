' Represents one user account: an Id, an email, a name, a user name and a password, all held as
' byte arrays, plus an active flag and a SecPermissionsClass with the user's rights. The
' constructor gives each user a fresh default permission set. Clone copies each member into a new
' instance, and CloneType returns that copy typed.
Namespace Definitions
<Serializable()> Public Class SecUserClass
    Implements ICloneable

#Region "Constructor"

    Sub New()
        Sec = New SecPermissionsClass
    End Sub

#End Region

#Region "Class Variables"

    Dim strId As String = System.Guid.NewGuid.ToString
    ''' <summary>
    ''' These are raw byte arrays; nothing here converts them to or from text.
    ''' </summary>
    Dim bytEmail As Byte()
    Dim bytName As Byte()
    Dim bytUserName As Byte()
    Dim bytPassWord As Byte()
    ''' <summary>
    ''' New users start as active.
    ''' </summary>
    Dim bolActive As Boolean = True
    Public Sec As SecPermissionsClass

#End Region

#Region "Properties"

    Public Property Id() As String
        Get
            Return strId
        End Get
        Set(ByVal Value As String)
            strId = Value
        End Set
    End Property

    Public Property Email() As Byte()
        Get
            Return bytEmail
        End Get
        Set(ByVal Value As Byte())
            bytEmail = Value
        End Set
    End Property

    Public Property Name() As Byte()
        Get
            Return bytName
        End Get
        Set(ByVal Value As Byte())
            bytName = Value
        End Set
    End Property

    Public Property UserName() As Byte()
        Get
            Return bytUserName
        End Get
        Set(ByVal Value As Byte())
            bytUserName = Value
        End Set
    End Property

    Public Property PassWord() As Byte()
        Get
            Return bytPassWord
        End Get
        Set(ByVal Value As Byte())
            bytPassWord = Value
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Return bolActive
        End Get
        Set(ByVal Value As Boolean)
            bolActive = Value
        End Set
    End Property

#End Region

#Region "Methods"

    Public Function CloneType() As SecUserClass
        'Clone the user object
        Return CType(Me.Clone, SecUserClass)
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' The new instance's own constructor builds a SecPermissionsClass that the Sec assignment
        ' below then replaces.
        Dim iCloneX As New SecUserClass
        'Clone the user object
        With iCloneX
            ' The clone keeps the same Id. Sec and the byte arrays are references, so the copy and
            ' the source share one permission object and the same arrays, and a change to one
            ' user's permissions shows in both.
            .Id = Me.Id
            .Name = Me.Name
            .Email = Me.Email
            .UserName = Me.UserName
            .PassWord = Me.PassWord
            .Sec = Me.Sec
            .Active = Me.Active
        End With
        Return iCloneX
    End Function

#End Region


End Class
End Namespace
