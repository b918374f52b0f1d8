' Defines the serializable, cloneable settings objects that describe when a job's trigger fires,
' plus an interface for event watchers and a small state holder. TriggerClass carries identity,
' activity, expiration and time-out settings, and uses TriggerType to choose between an EventClass
' in TEvent and a TimeClass in TTime. EventClass works like a tagged union: EventType names the
' relevant kind, SetToSomething allocates every sub-object, and SetToNothing then clears all but
' the matching one. TimeClass only stores a schedule and evaluates nothing; it has interval
' settings plus, for each time unit, an All flag, a Between range and an array of selected values.
' Each Clone builds a fresh instance and copies fields, cloning arrays and routing nested objects
' through their own CloneType so the copy does not share them.
Option Explicit On
Option Strict On

Namespace Definitions

    ''' <summary>
    ''' The members take no parameters and return nothing, so each implementation must keep whatever
    ''' job and trigger data it needs in its own fields.
    ''' </summary>
    Public Interface IEventProcess

        ''' <summary>
        ''' The interface imposes no call order, and it has no documentation comment to describe
        ''' what Init must prepare.
        ''' </summary>
        Sub Init()

        ''' <summary>
        ''' Function that tries to fire a trigger for this task, with the relevant information.
        ''' </summary>
        Sub FireTrigger()

        ''' <summary>
        ''' Function that Starts the Event
        ''' </summary>
        Sub StartWatcher()

        ''' <summary>
        ''' Function that ends the event
        ''' </summary>
        Sub EndWatcher()

    End Interface

    ''' <summary>
    ''' Holds a job identifier and two independent flags; nothing in the class stops both flags from
    ''' being False or both from being True.
    ''' </summary>
    <Serializable()> Public Class VisualCronEventClass
        Implements ICloneable

        ''' <summary>
        ''' Initialized so JobId is not Nothing on a new instance, unlike TriggerClass.JobId, which
        ''' starts as Nothing.
        ''' </summary>
        Private strJobId As String = ""
        Public Property JobId() As String
            Get
                Return (strJobId)
            End Get
            Set(ByVal Value As String)
                strJobId = Value
            End Set
        End Property

        ''' <summary>
        ''' Both flags start False because they have no initializer.
        ''' </summary>
        Private bolWhenStarted As Boolean
        Public Property WhenStarted() As Boolean
            Get
                Return (bolWhenStarted)
            End Get
            Set(ByVal Value As Boolean)
                bolWhenStarted = Value
            End Set
        End Property

        Private bolWhenCompleted As Boolean
        Public Property WhenCompleted() As Boolean
            Get
                Return (bolWhenCompleted)
            End Get
            Set(ByVal Value As Boolean)
                bolWhenCompleted = Value
            End Set
        End Property

        ''' <summary>
        ''' This is a typed wrapper over Clone, and the DirectCast cannot fail because Clone always
        ''' builds a VisualCronEventClass.
        ''' </summary>
        Public Function CloneType() As VisualCronEventClass
            Return (DirectCast(Clone, VisualCronEventClass))
        End Function

        ''' <summary>
        ''' Clone method used to perform deep copy of Visualcron Event object
        ''' </summary>
        ''' <returns>Cloned object</returns>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            ' All three members are a string and two Booleans, and .NET strings are immutable, so
            ' plain assignment yields a fully independent copy.
            Dim copy As New VisualCronEventClass()

            copy.JobId = JobId
            copy.WhenStarted = WhenStarted
            copy.WhenCompleted = WhenCompleted

            Return (copy)

        End Function

    End Class

    ''' <summary>
    ''' EventType decides which one of the seven sub-object fields is meaningful; the others may be
    ''' Nothing or leftover instances until SetToNothing clears them.
    ''' </summary>
    <Serializable()> Public Class EventClass
        Implements ICloneable

        ''' <summary>
        ''' Defaults to 1, and the setter stores any integer, including zero or negative values,
        ''' without checking.
        ''' </summary>
        Private intTimesUntilExecute As Integer = 1
        Public Property TimesUntilExecute() As Integer
            Get
                Return (intTimesUntilExecute)
            End Get
            Set(ByVal Value As Integer)
                intTimesUntilExecute = Value
            End Set
        End Property


        ''' <summary>
        ''' Because an enum field defaults to 0, an EventClass whose type was never assigned reports
        ''' VisualCron.
        ''' </summary>
        Public EventType As EventTy
        ''' <summary>
        ''' All sub-object fields start as Nothing, which is why Clone checks each one before
        ''' copying.
        ''' </summary>
        Public VisualCronEvent As VisualCronEventClass
        Public EventLog As EventLogEventClass
        Public FileEvent As FileEventClass
        Public ProcessEvent As ProcessEventClass
        Public RegistryEvent As RegistryEventClass
        Public ServiceEvent As ServiceEventClass
        Public CustomEvent As CustomEventClass


        ''' <summary>
        ''' The values are fixed explicitly, and 0 is VisualCron, so that is the kind a
        ''' default-initialized field selects.
        ''' </summary>
        Public Enum EventTy
            VisualCron = 0
            File = 1
            Process = 2
            Service = 3
            Registry = 4
            EventLog = 5
            Custom = 6
        End Enum

        ''' <summary>
        ''' This is a typed wrapper over Clone, and the cast always succeeds.
        ''' </summary>
        Public Function CloneType() As EventClass
            Return (DirectCast(Clone, EventClass))
        End Function

        ''' <summary>
        ''' Clone method used to perform deep copy of Event object
        ''' </summary>
        ''' <returns>Cloned object</returns>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            ' TimesUntilExecute and EventType are value types, so they copy by assignment;
            ' sub-objects are copied through their own CloneType, so the copy does not share them
            ' with the source.
            Dim copy As New EventClass()

            copy.TimesUntilExecute = TimesUntilExecute
            copy.EventType = EventType
            ' Each Nothing check keeps an absent sub-object absent in the copy, so a pruned
            ' EventClass clones into an equally pruned one instead of throwing.
            If Not VisualCronEvent Is Nothing Then copy.VisualCronEvent = VisualCronEvent.CloneType()
            If Not EventLog Is Nothing Then copy.EventLog = EventLog.CloneType()
            If Not FileEvent Is Nothing Then copy.FileEvent = FileEvent.CloneType()
            If Not ProcessEvent Is Nothing Then copy.ProcessEvent = ProcessEvent.CloneType()
            If Not RegistryEvent Is Nothing Then copy.RegistryEvent = RegistryEvent.CloneType()
            If Not ServiceEvent Is Nothing Then copy.ServiceEvent = ServiceEvent.CloneType()
            If Not CustomEvent Is Nothing Then copy.CustomEvent = CustomEvent.CloneType()
            Return (copy)

        End Function

        ''' <summary>
        ''' Replaces every sub-object with a fresh default instance and discards any existing
        ''' settings. For example, with EventType = File, calling SetToSomething and then
        ''' SetToNothing leaves only FileEvent non-null, holding default values.
        ''' </summary>
        Public Sub SetToSomething()
            VisualCronEvent = New VisualCronEventClass()
            EventLog = New EventLogEventClass()
            FileEvent = New FileEventClass()
            ProcessEvent = New ProcessEventClass()
            RegistryEvent = New RegistryEventClass()
            ServiceEvent = New ServiceEventClass()
            CustomEvent = New CustomEventClass()
        End Sub

        ''' <summary>
        ''' Clears every sub-object except the one that matches EventType, but never creates the
        ''' matching one, so it stays Nothing unless it was assigned earlier. An EventType value
        ''' outside the enum matches no Case, and nothing is cleared.
        ''' </summary>
        Public Sub SetToNothing()
            Select Case EventType
                Case EventClass.EventTy.Custom
                    VisualCronEvent = Nothing
                    EventLog = Nothing
                    FileEvent = Nothing
                    ProcessEvent = Nothing
                    RegistryEvent = Nothing
                    ServiceEvent = Nothing
                Case EventClass.EventTy.EventLog
                    VisualCronEvent = Nothing
                    FileEvent = Nothing
                    ProcessEvent = Nothing
                    RegistryEvent = Nothing
                    ServiceEvent = Nothing
                    CustomEvent = Nothing
                Case EventClass.EventTy.File
                    VisualCronEvent = Nothing
                    EventLog = Nothing
                    ProcessEvent = Nothing
                    RegistryEvent = Nothing
                    ServiceEvent = Nothing
                    CustomEvent = Nothing
                Case EventClass.EventTy.Process

                    VisualCronEvent = Nothing
                    EventLog = Nothing
                    FileEvent = Nothing
                    RegistryEvent = Nothing
                    ServiceEvent = Nothing
                    CustomEvent = Nothing
                Case EventClass.EventTy.Registry

                    VisualCronEvent = Nothing
                    EventLog = Nothing
                    FileEvent = Nothing
                    ProcessEvent = Nothing
                    ServiceEvent = Nothing
                    CustomEvent = Nothing
                Case EventClass.EventTy.Service

                    VisualCronEvent = Nothing
                    EventLog = Nothing
                    FileEvent = Nothing
                    ProcessEvent = Nothing
                    RegistryEvent = Nothing
                    CustomEvent = Nothing
                ' This branch keeps VisualCronEvent, and it is also the path taken when EventType
                ' was never set, because its default value is 0.
                Case EventClass.EventTy.VisualCron
                    EventLog = Nothing
                    FileEvent = Nothing
                    ProcessEvent = Nothing
                    RegistryEvent = Nothing
                    ServiceEvent = Nothing
                    CustomEvent = Nothing
            End Select
        End Sub

    End Class

    ''' <summary>
    ''' Stores a schedule definition. TimeTriggerType chooses Custom or Interval, interval settings
    ''' sit in IntervalType, IntervalValue and two mask arrays, and each unit from year to second
    ''' has an All flag, an IsBetween flag with Start and Stop bounds, and an array of individually
    ''' selected values.
    ''' </summary>
    <Serializable()> Public Class TimeClass
        Implements ICloneable

        ''' <summary>
        ''' The constructor sets each of these public fields except InitDate, so a new instance
        ''' always shows the same defaults.
        ''' </summary>
        Public TimeTriggerType As TimeTriggerT
        Public IntervalType As IntervalT
        Public SpecificType As SpecificT
        Public FirstLastType As FirstLastT
        ''' <summary>
        ''' No range check is applied: zero or a negative value is stored as given, and the
        ''' constructor starts it at 1.
        ''' </summary>
        Public IntervalValue As Integer
        Public FirstLastWeekDay As DayOfWeek
        ''' <summary>
        ''' The constructor never assigns InitDate, so it holds Date.MinValue until a caller sets
        ''' it.
        ''' </summary>
        Public InitDate As Date

        ''' <summary>
        ''' Exposed only through DateNextExecution; it holds Date.MinValue until a value is
        ''' assigned.
        ''' </summary>
        Dim dteNextRun As DateTime

        ''' <summary>
        ''' In Visual Basic the bound is the upper index, so (30) yields 31 elements, indices 0 to
        ''' 30.
        ''' </summary>
        Dim bolIntervalDays(30) As Boolean
        ''' <summary>
        ''' Seven elements, indices 0 to 6, which is the same count as the DayOfWeek values.
        ''' </summary>
        Dim bolIntervalWeekDays(6) As Boolean


        Public Enum TimeTriggerT
            Custom = 0
            Interval = 1
        End Enum

        Public Enum IntervalT
            Daily = 0
            Hourly = 1
            Minutely = 2
            Secondly = 3
            SpecificDaysOfTheWeek = 4
            SpecificDaysOfTheMonth = 5
        End Enum

        Public Enum SpecificT
            Days = 0
            LastDayOfTheMonth = 1
            LastWorkDayOfTheMonth = 2
            FirstLastWeekDay = 3
        End Enum

        Public Enum FirstLastT
            First = 0
            Second = 1
            Third = 2
            Fourth = 3
            Last = 4
        End Enum

        ''' <summary>
        ''' AllYears, AllMonths, AllDays, AllHours and AllMinutes start True, while AllSeconds has
        ''' no initializer and starts False.
        ''' </summary>
        Private bolAllYears As Boolean = True
        Private bolYearIsBetween As Boolean
        Private intYearBetweenStart As Integer
        Private intYearBetweenStop As Integer
        ''' <summary>
        ''' An Integer array of 20 slots (indices 0 to 19) rather than flags, so the years are
        ''' listed by value, and unused slots stay 0.
        ''' </summary>
        Private intYears(19) As Integer
        Private bolAllMonths As Boolean = True
        Private bolMonthIsBetween As Boolean
        Private intMonthBetweenStart As Integer
        Private intMonthBetweenStop As Integer
        ''' <summary>
        ''' Twelve flags, indices 0 to 11.
        ''' </summary>
        Private bolMonths(11) As Boolean
        Private bolAllDays As Boolean = True
        Private bolDayType As Boolean
        Private bolDayIsBetween As Boolean
        Private intDayBetweenStart As Integer
        Private intDayBetweenStop As Integer
        ''' <summary>
        ''' 31 flags, indices 0 to 30.
        ''' </summary>
        Private bolDays(30) As Boolean
        Private bolWeekDays(6) As Boolean
        Private bolAllHours As Boolean = True
        Private bolHourIsBetween As Boolean
        Private intHourBetweenStart As Integer
        Private intHourBetweenStop As Integer
        ''' <summary>
        ''' 24 flags, indices 0 to 23; the minute and second arrays below each have 60, indices 0 to
        ''' 59.
        ''' </summary>
        Private bolHours(23) As Boolean
        Private bolAllMinutes As Boolean = True
        Private bolMinuteIsBetween As Boolean
        Private intMinuteBetweenStart As Integer
        Private intMinuteBetweenStop As Integer
        Private bolMinutes(59) As Boolean
        ''' <summary>
        ''' Because this starts False while the constructor sets only bolSeconds(0), a new instance
        ''' selects second 0 alone.
        ''' </summary>
        Private bolAllSeconds As Boolean
        Private bolSeconds(59) As Boolean
        Private bolSecondIsBetween As Boolean
        Private intSecondBetweenStart As Integer
        Private intSecondBetweenStop As Integer

        ''' <summary>
        ''' Like every array property here, the getter hands out the live array and the setter keeps
        ''' the caller's reference, so outside changes alter this instance; arrays of any length are
        ''' accepted.
        ''' </summary>
        Public Property IntervalDays() As Boolean()
            Get
                Return (bolIntervalDays)
            End Get
            Set(ByVal Value As Boolean())
                bolIntervalDays = Value
            End Set
        End Property

        Public Property IntervalWeekDays() As Boolean()
            Get
                Return (bolIntervalWeekDays)
            End Get
            Set(ByVal Value As Boolean())
                bolIntervalWeekDays = Value
            End Set
        End Property

        Public Property AllYears() As Boolean
            Get
                Return (bolAllYears)
            End Get
            Set(ByVal Value As Boolean)
                bolAllYears = Value
            End Set
        End Property

        Public Property YearIsBetween() As Boolean
            Get
                Return (bolYearIsBetween)
            End Get
            Set(ByVal Value As Boolean)
                bolYearIsBetween = Value
            End Set
        End Property

        Public Property AllMonths() As Boolean
            Get
                Return (bolAllMonths)
            End Get
            Set(ByVal Value As Boolean)
                bolAllMonths = Value
            End Set
        End Property


        Public Property YearBetweenStart() As Integer
            Get
                Return (intYearBetweenStart)
            End Get
            Set(ByVal Value As Integer)
                intYearBetweenStart = Value
            End Set
        End Property

        Public Property YearBetweenStop() As Integer
            Get
                Return (intYearBetweenStop)
            End Get
            Set(ByVal Value As Integer)
                intYearBetweenStop = Value
            End Set
        End Property

        ''' <summary>
        ''' Clone calls Clone on each array property with no Nothing check, so all of them must be
        ''' non-null whenever a copy is made.
        ''' </summary>
        Public Property Years() As Integer()
            Get
                Return (intYears)
            End Get
            Set(ByVal Value As Integer())
                intYears = Value
            End Set
        End Property

        Public Property MonthsIsBetween() As Boolean
            Get
                Return (bolMonthIsBetween)
            End Get
            Set(ByVal Value As Boolean)
                bolMonthIsBetween = Value
            End Set
        End Property

        Public Property MonthBetweenStart() As Integer
            Get
                Return (intMonthBetweenStart)
            End Get
            Set(ByVal Value As Integer)
                intMonthBetweenStart = Value
            End Set
        End Property

        Public Property MonthBetweenStop() As Integer
            Get
                Return (intMonthBetweenStop)
            End Get
            Set(ByVal Value As Integer)
                intMonthBetweenStop = Value
            End Set
        End Property

        Public Property Months() As Boolean()
            Get
                Return (bolMonths)
            End Get
            Set(ByVal Value As Boolean())
                bolMonths = Value
            End Set
        End Property

        Public Property AllDays() As Boolean
            Get
                Return (bolAllDays)
            End Get
            Set(ByVal Value As Boolean)
                bolAllDays = Value
            End Set
        End Property


        Public Property DayType() As Boolean
            Get
                Return (bolDayType)
            End Get
            Set(ByVal Value As Boolean)
                bolDayType = Value
            End Set
        End Property

        Public Property DaysIsBetween() As Boolean
            Get
                Return (bolDayIsBetween)
            End Get
            Set(ByVal Value As Boolean)
                bolDayIsBetween = Value
            End Set
        End Property

        Public Property DayBetweenStart() As Integer
            Get
                Return (intDayBetweenStart)
            End Get
            Set(ByVal Value As Integer)
                intDayBetweenStart = Value
            End Set
        End Property

        Public Property DayBetweenStop() As Integer
            Get
                Return (intDayBetweenStop)
            End Get
            Set(ByVal Value As Integer)
                intDayBetweenStop = Value
            End Set
        End Property

        Public Property Days() As Boolean()
            Get
                Return (bolDays)
            End Get
            Set(ByVal Value As Boolean())
                bolDays = Value
            End Set
        End Property

        Public Property AllHours() As Boolean
            Get
                Return (bolAllHours)
            End Get
            Set(ByVal Value As Boolean)
                bolAllHours = Value
            End Set
        End Property


        Public Property HoursIsBetween() As Boolean
            Get
                Return (bolHourIsBetween)
            End Get
            Set(ByVal Value As Boolean)
                bolHourIsBetween = Value
            End Set
        End Property

        Public Property HourBetweenStart() As Integer
            Get
                Return (intHourBetweenStart)
            End Get
            Set(ByVal Value As Integer)
                intHourBetweenStart = Value
            End Set
        End Property

        Public Property HourBetweenStop() As Integer
            Get
                Return (intHourBetweenStop)
            End Get
            Set(ByVal Value As Integer)
                intHourBetweenStop = Value
            End Set
        End Property

        Public Property Hours() As Boolean()
            Get
                Return (bolHours)
            End Get
            Set(ByVal Value As Boolean())
                bolHours = Value
            End Set
        End Property

        Public Property AllMinutes() As Boolean
            Get
                Return (bolAllMinutes)
            End Get
            Set(ByVal Value As Boolean)
                bolAllMinutes = Value
            End Set
        End Property

        Public Property MinutesIsBetween() As Boolean
            Get
                Return (bolMinuteIsBetween)
            End Get
            Set(ByVal Value As Boolean)
                bolMinuteIsBetween = Value
            End Set
        End Property

        Public Property MinuteBetweenStart() As Integer
            Get
                Return (intMinuteBetweenStart)
            End Get
            Set(ByVal Value As Integer)
                intMinuteBetweenStart = Value
            End Set
        End Property

        Public Property MinuteBetweenStop() As Integer
            Get
                Return (intMinuteBetweenStop)
            End Get
            Set(ByVal Value As Integer)
                intMinuteBetweenStop = Value
            End Set
        End Property

        Public Property Minutes() As Boolean()
            Get
                Return (bolMinutes)
            End Get
            Set(ByVal Value As Boolean())
                bolMinutes = Value
            End Set
        End Property

        Public Property AllSeconds() As Boolean
            Get
                Return (bolAllSeconds)
            End Get
            Set(ByVal Value As Boolean)
                bolAllSeconds = Value
            End Set
        End Property


        Public Property Seconds() As Boolean()
            Get
                Return (bolSeconds)
            End Get
            Set(ByVal Value As Boolean())
                bolSeconds = Value
            End Set
        End Property

        Public Property SecondsIsBetween() As Boolean
            Get
                Return (bolSecondIsBetween)
            End Get
            Set(ByVal Value As Boolean)
                bolSecondIsBetween = Value
            End Set
        End Property

        Public Property SecondBetweenStart() As Integer
            Get
                Return (intSecondBetweenStart)
            End Get
            Set(ByVal Value As Integer)
                intSecondBetweenStart = Value
            End Set
        End Property

        Public Property SecondBetweenStop() As Integer
            Get
                Return (intSecondBetweenStop)
            End Get
            Set(ByVal Value As Integer)
                intSecondBetweenStop = Value
            End Set
        End Property

        ''' <summary>
        ''' Property used to store when the next time a certain task will execute
        ''' </summary>
        ''' <value>Date of when the next execution will take place</value>
        ''' <returns>Date of when the next execution will take place</returns>
        Public Property DateNextExecution() As Date
            Get
                Return dteNextRun
            End Get
            Set(ByVal Value As Date)
                dteNextRun = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor for the time trigger class
        ''' </summary>
        Public Sub New()
            ' These fields are enums and a Date, so without these assignments they would default
            ' to the first member of each enum, or to Sunday for DayOfWeek; here Interval, Monday
            ' and a step of 1 are chosen instead.
            TimeTriggerType = TimeTriggerT.Interval
            IntervalType = IntervalT.Daily
            SpecificType = SpecificT.Days
            FirstLastType = FirstLastT.First
            IntervalValue = 1
            FirstLastWeekDay = DayOfWeek.Monday

            ' The ReDim calls replace the arrays created by the field declarations with new arrays
            ' of the same size, all False or 0; the IntervalDays and IntervalWeekDays arrays are
            ' left as declared.
            ReDim intYears(19)
            ReDim bolMonths(11)
            ReDim bolDays(30)
            ReDim bolWeekDays(6)
            ReDim bolHours(23)
            ReDim bolMinutes(59)
            ReDim bolSeconds(59)
            ' Together with AllSeconds starting False, this is the only second flagged on a fresh
            ' instance.
            bolSeconds(0) = True
        End Sub


        ''' <summary>
        ''' This is a typed wrapper over Clone, and the cast always succeeds.
        ''' </summary>
        Public Function CloneType() As TimeClass
            Return (DirectCast(Clone, TimeClass))
        End Function

        ''' <summary>
        ''' Clone method used to perform deep copy of TimeClass object
        ''' </summary>
        ''' <returns>Cloned object</returns>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            ' Starts from a constructed instance, so its freshly allocated arrays and defaults are
            ' then overwritten field by field from the source.
            Dim copy As New TimeClass()

            copy.TimeTriggerType = TimeTriggerType
            copy.IntervalType = IntervalType
            copy.SpecificType = SpecificType
            copy.FirstLastType = FirstLastType
            copy.IntervalValue = IntervalValue
            copy.FirstLastWeekDay = FirstLastWeekDay
            copy.InitDate = InitDate
            ' Array.Clone is shallow, but Boolean and Integer elements are value types, so each
            ' copied array is independent; it keeps the source array's length even if a caller
            ' stored a non-standard size.
            copy.IntervalDays = DirectCast(IntervalDays.Clone, Boolean())
            copy.IntervalWeekDays = DirectCast(IntervalWeekDays.Clone, Boolean())
            copy.AllDays = AllDays
            copy.AllHours = AllHours
            copy.AllMinutes = AllMinutes
            copy.AllMonths = AllMonths
            copy.AllSeconds = AllSeconds
            copy.AllYears = AllYears
            copy.DayBetweenStart = DayBetweenStart
            copy.DayBetweenStop = DayBetweenStop
            copy.DateNextExecution = DateNextExecution
            copy.Days = DirectCast(Days.Clone, Boolean())
            copy.DaysIsBetween = DaysIsBetween
            copy.DayType = DayType
            copy.HourBetweenStart = HourBetweenStart
            copy.HourBetweenStop = HourBetweenStop
            copy.Hours = DirectCast(Hours.Clone, Boolean())
            copy.HoursIsBetween = HoursIsBetween
            copy.MinuteBetweenStart = MinuteBetweenStart
            copy.MinuteBetweenStop = MinuteBetweenStop
            copy.Minutes = DirectCast(Minutes.Clone, Boolean())
            copy.MinutesIsBetween = MinutesIsBetween
            copy.MonthBetweenStart = MonthBetweenStart
            copy.MonthBetweenStop = MonthBetweenStop
            copy.Months = DirectCast(Months.Clone, Boolean())
            copy.MonthsIsBetween = MonthsIsBetween
            copy.SecondBetweenStart = SecondBetweenStart
            copy.SecondBetweenStop = SecondBetweenStop
            copy.Seconds = DirectCast(Seconds.Clone, Boolean())
            copy.SecondsIsBetween = SecondsIsBetween
            copy.YearBetweenStart = YearBetweenStart
            copy.YearBetweenStop = YearBetweenStop
            copy.YearIsBetween = YearIsBetween
            copy.Years = DirectCast(Years.Clone, Integer())
            Return (copy)

        End Function

    End Class

    ''' <summary>
    ''' TriggerType selects which of TEvent or TTime applies, and the other may remain Nothing. The
    ''' remaining members are identity, activity, expiration and time-out settings.
    ''' </summary>
    <Serializable()> Public Class TriggerClass
        Implements ICloneable

        ''' <summary>
        ''' Each new instance generates a new GUID string, but Clone overwrites it, so a clone keeps
        ''' the original's Id.
        ''' </summary>
        Private strId As String = System.Guid.NewGuid.ToString()
        Public Property Id() As String
            Get
                Return (strId)
            End Get
            Set(ByVal Value As String)
                strId = Value
            End Set
        End Property

        ''' <summary>
        ''' No initializer, so JobId is Nothing until it is assigned.
        ''' </summary>
        Private strJobId As String
        Public Property JobId() As String
            Get
                Return (strJobId)
            End Get
            Set(ByVal Value As String)
                strJobId = Value
            End Set
        End Property

        Private strDescription As String
        Public Property Description() As String
            Get
                Return (strDescription)
            End Get
            Set(ByVal Value As String)
                strDescription = Value
            End Set
        End Property

        ''' <summary>
        ''' A trigger starts active.
        ''' </summary>
        Private bolActive As Boolean = True
        Public Property Active() As Boolean
            Get
                Return (bolActive)
            End Get
            Set(ByVal Value As Boolean)
                bolActive = Value
            End Set
        End Property

        ''' <summary>
        ''' Captured from the local clock when the object is constructed; Clone replaces it with the
        ''' source's value, so a clone keeps the original's time.
        ''' </summary>
        Private dteFirstRun As Date = Date.Now
        Public Property FirstRun() As Date
            Get
                Return (dteFirstRun)
            End Get
            Set(ByVal Value As Date)
                dteFirstRun = Value
            End Set
        End Property

        ''' <summary>
        ''' Also defaults to the construction time, while bolExpirationEnabled starts False.
        ''' </summary>
        Private dteExpirationDate As Date = Date.Now
        Private bolExpirationEnabled As Boolean
        Public Property ExpirationEnabled() As Boolean
            Get
                Return bolExpirationEnabled
            End Get
            Set(ByVal Value As Boolean)
                bolExpirationEnabled = Value
            End Set
        End Property
        Public Property ExpirationDate() As Date
            Get
                Return (dteExpirationDate)
            End Get
            Set(ByVal Value As Date)
                dteExpirationDate = Value
            End Set
        End Property

        ' ----------------------- Start Expiration Variables -----------------------
        Public ExpireActionType As ExpireActionT = ExpireActionT.Delete

        ''' <summary>
        ''' The field above defaults to Delete, not to Inactivate, which has the value 0.
        ''' </summary>
        Public Enum ExpireActionT
            Inactivate = 0
            Delete = 1
        End Enum
        ''' <summary>
        ''' Defaults to date-based expiry, while TimesUntilExpire, which defaults to 1, holds the
        ''' count for the Times mode.
        ''' </summary>
        Public ExpireType As ExpireT = ExpireT.DateTime

        Public Enum ExpireT
            Times = 0
            DateTime = 1
        End Enum

        ' Expiration By Times
        Private intTimesUntilExpire As Integer = 1
        ''' <summary>
        ''' Stored without validation, so zero or a negative count is accepted.
        ''' </summary>
        Public Property TimesUntilExpire() As Integer
            Get
                Return (intTimesUntilExpire)
            End Get
            Set(ByVal Value As Integer)
                intTimesUntilExpire = Value
            End Set
        End Property

        ' ----------------------- End Expiration Variables -----------------------

        ' ----------------------- Start TimeOut Variables -----------------------

        Private bolUseTimeOut As Boolean = False
        ''' <summary>
        ''' The constructor assigns the same Date.MaxValue again, so the time-out moment starts at
        ''' the latest representable date.
        ''' </summary>
        Private dteTimeOutTime As Date = DateTime.MaxValue
        ''' <summary>
        ''' The three parts are stored separately and never normalized; for example, 0 hours, 90
        ''' minutes and 0 seconds stays exactly that and is not turned into 1 hour 30 minutes.
        ''' </summary>
        Private intTimeOutHours As Integer
        Private intTimeOutMinutes As Integer
        Private intTimeOutSeconds As Integer

        Public Property UseTimeOut() As Boolean
            Get
                Return (bolUseTimeOut)
            End Get
            Set(ByVal Value As Boolean)
                bolUseTimeOut = Value
            End Set
        End Property

        Public Property TimeOutHours() As Integer
            Get
                Return (intTimeOutHours)
            End Get
            Set(ByVal Value As Integer)
                intTimeOutHours = Value
            End Set
        End Property

        Public Property TimeOutMinutes() As Integer
            Get
                Return (intTimeOutMinutes)
            End Get
            Set(ByVal Value As Integer)
                intTimeOutMinutes = Value
            End Set
        End Property

        Public Property TimeOutSeconds() As Integer
            Get
                Return (intTimeOutSeconds)
            End Get
            Set(ByVal Value As Integer)
                intTimeOutSeconds = Value
            End Set
        End Property

        ''' <summary>
        ''' This is independent of the hour, minute and second parts, and nothing in this class
        ''' derives one from the other.
        ''' </summary>
        Public Property TimeOutTime() As Date
            Get
                Return (dteTimeOutTime)
            End Get
            Set(ByVal Value As Date)
                dteTimeOutTime = Value
            End Set
        End Property

        ' ----------------------- End TimeOut Variables -----------------------

        Public TriggerType As TriggerT

        ''' <summary>
        ''' Both start as Nothing, and TriggerType defaults to TimeType (0).
        ''' </summary>
        Public TEvent As EventClass
        Public TTime As TimeClass

        Public Enum TriggerT
            TimeType = 0
            EventType = 1
        End Enum

        ''' <summary>
        ''' Constructor for the class trigger
        ''' </summary>
        Public Sub New()
            dteTimeOutTime = Date.MaxValue
        End Sub


        ''' <summary>
        ''' This is a typed wrapper over Clone, and the cast always succeeds.
        ''' </summary>
        Public Function CloneType() As TriggerClass
            Return (DirectCast(Clone, TriggerClass))
        End Function

        ''' <summary>
        ''' Clone method used to perform deep copy of Trigger object
        ''' </summary>
        ''' <returns>Cloned object</returns>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            ' Value fields and strings copy by assignment, and the two nested objects are copied
            ' only when present.
            Dim copy As New TriggerClass()

            copy.Active = Active
            copy.Description = Description
            copy.ExpirationDate = ExpirationDate
            copy.ExpirationEnabled = ExpirationEnabled
            copy.ExpireActionType = ExpireActionType
            copy.ExpireType = ExpireType
            copy.FirstRun = FirstRun
            ' This replaces the new GUID that the copy's constructor generated, so the original
            ' and the clone share one Id.
            copy.Id = Id
            copy.JobId = JobId
            ' Each copy goes through the nested object's CloneType, so editing the clone's
            ' schedule or event leaves the original unchanged.
            If Not TEvent Is Nothing Then copy.TEvent = TEvent.CloneType()
            copy.TriggerType = TriggerType
            If Not TTime Is Nothing Then copy.TTime = TTime.CloneType()
            copy.TimesUntilExpire = TimesUntilExpire
            copy.TimeOutTime = TimeOutTime
            copy.UseTimeOut = UseTimeOut
            copy.TimeOutHours = TimeOutHours
            copy.TimeOutMinutes = TimeOutMinutes
            copy.TimeOutSeconds = TimeOutSeconds

            Return (copy)

        End Function

    End Class

    ''' <summary>
    ''' A mutable holder with public fields; unlike the classes above, it is neither serializable
    ''' nor cloneable, and Job and Trigger are held by reference.
    ''' </summary>
    Public Class EventProcessFoundationClass
        Public Job As JobClass = Nothing
        Public Trigger As TriggerClass = Nothing
        Public Active As Boolean = True
        Public HasEnded As Boolean = False
        ''' <summary>
        ''' Starts at 0 and starts Active as True; nothing in this class changes either value.
        ''' </summary>
        Public Counter As Integer = 0
        ''' <summary>
        ''' Defaults to 100; the unit is not stated anywhere in this class.
        ''' </summary>
        Public SleepTime As Integer = 100
    End Class

End Namespace
