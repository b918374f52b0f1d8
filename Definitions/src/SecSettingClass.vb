Namespace Definitions
<Serializable()> Public Class SecSettingClass
    ''' <summary>
    ''' These values are stored with every serialized user, so renumbering them changes the meaning
    ''' of saved permissions.
    ''' </summary>
    Enum SecSettingT
        Yes = 0
        No = 1
        NAYes = 2
        NaNo = 3
    End Enum
#Region "Constructor"

    ''' <summary>
    ''' Every action starts at No. SecPermissionsClass then sets its own defaults for each area.
    ''' </summary>
    Sub New()
        Add = SecSettingT.No
        Edit = SecSettingT.No
        Read = SecSettingT.No
        Delete = SecSettingT.No
        Execute = SecSettingT.No
    End Sub

#End Region

#Region "Class Variables"
    ''' <summary>
    ''' Whether user is allowed to add this type of object
    ''' </summary>
    Public Add As SecSettingT

    ''' <summary>
    ''' Whether user is allowed to edit this type of object
    ''' </summary>
    Public Edit As SecSettingT

    ''' <summary>
    ''' Whether user is allowed to read this type of object
    ''' </summary>
    Public Read As SecSettingT

    ''' <summary>
    ''' Whether user is allowed to delete this type of object
    ''' </summary>
    Public Delete As SecSettingT

    ''' <summary>
    ''' Whether user is allowed to execute this type of object
    ''' </summary>
    Public Execute As SecSettingT

#End Region
End Class
End Namespace
