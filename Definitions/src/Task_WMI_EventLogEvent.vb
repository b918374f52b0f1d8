' Serializable settings records for watched event sources: a custom WMI query, Windows event log
' entries, file system changes, process starts and stops, registry changes and service status.
' Most of them hold a Machine name that starts as "." and a credential string, and some have an
' Interval that defaults to 60. Every class except FileEventClass copies itself by constructing a
' new instance and copying its settings across, with CloneType wrapping Clone to return the typed
' result. FileEventClass instead uses MemberwiseClone and then replaces its two lists.
' EventLogEventClass also maps its operator enum to the text stored in DescriptionAttribute.
Imports System.Xml.Serialization

Namespace Definitions
    <Serializable()> Public Class CustomEventClass
        Implements System.ICloneable
        Enum OperatorT
            Include
            Ignore
        End Enum
        ''' <summary>
        ''' \root\CIMV2 is the WMI namespace that holds the common Win32 classes, and the Machine
        ''' value "." names the local computer in WMI.
        ''' </summary>
        Private strPath As String = "\root\CIMV2"
        Private strQuery As String
        ''' <summary>
        ''' EventClassName starts as an empty string, while Query starts as Nothing.
        ''' </summary>
        Private strEventClassName As String = String.Empty
        Private strMachine As String = "."
        Private strNetworkCredential As String = String.Empty
        Public Property Path() As String
            Get
                Return strPath
            End Get
            Set(ByVal Value As String)
                strPath = Value
            End Set
        End Property
        Public Property Query() As String
            Get
                Return strQuery
            End Get
            Set(ByVal Value As String)
                strQuery = Value
            End Set
        End Property
        Public Property EventClassName() As String
            Get
                Return strEventClassName
            End Get
            Set(ByVal Value As String)
                strEventClassName = Value
            End Set
        End Property
        Public Property Machine() As String
            Get
                Return strMachine
            End Get
            Set(ByVal Value As String)
                strMachine = Value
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
        Public Function CloneType() As CustomEventClass
            ' CType narrows the Object that Clone returns; Clone always builds a CustomEventClass,
            ' so the cast cannot fail.
            Return CType(Clone(), CustomEventClass)
        End Function
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Copies all five properties, each of them a string, into a fresh instance.
            Dim objNewCustomEvent As New CustomEventClass
            objNewCustomEvent.EventClassName = EventClassName
            objNewCustomEvent.Machine = Machine
            objNewCustomEvent.NetworkCredential = NetworkCredential
            objNewCustomEvent.Path = Path
            objNewCustomEvent.Query = Query
            Return objNewCustomEvent
        End Function
    End Class
    <Serializable()> Public Class EventLogEventClass
        Implements System.ICloneable
        ''' <summary>
        ''' Each member carries a DescriptionAttribute that GetDescription reads: SQLIGNORE gives
        ''' "SQL", SQLAND gives "AND" and SQLOR gives "OR".
        ''' </summary>
        Enum OperatorT
            <System.ComponentModel.DescriptionAttribute("SQL")> _
            SQLIGNORE
            <System.ComponentModel.DescriptionAttribute("AND")> _
            SQLAND
            <System.ComponentModel.DescriptionAttribute("OR")> _
            SQLOR
        End Enum
        ''' <summary>
        ''' Every per-field operator starts as SQLIGNORE.
        ''' </summary>
        Public LogFileOp As OperatorT = OperatorT.SQLIGNORE
        Public EventCodeOp As OperatorT = OperatorT.SQLIGNORE
        Public EventTypeOp As OperatorT = OperatorT.SQLIGNORE
        Public MessageOp As OperatorT = OperatorT.SQLIGNORE
        Public SourceNameOp As OperatorT = OperatorT.SQLIGNORE
        Public CategoryOp As OperatorT = OperatorT.SQLIGNORE
        Public CategoryStringOp As OperatorT = OperatorT.SQLIGNORE
        ''' <summary>
        ''' A System.Diagnostics.EventLogEntryType, with Error as the default.
        ''' </summary>
        Public EventType As EventLogEntryType = EventLogEntryType.Error
        ''' <summary>
        ''' Assigning Nothing to an Integer stores 0, so EventCode and Category both start at 0.
        ''' </summary>
        Private intEventCode As Integer = Nothing
        Private intCategory As Integer = Nothing
        Private strCategoryString As String
        Private strMessage As String
        Private strSourceName As String
        Private strLogFile As String
        Private strMachine As String = "."
        Private strNetworkCredential As String = String.Empty
        ''' <summary>
        ''' Starts at 60; this class does not fix the unit.
        ''' </summary>
        Private intInterval As Integer = 60

        ' Get the description string for the provided enumeration value 
        Public Function GetDescription(ByVal value As OperatorT) As String
            ' Get the member information
            Dim mi As System.Reflection.MemberInfo = value.GetType().GetField(value.ToString)
            ' Get the description attribute
            Dim attributes As System.ComponentModel.DescriptionAttribute() = CType(mi.GetCustomAttributes(GetType(System.ComponentModel.DescriptionAttribute), False), System.ComponentModel.DescriptionAttribute())
            ' The value must be a named member: for a number with no member, such as 5, ToString
            ' gives "5", GetField finds no field and mi is Nothing. For SQLOR the array holds
            ' exactly one attribute, so the result is "OR".
            If attributes.Length > 0 Then
                ' We are only concerned about the first item here 
                Return attributes(0).Description
            Else
                ' Didn't find a description attribute, so just return the value's name 
                Return value.ToString()
            End If
        End Function

        Public Property EventCode() As Integer
            Get
                Return intEventCode
            End Get
            Set(ByVal Value As Integer)
                intEventCode = Value
            End Set
        End Property
        Public Property Category() As Integer
            Get
                Return intCategory
            End Get
            Set(ByVal Value As Integer)
                intCategory = Value
            End Set
        End Property
        Public Property CategoryString() As String
            Get
                Return strCategoryString
            End Get
            Set(ByVal Value As String)
                strCategoryString = Value
            End Set
        End Property
        Public Property Message() As String
            Get
                Return strMessage
            End Get
            Set(ByVal Value As String)
                strMessage = Value
            End Set
        End Property
        Public Property SourceName() As String
            Get
                Return strSourceName
            End Get
            Set(ByVal Value As String)
                strSourceName = Value
            End Set
        End Property
        Public Property LogFile() As String
            Get
                Return strLogFile
            End Get
            Set(ByVal Value As String)
                strLogFile = Value
            End Set
        End Property
        Public Property Machine() As String
            Get
                Return strMachine
            End Get
            Set(ByVal Value As String)
                strMachine = Value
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
        Public Property Interval() As Integer
            Get
                Return intInterval
            End Get
            Set(ByVal Value As Integer)
                intInterval = Value
            End Set
        End Property
        Public Function CloneType() As EventLogEventClass
            ' Clone returns Object, which is narrowed here to EventLogEventClass; Clone always
            ' builds that exact type.
            Return Clone()
        End Function
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Copies all seventeen settings: the eight public fields (seven operators plus
            ' EventType) and the nine properties.
            Dim newEventLogEvent As New EventLogEventClass
            newEventLogEvent.Category = Category
            newEventLogEvent.CategoryOp = CategoryOp
            newEventLogEvent.CategoryString = CategoryString
            newEventLogEvent.CategoryStringOp = CategoryStringOp
            newEventLogEvent.EventCode = EventCode
            newEventLogEvent.EventCodeOp = EventCodeOp
            newEventLogEvent.EventType = EventType
            newEventLogEvent.EventTypeOp = EventTypeOp
            newEventLogEvent.Interval = Interval
            newEventLogEvent.LogFile = LogFile
            newEventLogEvent.LogFileOp = LogFileOp
            newEventLogEvent.Machine = Machine
            newEventLogEvent.Message = Message
            newEventLogEvent.MessageOp = MessageOp
            newEventLogEvent.NetworkCredential = NetworkCredential
            newEventLogEvent.SourceName = SourceName
            newEventLogEvent.SourceNameOp = SourceNameOp
            Return newEventLogEvent
        End Function
        ''' <summary>
        ''' An empty constructor; all defaults come from the field initializers above.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class
    <Serializable()> Public Class FileEventClass
        Private strNetworkCredential As String = ""
        Private strPath As String
        ''' <summary>
        ''' Filter defaults to *.*, while Path starts as Nothing and IncludeSubdirectories as False.
        ''' </summary>
        Private strFilter As String = "*.*"
        Private bolIncludeSubdirectories As Boolean
        ''' <summary>
        ''' Untyped ArrayLists that start empty; XmlArrayItem tells XmlSerializer that their
        ''' elements are System.IO.NotifyFilters and WatcherChangeTypes values.
        ''' </summary>
        <XmlArrayItem(GetType(System.IO.NotifyFilters))> Public NotifyFilters As New ArrayList
        <XmlArrayItem(GetType(System.IO.WatcherChangeTypes))> Public ChangeTypes As New ArrayList

        Public Property NetworkCredential() As String
            Get
                Return strNetworkCredential
            End Get
            Set(ByVal Value As String)
                strNetworkCredential = Value
            End Set
        End Property

        Public Property Path() As String
            Get
                Return strPath
            End Get
            Set(ByVal Value As String)
                strPath = Value
            End Set
        End Property

        Public Property Filter() As String
            Get
                Return strFilter
            End Get
            Set(ByVal Value As String)
                strFilter = Value
            End Set
        End Property

        Public Property IncludeSubdirectories() As Boolean
            Get
                Return bolIncludeSubdirectories
            End Get
            Set(ByVal Value As Boolean)
                bolIncludeSubdirectories = Value
            End Set
        End Property
        ''' <summary>
        ''' A memberwise copy that then gets NotifyFilters and ChangeTypes lists of its own.
        ''' </summary>
        Public Function CloneType() As FileEventClass
            Dim copy As FileEventClass = MemberwiseClone()
            ' ArrayList.Clone is shallow, but the elements are boxed enum values, so the copy's
            ' lists can gain or lose items without touching the original's.
            copy.NotifyFilters = NotifyFilters.Clone
            copy.ChangeTypes = ChangeTypes.Clone
            Return copy
        End Function
    End Class
    <Serializable()> Public Class ProcessEventClass
        Implements System.ICloneable
        Enum WatchT
            ProcessStart
            ProcessStop
        End Enum
        Private strProcessName As String = String.Empty
        ''' <summary>
        ''' New settings watch for process starts, on machine ".", with an Interval of 60.
        ''' </summary>
        Public WatchType As WatchT = WatchT.ProcessStart
        Private strMachine As String = "."
        Private strNetworkCredential As String = String.Empty
        Private intInterval As Integer = 60
        Public Property ProcessName() As String
            Get
                Return strProcessName
            End Get
            Set(ByVal Value As String)
                strProcessName = Value
            End Set
        End Property
        Public Property Machine() As String
            Get
                Return strMachine
            End Get
            Set(ByVal Value As String)
                strMachine = Value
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
        Public Property Interval() As Integer
            Get
                Return intInterval
            End Get
            Set(ByVal Value As Integer)
                intInterval = Value
            End Set
        End Property
        Public Function CloneType() As ProcessEventClass
            Return Clone()
        End Function
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Copies all five settings, including the public WatchType field, into a fresh
            ' instance.
            Dim newEventProcessEvent As New ProcessEventClass
            newEventProcessEvent.Interval = Interval
            newEventProcessEvent.Machine = Machine
            newEventProcessEvent.NetworkCredential = NetworkCredential
            newEventProcessEvent.ProcessName = ProcessName
            newEventProcessEvent.WatchType = WatchType
            Return newEventProcessEvent
        End Function
    End Class
    <Serializable()> Public Class RegistryEventClass
        Implements System.ICloneable
        ''' <summary>
        ''' The names of the five registry root keys, numbered 0 to 4, so a HiveType that was never
        ''' set is HKEY_CLASSES_ROOT.
        ''' </summary>
        Enum HiveT
            HKEY_CLASSES_ROOT
            HKEY_CURRENT_USER
            HKEY_LOCAL_MACHINE
            HKEY_USERS
            HKEY_CURRENT_CONFIG
        End Enum
        ''' <summary>
        ''' Numbered 0 to 2, so a RegistryChangeType that was never set is RegistryKeyChange.
        ''' </summary>
        Enum RegistryChangeT
            RegistryKeyChange
            RegistryTreeChange
            RegistryValueChange
        End Enum
        Private strKeyPath As String
        Private strValueName As String
        Public HiveType As HiveT
        Public RegistryChangeType As RegistryChangeT
        Private strMachine As String = "."
        Private strNetworkCredential As String = String.Empty
        Public Property KeyPath() As String
            Get
                Return strKeyPath
            End Get
            Set(ByVal Value As String)
                strKeyPath = Value
            End Set
        End Property
        ''' <summary>
        ''' This property, named Value, is backed by strValueName. Inside its setter, Value refers
        ''' to the parameter, while in Clone it refers to the property.
        ''' </summary>
        Public Property Value() As String
            Get
                Return strValueName
            End Get
            Set(ByVal Value As String)
                strValueName = Value
            End Set
        End Property
        Public Property Machine() As String
            Get
                Return strMachine
            End Get
            Set(ByVal Value As String)
                strMachine = Value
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
        Public Function CloneType() As RegistryEventClass
            Return Clone()
        End Function
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Copies all six settings, including the two public enum fields HiveType and
            ' RegistryChangeType.
            Dim newRegistryEvent As New RegistryEventClass
            newRegistryEvent.HiveType = HiveType
            newRegistryEvent.KeyPath = KeyPath
            newRegistryEvent.Machine = Machine
            newRegistryEvent.NetworkCredential = NetworkCredential
            newRegistryEvent.RegistryChangeType = RegistryChangeType
            newRegistryEvent.Value = Value
            Return newRegistryEvent
        End Function
    End Class
    <Serializable()> Public Class ServiceEventClass
        Implements System.ICloneable
        Private strMachine As String
        Private strNetworkCredential As String = String.Empty
        Private intInterval As Integer = 60
        Private strServiceName As String
        ''' <summary>
        ''' XmlArrayItem marks the elements as System.ServiceProcess.ServiceControllerStatus values
        ''' for XmlSerializer; the list starts empty.
        ''' </summary>
        <XmlArrayItem(GetType(System.ServiceProcess.ServiceControllerStatus))> Public ServiceStatusArray As New ArrayList
        Public Property Machine() As String
            Get
                Return strMachine
            End Get
            Set(ByVal Value As String)
                strMachine = Value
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
        Public Property Interval() As Integer
            Get
                Return intInterval
            End Get
            Set(ByVal Value As Integer)
                intInterval = Value
            End Set
        End Property
        Public Property ServiceName() As String
            Get
                Return strServiceName
            End Get
            Set(ByVal Value As String)
                strServiceName = Value
            End Set
        End Property
        Public Sub New()
            MyBase.New()
            ' Machine is set here rather than in a field initializer, with the same effect: every
            ' new instance, including the one Clone builds before it overwrites Machine, starts
            ' with ".".
            strMachine = "."
        End Sub
        Public Function CloneType() As ServiceEventClass
            ' Clone always builds a ServiceEventClass, so the implicit narrowing from Object
            ' cannot fail.
            Return Clone()
        End Function
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim newServiceEvent As New ServiceEventClass
            ' Copies the four scalar settings; the status list gets its own treatment below.
            newServiceEvent.Interval = Interval
            newServiceEvent.Machine = Machine
            newServiceEvent.NetworkCredential = NetworkCredential
            newServiceEvent.ServiceName = ServiceName
            ' The copy gets a list of its own; the elements are enum values.
            newServiceEvent.ServiceStatusArray = ServiceStatusArray.Clone
            Return newServiceEvent
        End Function
    End Class
End Namespace
