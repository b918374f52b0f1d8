' Defines a serializable message envelope with one public payload field per kind of data, plus
' MessageType naming the kind. All payload fields start as Nothing. Nothing here ties MessageType
' to the field that is filled, so the code building a message must keep the two in step. The array
' fields, and one list, hold batches of the single payload types.
Namespace Definitions
<Serializable()> Public Class MessageClass
    ''' <summary>
    ''' Defaults to XMLCommand, the last enum member with value 38, so it must be changed whenever
    ''' another payload is filled.
    ''' </summary>
    Public MessageType As MType = MType.XMLCommand
    Public Condition As ConditionClass
    Public ConditionDelete As ConditionDeleteClass
    Public ConditionSet As ConditionSetClass
    ''' <summary>
    ''' This is the only batch payload held as a List rather than an array, and it stays Nothing
    ''' until a caller creates it.
    ''' </summary>
    Public ConditionSetArray As List(Of ConditionSetClass)
    Public ConditionSetDelete As ConditionSetDeleteClass
    Public EmailSetting As EmailSettingClass
    Public Job As JobClass
    Public JobArray() As JobClass
    Public KillProcess As KillVCProcessClass
    Public Log As LogClass
    Public ArrayOfLog() As LogClass
    Public License As LicenseClass
    Public Login As LoginClass
    Public LoginResult As LoginResultClass
    Public LogInfo As LogInfoClass
    Public MessageBox As MessageBoxClass
    Public NetworkCredential As NetworkCredentialClass
    Public Notification As NotificationClass
    Public NotificationArray() As NotificationClass
    Public Ping As PingClass
    Public Processes As ProcessesClass
    Public SecUser As SecUserClass
    Public SecUsers() As SecUserClass
    Public ServerSettings As ServerSettingsClass
    Public JobStats As JobStatsClass
    Public Task As TaskClass
    Public TaskDelete As TaskDeleteClass
    Public TaskRun As TaskRunClass
    Public TaskState As TaskStateClass
    Public TaskStats As TaskStatsClass
    Public TestEmail As TestEmailClass
    Public TimeException As TimeExceptionClass
    Public TimeExceptionCollection As TimeExceptionCollectionClass
    Public TimeExceptionCollectionArray() As TimeExceptionCollectionClass
    Public Trigger As TriggerClass
    Public TriggerExpiration As TriggerExpirationClass
    Public VCJobProcess As VCJobProcessClass
    Public VCJobProcessArray() As VCJobProcessClass
    Public VCTaskProcess As VCTaskProcessClass
    Public VCTaskProcessArray() As VCTaskProcessClass
    Public XMLCommand As XMLCommandClass

    ''' <summary>
    ''' Members take implicit values in declaration order, from ArrayOfLog = 0 to XMLCommand = 38.
    ''' Inserting or reordering members changes the numbers behind existing names.
    ''' </summary>
    Public Enum MType
        ArrayOfLog
        Condition
        ConditionDelete
        ConditionSet
        ConditionSetArray
        ConditionSetDelete
        Log
        Login
        Job
        JobArray
        JobStats
        KillProcess
        License
        LoginResult
        LogInfo
        MessageBox
        NetworkCredential
        Notification
        NotificationArray
        Ping
        Processes
        SecUser
        SecUsers
        ServerSettings
        Task
        TaskDelete
        TaskRun
        TaskState
        TaskStats
        TestEmail
        TimeException
        TimeExceptionCollection
        TimeExceptionCollectionArray
        TriggerExpiration
        VCJobProcess
        VCJobProcessArray
        VCTaskProcess
        VCTaskProcessArray
        XMLCommand
    End Enum

End Class
End Namespace
