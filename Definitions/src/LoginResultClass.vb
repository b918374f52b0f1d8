' Pairs a login outcome code with the user record it concerns.
Namespace Definitions
Public Class LoginResultClass
    Public LoginResult As ResultT
    Public CurrentUser As SecUserClass

    Public Enum ResultT
        WrongPassWord = 0
        NoSuchUser = 1
        Inactive = 2
        OK = 3
    End Enum
End Class
End Namespace
