Imports System.IO
Imports System.Xml.Serialization
Imports Definitions
Imports Xunit

''' <summary>
''' Jobs 1 to 13 of the definitions library, called as a caller calls them.
''' </summary>
Public Class DefinitionsTests

    ''' <summary>
    ''' The stats are filled with non-default values so the copy's defaults can be told apart from
    ''' copied values.
    ''' </summary>
    <Fact()> Public Sub TaskCloneTypeKeepsSettingsAndResetsOnlyTheCopysStats()
        Dim t As New TaskClass With {.Name = "backup", .TaskType = TaskClass.TaskT.HTTP, .HTTP = New TaskHTTPClass}
        t.Stats.Result = "Done"
        t.Stats.Status = TaskStatsClass.TaskStatusT.Running
        t.Stats.NoExecutes = 3
        t.Stats.ExitCode = 2
        t.Stats.StandardOutput = New Byte() {1}
        Dim list As New Tasks
        list.Add(t)

        ' Tasks.CloneType returns a new list whose TaskClass items keep the original Id and share
        ' the same HTTP settings object, but carry fresh stats.
        Dim c As TaskClass = DirectCast(list.CloneType().Item(0), TaskClass)

        Assert.NotSame(t, c)
        Assert.Equal(t.Id, c.Id)
        Assert.Same(t.HTTP, c.HTTP)
        ' The copy's stats hold the defaults: Not run yet, Waiting, zero executes, exit code 0 and
        ' no output. The original's stats keep Done, Running and 3.
        Assert.Equal("Not run yet", c.Stats.Result)
        Assert.Equal(TaskStatsClass.TaskStatusT.Waiting, c.Stats.Status)
        Assert.Equal(0L, c.Stats.NoExecutes)
        Assert.Equal(0, c.Stats.ExitCode)
        Assert.Null(c.Stats.StandardOutput)
        Assert.Equal("Done", t.Stats.Result)
        Assert.Equal(TaskStatsClass.TaskStatusT.Running, t.Stats.Status)
        Assert.Equal(3L, t.Stats.NoExecutes)
        Assert.NotNull(t.Stats.StandardOutput)
        ' TaskStatsClass.CloneType, unlike the list copy, keeps the values, so ExitCode 2
        ' survives.
        Dim s As TaskStatsClass = t.Stats.CloneType()
        Assert.NotSame(t.Stats, s)
        Assert.Equal(2, s.ExitCode)
    End Sub

    <Fact()> Public Sub TasksKeyFindsAndReplacesById()
        Dim a As New TaskClass, b As New TaskClass
        Dim list As New Tasks
        list.Add(a)
        list.Add(b)
        Dim r As New TaskClass With {.Id = b.Id, .Name = "new"}

        ' The indexer finds a task by Id and returns Nothing for an Id it does not hold.
        Assert.Same(b, list(b.Id))
        Assert.Null(list("unknown"))
        ' Setting by Id puts r at b's position, index 1, in place of b, so Count stays 2.
        list(b.Id) = r
        Assert.Same(r, list.Item(1))
        Assert.Equal(2, list.Count)
    End Sub

    <Fact()> Public Sub KeySettersThrowOnUnknownIdAndLeaveTheListUnchanged()
        Dim t As New TaskClass
        Dim tasks As New Tasks
        tasks.Add(t)
        Dim tr As New TriggerClass
        Dim triggers As New Triggers
        triggers.Add(tr)

        ' For an Id that is not in the list, both setters throw NullReferenceException, and the
        ' lists keep their single original item.
        Assert.Throws(Of NullReferenceException)(Sub() tasks("unknown") = New TaskClass)
        Assert.Throws(Of NullReferenceException)(Sub() triggers("unknown") = New TriggerClass)
        Assert.Equal(1, tasks.Count)
        Assert.Same(t, tasks.Item(0))
        Assert.Equal(1, triggers.Count)
        Assert.Same(tr, triggers.Item(0))
    End Sub

    <Fact()> Public Sub TasksSortByOrderAndSetToNothingKeepsTheSelectedSettings()
        Dim first As New TaskClass With {.Order = 1}, second As New TaskClass With {.Order = 2}
        Dim list As New Tasks
        list.Add(second)
        list.Add(first)
        ' Sort orders tasks by Order, ascending: second was added first, yet first ends at index
        ' 0.
        list.Sort()
        Assert.Same(first, list.Item(0))

        ' Each TaskT value is tried with all six settings objects filled; SetToNothing keeps only
        ' the one that TaskType names.
        For Each type As TaskClass.TaskT In [Enum].GetValues(GetType(TaskClass.TaskT))
            Dim t As New TaskClass With {.TaskType = type, .Execute = New TaskExecuteClass, .HTTP = New TaskHTTPClass,
                .Kill = New TaskKillClass, .SendKeys = New TaskSendKeysClass, .SQL = New TaskSQLClass, .CopyFile = New TaskCopyFileClass}
            t.SetToNothing()
            Assert.Equal(type = TaskClass.TaskT.Execute, t.Execute IsNot Nothing)
            Assert.Equal(type = TaskClass.TaskT.HTTP, t.HTTP IsNot Nothing)
            Assert.Equal(type = TaskClass.TaskT.Kill, t.Kill IsNot Nothing)
            Assert.Equal(type = TaskClass.TaskT.SendKeys, t.SendKeys IsNot Nothing)
            Assert.Equal(type = TaskClass.TaskT.SQL, t.SQL IsNot Nothing)
            Assert.Equal(type = TaskClass.TaskT.CopyFile, t.CopyFile IsNot Nothing)
        Next
        ' SetToNothing does not create a missing settings object: Kill stays Nothing, and HTTP is
        ' cleared because the type is Kill.
        Dim empty As New TaskClass With {.TaskType = TaskClass.TaskT.Kill, .HTTP = New TaskHTTPClass}
        empty.SetToNothing()
        Assert.Null(empty.Kill)
        Assert.Null(empty.HTTP)
    End Sub

    <Fact()> Public Sub TaskSettingsCopiesCarryTheirValues()
        Dim ex As New TaskExecuteClass With {.CmdLine = "run", .Arguments = "-a", .Priority = ProcessPriorityClass.High,
            .LogonType = TaskExecuteClass.LogonT.WithProfile, .WorkingDirectory = "w", .RunHidden = True}
        ' Clone returns Object, so each copy is cast back before its fields are compared.
        Dim exc As TaskExecuteClass = DirectCast(ex.Clone(), TaskExecuteClass)
        Assert.NotSame(ex, exc)
        Assert.Equal(New Object() {"run", "-a", ProcessPriorityClass.High, TaskExecuteClass.LogonT.WithProfile, "w", True},
                     New Object() {exc.CmdLine, exc.Arguments, exc.Priority, exc.LogonType, exc.WorkingDirectory, exc.RunHidden})
        Dim http As TaskHTTPClass = DirectCast(New TaskHTTPClass With {.URL = "u", .Method = "GET", .TimeOut = 5}.Clone(), TaskHTTPClass)
        Assert.Equal(New Object() {"u", "GET", 5}, New Object() {http.URL, http.Method, http.TimeOut})
        Dim kill As TaskKillClass = DirectCast(New TaskKillClass With {.KillType = TaskKillClass.KillT.CloseMainWindow, .ProcessToKill = "p"}.Clone(), TaskKillClass)
        Assert.Equal(New Object() {TaskKillClass.KillT.CloseMainWindow, "p"}, New Object() {kill.KillType, kill.ProcessToKill})
        Dim keys As TaskSendKeysClass = DirectCast(New TaskSendKeysClass With {.Keys = "k", .SendKeysType = TaskSendKeysClass.SendKeysT.ProcessName}.Clone(), TaskSendKeysClass)
        Assert.Equal(New Object() {"k", TaskSendKeysClass.SendKeysT.ProcessName}, New Object() {keys.Keys, keys.SendKeysType})

        Dim copy As New TaskCopyFileClass
        Dim item As New TaskCopyFileItemClass With {.SourceDirectory = "s"}
        copy.FileCopyItems.Add(item)
        ' TaskCopyFileClass.CloneType shares the same FileCopyItems list with the original rather
        ' than copying it.
        Assert.Same(copy.FileCopyItems, copy.CloneType().FileCopyItems)
        Dim itemCopy As TaskCopyFileItemClass = item.CloneType()
        ' Changing the copy's SourceDirectory leaves the original's s alone, and the CopyFileId is
        ' carried over.
        itemCopy.SourceDirectory = "other"
        Assert.Equal(item.CopyFileId, itemCopy.CopyFileId)
        Assert.Equal("s", item.SourceDirectory)
        Dim archive As New ArchiveItemClass With {.Id = "a", .ItemType = ArchiveItemClass.ItemT.File}
        Dim archiveCopy As ArchiveItemClass = archive.CloneType()
        ' Setting Order 4 on the copy leaves the original at 0; Id and ItemType are carried over.
        archiveCopy.Order = 4
        Assert.Equal(New Object() {"a", ArchiveItemClass.ItemT.File, 0}, New Object() {archiveCopy.Id, archiveCopy.ItemType, archive.Order})
        Dim timeOut As New TimeOutClass With {.Use = True, .Minutes = 90}
        Dim timeOutCopy As TimeOutClass = timeOut.CloneType()
        ' Likewise, Minutes 1 on the copy leaves the original at 90.
        timeOutCopy.Minutes = 1
        Assert.Equal(New Object() {True, 90}, New Object() {timeOutCopy.Use, timeOut.Minutes})
    End Sub

    <Fact()> Public Sub TriggersMatchGetReplaceAndCopyById()
        Dim a As New TriggerClass, b As New TriggerClass
        Dim list As New Triggers
        list.Add(a)

        ' DoTriggerExist matches by Id, not by reference: a new trigger carrying a's Id is found,
        ' and b is not.
        Assert.True(list.DoTriggerExist(New TriggerClass With {.Id = a.Id}))
        Assert.False(list.DoTriggerExist(b))
        Assert.Same(a, list(a.Id))
        Assert.Null(list(b.Id))
        Dim r As New TriggerClass With {.Id = a.Id}
        ' The setter replaces a with r at index 0.
        list(a.Id) = r
        Assert.Same(r, list.Item(0))
        ' The copied Triggers is a new list, but it holds the same trigger objects.
        Dim copy As Triggers = list.CloneType()
        Assert.NotSame(list, copy)
        Assert.Same(r, copy.Item(0))
    End Sub

    <Fact()> Public Sub TriggerCloneTypeDeepCopiesEventAndTime()
        Dim t As New TriggerClass With {.TimeOutTime = New Date(2020, 1, 2), .TEvent = New EventClass, .TTime = New TimeClass}
        t.TEvent.SetToSomething()
        t.TTime.Hours(5) = True

        ' TriggerClass.CloneType keeps Id and TimeOutTime but copies TEvent and TTime deeply, so
        ' the changes made to c below do not reach t.
        Dim c As TriggerClass = t.CloneType()
        c.TTime.Hours(6) = True
        ' Setting Years(0) to 2030 on the copy leaves the original's Years(0) at 0.
        c.TTime.Years(0) = 2030

        Assert.Equal(t.Id, c.Id)
        Assert.Equal(New Date(2020, 1, 2), c.TimeOutTime)
        Assert.NotSame(t.TEvent, c.TEvent)
        Assert.NotSame(t.TEvent.ServiceEvent, c.TEvent.ServiceEvent)
        ' Adding to the copy's ServiceStatusArray and ChangeTypes leaves the original's
        ' collections empty, so the event copy reaches into these lists too.
        c.TEvent.ServiceEvent.ServiceStatusArray.Add(ServiceProcess.ServiceControllerStatus.Stopped)
        c.TEvent.FileEvent.ChangeTypes.Add(WatcherChangeTypes.Created)
        Assert.Empty(t.TEvent.ServiceEvent.ServiceStatusArray)
        Assert.Empty(t.TEvent.FileEvent.ChangeTypes)
        Assert.True(c.TTime.Hours(5))
        Assert.False(t.TTime.Hours(6))
        Assert.Equal(0, t.TTime.Years(0))

        Dim e As New EventClass With {.EventType = EventClass.EventTy.File, .FileEvent = New FileEventClass With {.Path = "p"}}
        ' Cloning an event with only FileEvent set keeps its Path and leaves the other parts, such
        ' as VisualCronEvent and CustomEvent, as Nothing.
        Dim ec As EventClass = DirectCast(e.Clone(), EventClass)
        Assert.Equal("p", ec.FileEvent.Path)
        Assert.Null(ec.VisualCronEvent)
        Assert.Null(ec.CustomEvent)
    End Sub

    <Fact()> Public Sub EventSetToNothingKeepsOnlyTheNamedPart()
        For Each type As EventClass.EventTy In [Enum].GetValues(GetType(EventClass.EventTy))
            Dim e As New EventClass With {.EventType = type}
            ' SetToSomething fills every part first, so SetToNothing is checked against a full
            ' event and must clear all but the part EventType names.
            e.SetToSomething()
            e.SetToNothing()
            Assert.Equal(type = EventClass.EventTy.VisualCron, e.VisualCronEvent IsNot Nothing)
            Assert.Equal(type = EventClass.EventTy.File, e.FileEvent IsNot Nothing)
            Assert.Equal(type = EventClass.EventTy.Process, e.ProcessEvent IsNot Nothing)
            Assert.Equal(type = EventClass.EventTy.Service, e.ServiceEvent IsNot Nothing)
            Assert.Equal(type = EventClass.EventTy.Registry, e.RegistryEvent IsNot Nothing)
            Assert.Equal(type = EventClass.EventTy.EventLog, e.EventLog IsNot Nothing)
            Assert.Equal(type = EventClass.EventTy.Custom, e.CustomEvent IsNot Nothing)
        Next
        Dim log As New EventLogEventClass
        ' GetDescription gives AND and OR for the two joins, and SQL for SQLIGNORE.
        Assert.Equal("AND", log.GetDescription(EventLogEventClass.OperatorT.SQLAND))
        Assert.Equal("OR", log.GetDescription(EventLogEventClass.OperatorT.SQLOR))
        Assert.Equal("SQL", log.GetDescription(EventLogEventClass.OperatorT.SQLIGNORE))
    End Sub

    <Fact()> Public Sub ConditionSetCopiesItsConditionsAndRenumbersThem()
        Dim cs As New ConditionSetClass
        ' A new set continues on match-all and match-any, and exits on match-none and on error.
        Assert.Equal(ConditionActionClass.ActionT.ActionContinue, cs.ActionMatchAll.ActionType)
        Assert.Equal(ConditionActionClass.ActionT.ActionContinue, cs.ActionMatchAny.ActionType)
        Assert.Equal(ConditionActionClass.ActionT.ActionExit, cs.ActionMatchNone.ActionType)
        Assert.Equal(ConditionActionClass.ActionT.ActionExit, cs.ActionMatchError.ActionType)
        cs.Conditions.Add(New ConditionClass With {.Id = "a"})

        ' The copy is taken before UpdateIds, so it must keep the old condition Id a and be
        ' unaffected by the renumbering.
        Dim c As ConditionSetClass = cs.CloneType()
        cs.UpdateIds()

        ' UpdateIds leaves the set's own Id as it was, so the copy and the original still share
        ' it.
        Assert.Equal(cs.Id, c.Id)
        Assert.NotSame(cs.Conditions, c.Conditions)
        Assert.NotSame(cs.Conditions(0), c.Conditions(0))
        Assert.Equal("a", c.Conditions(0).Id)
        ' Only the original's condition gets a new Id and a SetId pointing at the set; the copy's
        ' condition has its own list and object, and keeps SetId Nothing.
        Assert.NotEqual("a", cs.Conditions(0).Id)
        Assert.Equal(cs.Id, cs.Conditions(0).SetId)
        Assert.Null(c.Conditions(0).SetId)
    End Sub

    <Fact()> Public Sub NotificationInitFillsOnlyMissingPartsAndListsCopy()
        Dim n As New NotificationClass
        Dim f As New FileNotificationClass With {.FileName = "log.txt"}
        n.File = f
        ' Init keeps the File part already set, the same object f, and creates each part that was
        ' Nothing.
        n.Init()
        Assert.Same(f, n.File)
        Assert.NotNull(n.Email)
        Assert.NotNull(n.Popup)
        Assert.NotNull(n.EvLog)
        Assert.NotNull(n.SQL)
        Assert.NotNull(n.SysLog)
        Assert.NotNull(n.Sound)

        Dim list As New Notifications
        list.Add("a")
        list.Add("b")
        ' Notifications holds plain strings; CloneType returns a new list with the same items in
        ' the same order.
        Dim copy As Notifications = list.CloneType()
        Assert.NotSame(list, copy)
        Assert.Equal(New Object() {"a", "b"}, copy.ToArray())
    End Sub

    <Fact()> Public Sub UsersGetDefaultPermissionsAndStatsCopy()
        Dim u As New SecUserClass With {.Active = False}
        ' A new user starts with defaults that differ by area, for example Yes for executing jobs
        ' and NAYes for reading network credentials.
        Assert.Equal(SecSettingClass.SecSettingT.Yes, u.Sec.Jobs.Execute)
        Assert.Equal(SecSettingClass.SecSettingT.NAYes, u.Sec.NetworkCredentials.Read)
        Assert.Equal(SecSettingClass.SecSettingT.NaNo, u.Sec.Log.Edit)
        Assert.Equal(SecSettingClass.SecSettingT.Yes, u.Sec.Processes.Delete)
        ' SecUserClass.CloneType keeps Id and Active and shares the same Sec object.
        Dim c As SecUserClass = u.CloneType()
        Assert.Equal(u.Id, c.Id)
        Assert.Same(u.Sec, c.Sec)
        Assert.False(c.Active)

        Dim js As New JobStatsClass With {.JobId = "j", .Active = False, .NoExecutes = 5, .ExecutionTime = 2.5, .DateCreated = New Date(2021, 3, 4),
            .ExitCode = 3, .Status = JobStatsClass.StatusT.Running}
        Dim jc As JobStatsClass = js.CloneType()
        Assert.NotSame(js, jc)
        ' NoExecutes is compared as 5L because it is a Long; every listed JobStatsClass value
        ' survives CloneType.
        Assert.Equal(New Object() {"j", False, 5L, 2.5, New Date(2021, 3, 4), 3, JobStatsClass.StatusT.Running},
                     New Object() {jc.JobId, jc.Active, jc.NoExecutes, jc.ExecutionTime, jc.DateCreated, jc.ExitCode, jc.Status})
    End Sub

    <Fact()> Public Sub TaskProcessInitRecordsTheRunningTask()
        Dim p As New TaskProcessClass With {.Job = New JobClass, .Task = New TaskClass}
        ' Init fills VCProcess from the Ids of Job and Task and marks it Running, so Job and Task
        ' must be set before the call.
        p.Init()
        Assert.Equal(p.Job.Id, p.VCProcess.JobId)
        Assert.Equal(p.Task.Id, p.VCProcess.TaskId)
        Assert.Equal(VCTaskProcessClass.TaskStatusType.Running, p.VCProcess.Status)
    End Sub

    ''' <summary>
    ''' The message is serialized to a string and read back, so each test sees only what survives
    ''' XmlSerializer.
    ''' </summary>
    Private Shared Function RoundTrip(ByVal m As MessageClass) As MessageClass
        Dim x As New XmlSerializer(GetType(MessageClass))
        Dim w As New StringWriter
        x.Serialize(w, m)
        Return DirectCast(x.Deserialize(New StringReader(w.ToString())), MessageClass)
    End Function

    <Fact()> Public Sub MessagesKeepTheirPayloadThroughXmlSerializer()
        ' A new message defaults to XMLCommand; the trigger, notification and user messages below
        ' leave that type in place and still carry their payload.
        Assert.Equal(MessageClass.MType.XMLCommand, New MessageClass().MessageType)
        Dim job As New JobClass
        Assert.Equal(job.Id, RoundTrip(New MessageClass With {.MessageType = MessageClass.MType.Job, .Job = job}).Job.Id)

        Dim trigger As New TriggerClass With {.TTime = New TimeClass}
        trigger.TTime.Minutes(7) = True
        Dim t As TriggerClass = RoundTrip(New MessageClass With {.Trigger = trigger}).Trigger
        Assert.Equal(trigger.Id, t.Id)
        Assert.True(t.TTime.Minutes(7))
        ' Minutes(7) is restored, and the Seconds array comes back with 60 entries.
        Assert.Equal(60, t.TTime.Seconds.Length)

        Dim task As New TaskClass With {.TaskType = TaskClass.TaskT.SQL, .SQL = New TaskSQLClass With {.Command = "select 1"}}
        task.SQL.Parameters.Add(New SQLParameterClass)
        task.SQL.Parameters.Add(New SQLParameterClass)
        Dim sql As TaskSQLClass = RoundTrip(New MessageClass With {.MessageType = MessageClass.MType.Task, .Task = task}).Task.SQL
        Assert.Equal("select 1", sql.Command)
        ' Both parameters return as SQLParameterClass items in the task's Parameters list.
        Assert.Equal(2, sql.Parameters.Count)
        Assert.IsType(Of SQLParameterClass)(sql.Parameters(0))

        Dim n As New NotificationClass With {.NotificationType = NotificationClass.NType.SQL}
        n.Init()
        ' The SQL part exists only because Init created it.
        n.SQL.Parameters.Add(New SQLParameterClass)
        Dim rn As NotificationClass = RoundTrip(New MessageClass With {.Notification = n}).Notification
        Assert.Equal(n.Id, rn.Id)
        Assert.Equal(1, rn.SQL.Parameters.Count)

        Dim user As New SecUserClass With {.Name = New Byte() {1, 2}}
        user.Sec.Log.Read = SecSettingClass.SecSettingT.No
        Dim ru As SecUserClass = RoundTrip(New MessageClass With {.SecUser = user}).SecUser
        Assert.Equal(user.Id, ru.Id)
        ' Name is a Byte array, which XmlSerializer writes as base64 and restores byte for byte.
        Assert.Equal(New Byte() {1, 2}, ru.Name)
        Assert.Equal(SecSettingClass.SecSettingT.No, ru.Sec.Log.Read)
    End Sub

    <Fact()> Public Sub TypedDataSetsFindCascadeAndRoundTripXml()
        Dim ds As New DSConditions
        ' AddConditionCollectionsRow takes Id and Name; AddConditionsRow takes Id, the parent row
        ' and ConditionTypeImage, and FindById looks up a row by Id.
        Dim col As DSConditions.ConditionCollectionsRow = ds.ConditionCollections.AddConditionCollectionsRow("c1", "Set 1")
        ds.Conditions.AddConditionsRow("k1", col, "file")
        ds.Conditions.AddConditionsRow("k2", col, "folder")
        ds.ConditionCollections.AddConditionCollectionsRow("c2", "Set 2")
        Assert.Same(col, ds.ConditionCollections.FindById("c1"))
        Assert.Equal("c1", ds.Conditions.FindById("k1").CollectionId)

        Dim w As New StringWriter
        ds.WriteXml(w)
        Dim back As New DSConditions
        back.ReadXml(New StringReader(w.ToString()))
        Assert.Equal("Set 1", back.ConditionCollections.FindById("c1").Name)
        Assert.Equal("file", back.Conditions.FindById("k1").ConditionTypeImage)
        ' After the XML round trip, the parent-child link still gives c1 its two condition rows.
        Assert.Equal(2, back.ConditionCollections.FindById("c1").GetConditionsRows().Length)
        ' Deleting the parent row cascades to its child rows, so the Conditions table is left
        ' empty.
        col.Delete()
        Assert.Equal(0, ds.Conditions.Count)

        Dim creds As New DSNetworkCredentials
        creds.NetworkCredentials.AddNetworkCredentialsRow("n1", "backup account")
        Dim cw As New StringWriter
        creds.WriteXml(cw)
        Dim credsBack As New DSNetworkCredentials
        credsBack.ReadXml(New StringReader(cw.ToString()))
        ' The credentials dataset keeps Description through the same WriteXml and ReadXml round
        ' trip.
        Assert.Equal("backup account", credsBack.NetworkCredentials.FindById("n1").Description)
    End Sub

End Class
