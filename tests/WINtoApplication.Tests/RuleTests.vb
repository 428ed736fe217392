Imports System.IO
Imports System.Threading
Imports GARNELIA.WIN.Cache
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Handler
Imports GARNELIA.WIN.Serialization
Imports GARNELIA.WIN.TaskAction
Imports Xunit

''' <summary>The rules the jobs rest on: placeholders, when a task is due, the task file, the licence check.</summary>
Public Class RuleTests

    ''' <summary>The slave's state as an event brings it, received secondsAgo.</summary>
    Private Shared Sub Post(client As WinServiceClient, slaveId As Short, Optional eventId As EventId = EventId.SlaveStateChanged, Optional secondsAgo As Integer = 0)
        ' Feeds a state event, built from the slave's current state and dated secondsAgo back,
        ' into the cache. It then runs whatever has become due.
        TaskInfoItemCache.UpdateTaskSlaveRuntimeInfos(New EventNotifyInfo With {.EventID = eventId, .SlaveState = client.GetSlaveState(slaveId), .LocalUtcTimestamp = Date.UtcNow.AddSeconds(-secondsAgo)})
        TaskHandler.ExecuteDueTasks()
    End Sub

    ''' <summary>How often the task's program (one that does not exist) was run, each run logging its error.</summary>
    Private Shared Function Runs(Optional expected As Integer = 0) As Integer
        ' Waits for at least the expected number of log entries, then sleeps 200 ms so that an
        ' extra run has time to show. With 0, it only sleeps, for checks that nothing ran.
        If expected > 0 Then WaitUntil(Function() TaskInfoItemCache.GetAll().Single().TaskLog.Count >= expected)
        Thread.Sleep(200)
        Return TaskInfoItemCache.GetAll().Single().TaskLog.Count
    End Function

    <Fact>
    Public Sub PlaceholdersAreFilledQuotedFromTheSlaveState()
        Dim state As New SlaveStateInfo With {
            .Config = New SlaveInfo With {.Id = 4, .Name = "Zähler 4", .DeviceType = DeviceTypeEnum.PerformanceSlave,
                .Tier1Solid = New SlaveStateRef With {.Name = "Produktion"}, .Tier1Blink = New SlaveStateRef With {.Name = "Pause"}},
            .SignalState = New SlaveSignalStateInfo With {.Tier1State = SlaveTierState.Blink},
            .CounterInfo = New CounterInfo With {.RawCounterValue = 250},
            .OrderInfo = New OrderProperties With {.Number = "A-1", .Reference = "R-7", .Description = "Rohr", .TargetAmount = 1000}}
        Dim action As New ExecuteProcessTaskAction()

        ' Tier 1 blinks, giving state 2 and the blink name Pause. Tier 2 has no name, so it gets
        ' the not-set text. Progression is 250 of 1000, giving 25. Each value is quoted, while the
        ' -s text is not.
        Assert.Equal("-s ""4"" ""Zähler 4"" ""2"" ""Pause"" ""<Nicht belegt>"" ""250"" ""A-1"" ""R-7"" ""Rohr"" ""1000"" ""25""",
                     action.ReplaceParameter("-s %slaveid% %name% %state1% %statename1% %statename2% %counter% %order-id% %order-number% %order-description% %order-total% %order-progression%", state))
        state.Config.DeviceType = DeviceTypeEnum.Slave
        ' For a plain slave with no counter, signal or order: the counter gives the not-available
        ' text, and tier 1 falls back to its solid name.
        Assert.Equal("""<nicht vorhanden>"" ""Produktion""", action.ReplaceParameter("%counter% %statename1%", New SlaveStateInfo With {.Config = state.Config}))
    End Sub

    <Fact>
    Public Sub TierChangeRunsTheTaskOnceWhenItHasLastedTheDuration()
        Host.Command("state 2 0 0 0 0")
        Dim client As WinServiceClient = Reset()
        TaskHandler.IsTaskExecutionActive = True
        Dim task As DTO.Task = NewTask("Dauer", "0483A1", "/fehlt", "", Sub(s)
                                                                        s.RunOnTier1Changed = True
                                                                        s.Tier1Duration = 30
                                                                    End Sub)
        TaskInfoItemCache.AddNewTask(task, client)
        Host.Command("state 2 1 0 0 0")
        ' The change is 10 s old, under the 30 s duration, so nothing runs.
        Post(client, 2, secondsAgo:=10)
        Assert.Equal(0, Runs())

        ' At 5 s, the same change is due without a new event. It runs once, and the next pass does
        ' not repeat it.
        task.Slaves.Single().Tier1Duration = 5
        TaskInfoItemCache.UpdateTask(task, client)
        TaskHandler.ExecuteDueTasks()
        Assert.Equal(1, Runs(1))
        TaskHandler.ExecuteDueTasks()
        Assert.Equal(1, Runs())
    End Sub

    <Fact>
    Public Sub ChangeSeenOnReconnectRunsNothing()
        Host.Command("state 2 0 0 0 0")
        Dim client As WinServiceClient = Reset()
        TaskHandler.IsTaskExecutionActive = True
        TaskInfoItemCache.AddNewTask(NewTask("Wieder da", "0483A1", "/fehlt", "", Sub(s) s.RunOnTier1Changed = True), client)
        Host.Command("state 2 1 0 0 0")
        ' A Reconnected event, dated a minute back, marks the tier change as notified and does not
        ' run the task.
        Post(client, 2, EventId.Reconnected, 60)

        Assert.True(TaskInfoItemCache.GetAll().Single().SlaveRuntimeInfo.Single().TierState1.IsNotified)
        Assert.Equal(0, Runs())
    End Sub

    <Fact>
    Public Sub CounterThresholdRunsOnceAndAgainAfterAReset()
        Dim client As WinServiceClient = Reset()
        ' The counter starts from 0 and the threshold is 3. At 2 there is no run, at 4 one run,
        ' and at 6 no second run.
        client.ResetCounter(4)
        TaskHandler.IsTaskExecutionActive = True
        TaskInfoItemCache.AddNewTask(NewTask("Zähler", "0483A3", "/fehlt", "", Sub(s) s.CounterValue = 3), client)
        Host.Command("count 4 2")
        Post(client, 4)
        Assert.Equal(0, Runs())
        Host.Command("count 4 2")
        Post(client, 4)
        Assert.Equal(1, Runs(1))
        Host.Command("count 4 2")
        Post(client, 4)
        Assert.Equal(1, Runs())

        client.ResetCounter(4)
        ' The reset is posted so the drop below the threshold is seen. The following 3 reaches the
        ' threshold again for a second run.
        Post(client, 4)
        Host.Command("count 4 3")
        Post(client, 4)
        Assert.Equal(2, Runs(2))
    End Sub

    <Fact>
    Public Sub OrderProgressionRunsTheTaskAtItsPercentage()
        Dim client As WinServiceClient = Reset()
        client.ResetCounter(4)
        ' Order 6 is stopped in Finally so later tests see no running order. At 99 counts the
        ' order is below 50 percent, and the 100th count reaches it.
        client.StartOrder(6)
        Try
            TaskHandler.IsTaskExecutionActive = True
            TaskInfoItemCache.AddNewTask(NewTask("Auftrag", "0483A3", "/fehlt", "", Sub(s) s.OrderProgression = 50), client)
            Host.Command("count 4 99")
            Post(client, 4)
            Assert.Equal(0, Runs())
            Host.Command("count 4 1")
            Post(client, 4)
            Assert.Equal(1, Runs(1))
        Finally
            client.StopOrder(6)
        End Try
    End Sub

    <Fact>
    Public Sub TaskFileKeepsTheTasksAndIsCheckedAgainstItsSchema()
        Dim file As String = Path.Combine(DataDir, "rund.xml")
        ' A decimal counter value, a tier-2 trigger and WaitForExit, so non-default fields go
        ' through the round trip.
        Dim task As DTO.Task = NewTask("Rund", "0483A3", "/bin/true", "%counter%", Sub(s)
                                                                                  s.CounterValue = 12.5D
                                                                                  s.RunOnTier2Changed = True
                                                                                  s.Tier2Duration = 7
                                                                              End Sub)
        task.WaitForExit = True
        TaskListSerializer.SaveTaskListConfiguration(file, {task}.ToList())

        ' Saving and reading back must give the same XML text.
        Assert.Equal(TaskBO.ConvertTaskToXElement(task).ToString(), TaskBO.ConvertTaskToXElement(TaskListSerializer.ReadTaskListConfiguration(file).Single()).ToString())
        ' A non-numeric duration fails the schema check, so reading throws InvalidDataException.
        IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("<Tier2Duration>7<", "<Tier2Duration>sieben<"))
        Assert.Throws(Of InvalidDataException)(Sub() TaskListSerializer.ReadTaskListConfiguration(file))
    End Sub

    <Fact>
    Public Sub StartedProgramShowsTheLicenceMessageOnly()
        Dim exe As String = Path.Combine(Configuration.ApplicationDir, "WINtoApplication.exe")
        ' Polls for about 30 seconds until the program's titled window and an OK button appear,
        ' then kills it. No task list window may have opened.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Dim windows As String = ""
            For i As Integer = 1 To 60
                Thread.Sleep(500)
                Using tree As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    windows = tree.StandardOutput.ReadToEnd()
                End Using
                If windows.Contains("""WINtoApplication - GARNELIA Signaltechnik GmbH + Co. KG""") AndAlso windows.Contains("""OK""") Then Exit For
            Next
            p.Kill()
            Assert.Contains("""OK""", windows)
            Assert.DoesNotContain("Aufgabenliste", windows)
        End Using
    End Sub

End Class
