' Gathers one SecSettingClass per kind of object, each holding an add, edit, read, delete and
' execute setting, and the constructor fills in a default profile for all fourteen. Each
' SecSettingClass starts with every action at No. The constructor then assigns all five actions of
' every group, and none of them to No, so no value in a new instance keeps that starting No. The
' enumerations name the same fourteen areas and five actions, but nothing here maps them to the
' fields.
Namespace Definitions
<Serializable()> Public Class SecPermissionsClass

#Region "Enumerations"
    ''' <summary>
    ''' Add is 0 and Read is 4, while SecSettingClass declares its fields in the order Add, Edit,
    ''' Read, Delete, Execute, so these numbers do not give field positions.
    ''' </summary>
    Enum ActionT
        Add = 0
        Edit = 1
        Delete = 2
        Execute = 3
        Read = 4
    End Enum

    Enum PermissionT
        Jobs = 0
        Tasks = 1
        Triggers = 2
        Conditions = 3
        Notifications = 4
        TECollections = 5
        TEExceptions = 6
        ClientSettings = 7
        ServerSettings = 8
        Processes = 9
        NetworkCrendentials = 10
        ManageServers = 11
        UserAdministration = 12
        Log = 13
    End Enum
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Relies on VB running the New field initializers before this body, so every group object
    ''' already exists when it is assigned to here.
    ''' </summary>
    Sub New()
        'JOBS
        Jobs.Add = SecSettingClass.SecSettingT.Yes
        ' Jobs allow every action with Yes except Read, which gets NAYes.
        Jobs.Delete = SecSettingClass.SecSettingT.Yes
        Jobs.Edit = SecSettingClass.SecSettingT.Yes
        Jobs.Read = SecSettingClass.SecSettingT.NAYes
        Jobs.Execute = SecSettingClass.SecSettingT.Yes

        'NOTIFICATIONS
        Notifications.Add = SecSettingClass.SecSettingT.Yes
        ' Notifications match Jobs for add, edit, delete and read, but Execute is NaNo.
        Notifications.Edit = SecSettingClass.SecSettingT.Yes
        Notifications.Delete = SecSettingClass.SecSettingT.Yes
        Notifications.Read = SecSettingClass.SecSettingT.NAYes
        Notifications.Execute = SecSettingClass.SecSettingT.NaNo

        'TASKS
        Tasks.Add = SecSettingClass.SecSettingT.Yes
        ' Tasks get Yes for all five actions.
        Tasks.Delete = SecSettingClass.SecSettingT.Yes
        Tasks.Edit = SecSettingClass.SecSettingT.Yes
        Tasks.Execute = SecSettingClass.SecSettingT.Yes
        Tasks.Read = SecSettingClass.SecSettingT.Yes

        'TE COLLECTIONS
        TECollections.Add = SecSettingClass.SecSettingT.Yes
        ' TE collections, TE exceptions and triggers share one pattern: Yes for everything except
        ' Execute, which is NaNo.
        TECollections.Delete = SecSettingClass.SecSettingT.Yes
        TECollections.Edit = SecSettingClass.SecSettingT.Yes
        TECollections.Execute = SecSettingClass.SecSettingT.NaNo
        TECollections.Read = SecSettingClass.SecSettingT.Yes

        'TE EXCEPTIONS
        TEExceptions.Add = SecSettingClass.SecSettingT.Yes
        TEExceptions.Delete = SecSettingClass.SecSettingT.Yes
        TEExceptions.Edit = SecSettingClass.SecSettingT.Yes
        TEExceptions.Execute = SecSettingClass.SecSettingT.NaNo
        TEExceptions.Read = SecSettingClass.SecSettingT.Yes

        'TRIGGERS
        Triggers.Add = SecSettingClass.SecSettingT.Yes
        Triggers.Delete = SecSettingClass.SecSettingT.Yes
        Triggers.Edit = SecSettingClass.SecSettingT.Yes
        Triggers.Execute = SecSettingClass.SecSettingT.NaNo
        Triggers.Read = SecSettingClass.SecSettingT.Yes

        'CLIENT SETTINGS
        ClientSettings.Add = SecSettingClass.SecSettingT.NaNo
        ' Client settings, server settings and managed servers can only be edited and read; Add,
        ' Delete and Execute are NaNo.
        ClientSettings.Delete = SecSettingClass.SecSettingT.NaNo
        ClientSettings.Edit = SecSettingClass.SecSettingT.Yes
        ClientSettings.Read = SecSettingClass.SecSettingT.Yes
        ClientSettings.Execute = SecSettingClass.SecSettingT.NaNo

        'SERVER SETTINGS
        ServerSettings.Add = SecSettingClass.SecSettingT.NaNo
        ServerSettings.Delete = SecSettingClass.SecSettingT.NaNo
        ServerSettings.Edit = SecSettingClass.SecSettingT.Yes
        ServerSettings.Read = SecSettingClass.SecSettingT.Yes
        ServerSettings.Execute = SecSettingClass.SecSettingT.NaNo

        'MANAGE SERVERS
        ManageServers.Add = SecSettingClass.SecSettingT.NaNo
        ManageServers.Delete = SecSettingClass.SecSettingT.NaNo
        ManageServers.Edit = SecSettingClass.SecSettingT.Yes
        ManageServers.Read = SecSettingClass.SecSettingT.Yes
        ManageServers.Execute = SecSettingClass.SecSettingT.NaNo

        'LOG
        Log.Add = SecSettingClass.SecSettingT.NaNo
        ' Log is read-only by default: Read is Yes and the other four are NaNo.
        Log.Delete = SecSettingClass.SecSettingT.NaNo
        Log.Edit = SecSettingClass.SecSettingT.NaNo
        Log.Read = SecSettingClass.SecSettingT.Yes
        Log.Execute = SecSettingClass.SecSettingT.NaNo

        'USER ADMINISTRATION
        UserAdministration.Add = SecSettingClass.SecSettingT.Yes
        ' User administration gets Yes for everything except Execute.
        UserAdministration.Delete = SecSettingClass.SecSettingT.Yes
        UserAdministration.Edit = SecSettingClass.SecSettingT.Yes
        UserAdministration.Execute = SecSettingClass.SecSettingT.NaNo
        UserAdministration.Read = SecSettingClass.SecSettingT.Yes

        'PROCESSES
        Processes.Add = SecSettingClass.SecSettingT.NaNo
        ' Processes allow only Delete and Read; the other three actions are NaNo.
        Processes.Delete = SecSettingClass.SecSettingT.Yes
        Processes.Edit = SecSettingClass.SecSettingT.NaNo
        Processes.Execute = SecSettingClass.SecSettingT.NaNo
        Processes.Read = SecSettingClass.SecSettingT.Yes

        'NETWORK CREDENTIALS
        NetworkCredentials.Add = SecSettingClass.SecSettingT.Yes
        ' Network credentials match Jobs except that Execute is NaNo instead of Yes.
        NetworkCredentials.Delete = SecSettingClass.SecSettingT.Yes
        NetworkCredentials.Edit = SecSettingClass.SecSettingT.Yes
        NetworkCredentials.Execute = SecSettingClass.SecSettingT.NaNo
        NetworkCredentials.Read = SecSettingClass.SecSettingT.NAYes

        'CONDITIONS
        Conditions.Add = SecSettingClass.SecSettingT.Yes
        ' Conditions use exactly the same settings as Notifications.
        Conditions.Delete = SecSettingClass.SecSettingT.Yes
        Conditions.Edit = SecSettingClass.SecSettingT.Yes
        Conditions.Read = SecSettingClass.SecSettingT.NAYes
        Conditions.Execute = SecSettingClass.SecSettingT.NaNo

    End Sub

#End Region

#Region "Class Variables"
    ''' <summary>
    ''' Each group is created along with the instance and is not shared with any other
    ''' SecPermissionsClass.
    ''' </summary>
    Public Jobs As New SecSettingClass
    Public Conditions As New SecSettingClass
    Public Notifications As New SecSettingClass
    Public Tasks As New SecSettingClass
    Public TECollections As New SecSettingClass
    Public TEExceptions As New SecSettingClass
    Public Triggers As New SecSettingClass
    Public ClientSettings As New SecSettingClass
    Public ServerSettings As New SecSettingClass
    Public UserAdministration As New SecSettingClass
    Public NetworkCredentials As New SecSettingClass
    Public Processes As New SecSettingClass
    Public ManageServers As New SecSettingClass
    Public Log As New SecSettingClass
#End Region


End Class
End Namespace
