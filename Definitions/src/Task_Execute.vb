' Settings records for several kinds of task, plus two records that hold only ids.
' TaskExecuteClass, TaskHTTPClass, TaskKillClass and TaskSendKeysClass implement ICloneable by
' constructing a new instance and copying every public property across. Those properties are all
' strings, Booleans, integers or enums, so the copies share nothing mutable with their source.
' TaskSQLClass instead inherits TaskClass, so an SQL settings object is itself a full task with a
' GUID Id and statistics, and it is copied only through the inherited CloneType. TaskDeleteClass
' and TaskRunClass carry just a JobId and TaskId pair that names one task of one job.
Imports System.Xml.Serialization

Namespace Definitions
    ''' <summary>
    ''' Holds only the ids of one task within one job; no defaults are set, so both ids are Nothing
    ''' until assigned.
    ''' </summary>
    <Serializable()> Public Class TaskDeleteClass
        Private strJobId As String
        Private strTaskId As String
        Public Property JobId() As String
            Get
                Return strJobId
            End Get
            Set(ByVal Value As String)
                strJobId = Value
            End Set
        End Property
        Public Property TaskId() As String
            Get
                Return strTaskId
            End Get
            Set(ByVal Value As String)
                strTaskId = Value
            End Set
        End Property
    End Class
    <Serializable()> Public Class TaskExecuteClass
        Implements System.ICloneable
        ''' <summary>
        ''' The values start at 1, so 0 matches no member; the field below starts at
        ''' NetworkCredentialsOnly, so a new instance holds 1 rather than 0.
        ''' </summary>
        Enum LogonT
            NetworkCredentialsOnly = 1
            WithProfile = 2
        End Enum

        Private bolRunHidden As Boolean
        Private bolUseCredentials As Boolean
        ''' <summary>
        ''' An empty string rather than Nothing when no credential is stored.
        ''' </summary>
        Private strNetworkCredential As String = String.Empty
        Private typLogonType As LogonT = LogonT.NetworkCredentialsOnly
        Private bolRemoveAfterExecution As Boolean
        Private strCmdLine As String
        Private strArguments As String
        Private bolUseShellExecute As Boolean = False
        Private bolUseWorkingDirectory As Boolean
        Private strWorkingDirectory As String
        ''' <summary>
        ''' Uses System.Diagnostics.ProcessPriorityClass, and new settings run at Normal priority.
        ''' </summary>
        Private typPriority As ProcessPriorityClass = ProcessPriorityClass.Normal
        Private bolCheckIfRunning As Boolean
        Private strProcessName As String

        Public Property UseCredentials() As Boolean
            Get
                Return bolUseCredentials
            End Get
            Set(ByVal Value As Boolean)
                bolUseCredentials = Value
            End Set
        End Property
        Public Property NetworkCredential() As String
            Get
                Return strNetworkCredential
            End Get
            Set(ByVal Value As String)
                strNetworkCredential = Value
            End Set
        End Property
        Public Property UseWorkingDirectory() As Boolean
            Get
                Return bolUseWorkingDirectory
            End Get
            Set(ByVal Value As Boolean)
                bolUseWorkingDirectory = Value
            End Set
        End Property
        Public Property WorkingDirectory() As String
            Get
                Return strWorkingDirectory
            End Get
            Set(ByVal Value As String)
                strWorkingDirectory = Value
            End Set
        End Property
        Public Property Priority() As ProcessPriorityClass
            Get
                Return typPriority
            End Get
            Set(ByVal Value As ProcessPriorityClass)
                typPriority = Value
            End Set
        End Property
        Public Property CheckIfRunning() As Boolean
            Get
                Return bolCheckIfRunning
            End Get
            Set(ByVal Value As Boolean)
                bolCheckIfRunning = Value
            End Set
        End Property
        Public Property ProcessName() As String
            Get
                Return strProcessName
            End Get
            Set(ByVal Value As String)
                strProcessName = Value
            End Set
        End Property
        Public Property CmdLine() As String
            Get
                Return strCmdLine
            End Get
            Set(ByVal Value As String)
                strCmdLine = Value
            End Set
        End Property
        Public Property UseShellExecute() As Boolean
            Get
                Return bolUseShellExecute
            End Get
            Set(ByVal Value As Boolean)
                bolUseShellExecute = Value
            End Set
        End Property
        Public Property Arguments() As String
            Get
                Return strArguments
            End Get
            Set(ByVal Value As String)
                strArguments = Value
            End Set
        End Property
        Public Property LogonType() As LogonT
            Get
                Return typLogonType
            End Get
            Set(ByVal Value As LogonT)
                typLogonType = Value
            End Set
        End Property
        Public Property RunHidden() As Boolean
            Get
                Return bolRunHidden
            End Get
            Set(ByVal Value As Boolean)
                bolRunHidden = Value
            End Set
        End Property
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' New gives the copy the field defaults first, and then each of the twelve public
            ' properties is overwritten with this instance's value, so every property ends up
            ' matching.
            Dim objNewExecuteTask As New TaskExecuteClass
            objNewExecuteTask.Arguments = Arguments
            objNewExecuteTask.CheckIfRunning = CheckIfRunning
            objNewExecuteTask.CmdLine = CmdLine
            objNewExecuteTask.ProcessName = ProcessName
            objNewExecuteTask.LogonType = LogonType
            objNewExecuteTask.NetworkCredential = NetworkCredential
            objNewExecuteTask.Priority = Priority
            objNewExecuteTask.RunHidden = RunHidden
            objNewExecuteTask.UseCredentials = UseCredentials
            objNewExecuteTask.UseShellExecute = UseShellExecute
            objNewExecuteTask.UseWorkingDirectory = UseWorkingDirectory
            objNewExecuteTask.WorkingDirectory = WorkingDirectory
            Return objNewExecuteTask
        End Function
    End Class

    <Serializable()> Public Class TaskHTTPClass
        Implements System.ICloneable
        ''' <summary>
        ''' Stored as free text with POST as the default; no check limits it to known HTTP verbs.
        ''' </summary>
        Private strMethod As String = "POST"
        Private strURL As String
        Private strParameters As String
        ''' <summary>
        ''' Starts at 100; this class does not fix the unit.
        ''' </summary>
        Private intTimeOut As Integer = 100
        Private strNetworkCredential As String = String.Empty
        Public Property Method() As String
            Get
                Return strMethod
            End Get
            Set(ByVal Value As String)
                strMethod = Value
            End Set
        End Property
        Public Property URL() As String
            Get
                Return strURL
            End Get
            Set(ByVal Value As String)
                strURL = Value
            End Set
        End Property
        Public Property Parameters() As String
            Get
                Return strParameters
            End Get
            Set(ByVal Value As String)
                strParameters = Value
            End Set
        End Property
        Public Property TimeOut() As Integer
            Get
                Return intTimeOut
            End Get
            Set(ByVal Value As Integer)
                intTimeOut = Value
            End Set
        End Property
        Public Property NetworkCredential() As String
            Get
                Return strNetworkCredential
            End Get
            Set(ByVal Value As String)
                strNetworkCredential = Value
            End Set
        End Property
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Copies all five properties into a fresh instance; each is a string or an integer.
            Dim objNewHTTPTask As New TaskHTTPClass
            objNewHTTPTask.NetworkCredential = NetworkCredential
            objNewHTTPTask.Method = Method
            objNewHTTPTask.Parameters = Parameters
            objNewHTTPTask.TimeOut = TimeOut
            objNewHTTPTask.URL = URL
            Return objNewHTTPTask
        End Function
    End Class

    <Serializable()> Public Class TaskKillClass
        Implements System.ICloneable
        ''' <summary>
        ''' Numbered from 1, so 0 is not a member; the field below makes new settings default to
        ''' Kill, which is 2.
        ''' </summary>
        Enum KillT
            CloseMainWindow = 1
            Kill = 2
        End Enum
        Private typKillType As KillT = KillT.Kill
        Private strProcessToKill As String
        Private bolProcessToKillCaseSensitive As Boolean
        Public Property KillType() As KillT
            Get
                Return typKillType
            End Get
            Set(ByVal Value As KillT)
                typKillType = Value
            End Set
        End Property
        Public Property ProcessToKill() As String
            Get
                Return strProcessToKill
            End Get
            Set(ByVal Value As String)
                strProcessToKill = Value
            End Set
        End Property
        Public Property ProcessToKillCaseSensitive() As Boolean
            Get
                Return bolProcessToKillCaseSensitive
            End Get
            Set(ByVal Value As Boolean)
                bolProcessToKillCaseSensitive = Value
            End Set
        End Property
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Copies all three properties into a fresh instance.
            Dim objNewKillTask As New TaskKillClass
            objNewKillTask.KillType = KillType
            objNewKillTask.ProcessToKill = ProcessToKill
            objNewKillTask.ProcessToKillCaseSensitive = ProcessToKillCaseSensitive
            Return objNewKillTask
        End Function
    End Class

    ''' <summary>
    ''' Like TaskDeleteClass, holds only a JobId and TaskId pair with no defaults.
    ''' </summary>
    <Serializable()> Public Class TaskRunClass
        Private strJobId As String
        Private strTaskId As String
        Public Property JobId() As String
            Get
                Return strJobId
            End Get
            Set(ByVal Value As String)
                strJobId = Value
            End Set
        End Property
        Public Property TaskId() As String
            Get
                Return strTaskId
            End Get
            Set(ByVal Value As String)
                strTaskId = Value
            End Set
        End Property
    End Class
    <Serializable()> Public Class TaskSendKeysClass
        Implements System.ICloneable
        ''' <summary>
        ''' ProcessName is 0 and ApplicationTitle is 1; the field below makes new settings use
        ''' ApplicationTitle instead of the zero value.
        ''' </summary>
        Enum SendKeysT
            ProcessName
            ApplicationTitle
        End Enum
        Private typSendKeysType As SendKeysT = SendKeysT.ApplicationTitle
        Private strAppName As String
        Private strProcessName As String
        Private strKeys As String
        Private bolCaseSensitive As Boolean
        Public Property SendKeysType() As SendKeysT
            Get
                Return typSendKeysType
            End Get
            Set(ByVal Value As SendKeysT)
                typSendKeysType = Value
            End Set
        End Property
        Public Property AppName() As String
            Get
                Return strAppName
            End Get
            Set(ByVal Value As String)
                strAppName = Value
            End Set
        End Property
        Public Property ProcessName() As String
            Get
                Return strProcessName
            End Get
            Set(ByVal Value As String)
                strProcessName = Value
            End Set
        End Property
        Public Property Keys() As String
            Get
                Return strKeys
            End Get
            Set(ByVal Value As String)
                strKeys = Value
            End Set
        End Property
        Public Property CaseSensitive() As Boolean
            Get
                Return bolCaseSensitive
            End Get
            Set(ByVal Value As Boolean)
                bolCaseSensitive = Value
            End Set
        End Property
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Copies all five properties into a fresh instance; each is a string, a Boolean or an
            ' enum.
            Dim objNewSendKeysTask As New TaskSendKeysClass
            objNewSendKeysTask.Keys = Keys
            objNewSendKeysTask.CaseSensitive = CaseSensitive
            objNewSendKeysTask.SendKeysType = SendKeysType
            objNewSendKeysTask.AppName = AppName
            objNewSendKeysTask.ProcessName = ProcessName
            Return objNewSendKeysTask
        End Function
    End Class
    ''' <summary>
    ''' XmlInclude registers SQLParameterClass with XmlSerializer, so objects of that type held in
    ''' Parameters can be written and read back.
    ''' </summary>
    <Serializable(), XmlInclude(GetType(SQLParameterClass))> Public Class TaskSQLClass
        Inherits Definitions.TaskClass
        ''' <summary>
        ''' An enum declared on SQLParameterClass; new settings default to OLEDB.
        ''' </summary>
        Public DriverManager As SQLParameterClass.DriverManagerT = SQLParameterClass.DriverManagerT.OLEDB
        ''' <summary>
        ''' Kept as raw bytes, not text; this class neither encodes nor decodes it.
        ''' </summary>
        Private bytConnectionString() As Byte
        ''' <summary>
        ''' Defaults to System.Data.CommandType.Text, so Command holds command text unless
        ''' CommandType is changed to StoredProcedure or TableDirect.
        ''' </summary>
        Private typCommandType As System.Data.CommandType = System.Data.CommandType.Text
        Private strCommand As String
        ''' <summary>
        ''' An untyped ArrayList; XmlArrayItem tells XmlSerializer to expect each element to be a
        ''' SQLParameterClass. It is shared with any copy made by the inherited CloneType.
        ''' </summary>
        <XmlArrayItem(GetType(SQLParameterClass))> Public Parameters As New ArrayList
        Public Property ConnectionString() As Byte()
            Get
                Return bytConnectionString
            End Get
            Set(ByVal Value() As Byte)
                bytConnectionString = Value
            End Set
        End Property
        Public Property CommandType() As System.Data.CommandType
            Get
                Return typCommandType
            End Get
            Set(ByVal Value As System.Data.CommandType)
                typCommandType = Value
            End Set
        End Property
        Public Property Command() As String
            Get
                Return strCommand
            End Get
            Set(ByVal Value As String)
                strCommand = Value
            End Set
        End Property
    End Class
End Namespace
