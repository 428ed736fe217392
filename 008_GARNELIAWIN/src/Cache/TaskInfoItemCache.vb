' Keeps one process-wide, lock-guarded list of TaskInfoItem entries. Each entry pairs a task
' configuration with a short message log and with per-slave runtime data: counter value, order
' progress, four tier states and a notified flag for each. Tasks enter through AddNewTask or
' UpdateTask, which ask the WinServiceClient for each configured slave's config and state. Slave
' events then arrive through UpdateTaskSlaveRuntimeInfos and AddNewSlave, which revise the cached
' values and decide which notified flags to re-arm. GetAll hands out cloned items, and SaveCache
' writes their task configurations through TaskListSerializer. Every read or change of TaskItems
' in this class runs inside SyncLock on LockObject.
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.Serialization


Namespace Cache

    ''' <summary>
    ''' Holds only Shared members and Shared state, and the private constructor prevents instances,
    ''' so every caller in the process works on the same TaskItems list.
    ''' </summary>
    Public NotInheritable Class TaskInfoItemCache

#Region " Fields "

        ''' <summary>
        ''' Upper bound on the log entries kept per task. AddMessageToTaskLog keeps the newest 15
        ''' and drops older ones each time an entry is added.
        ''' </summary>
        Private Const MAX_LOG_ENTRIES As Integer = 15

        ''' <summary>
        ''' The cache itself. Lookups go by TaskConfig.Id, except in UpdateTaskByName, which removes
        ''' by TaskConfig.Name. UpdateTask removes an item and appends it again, so the order of
        ''' items can change.
        ''' </summary>
        Private Shared TaskItems As New List(Of TaskInfoItem)

        ''' <summary>
        ''' Every method here that reads or changes TaskItems, or the logs and runtime infos of its
        ''' items, does so inside SyncLock on this object. A new method touching the list needs the
        ''' same lock to keep that rule.
        ''' </summary>
        Private Shared LockObject As New Object

#End Region


#Region " Ctor "

        ''' <summary>
        ''' Private, so the class is used only through its Shared members.
        ''' </summary>
        Private Sub New()
        End Sub

#End Region


#Region " public static Methods "

#Region " AddMessageToTaskLog "

        ''' <summary>
        ''' Shorthand for AddMessageToTaskLog with TaskLogEntryType.Success, so the same lookup and
        ''' trimming rules apply.
        ''' </summary>
        Public Shared Sub AddSuccessMessageToTaskLog(ByVal task As DTO.Task, ByVal message As String)
            AddMessageToTaskLog(task, message, TaskLogEntryType.Success)
        End Sub

        ''' <summary>
        ''' Writes an Error entry through AddMessageToTaskLog. Nothing is logged if the task is not
        ''' cached.
        ''' </summary>
        Public Shared Sub AddErrorMessageToTaskLog(ByVal task As DTO.Task, ByVal message As String)
            AddMessageToTaskLog(task, message, TaskLogEntryType.Error)
        End Sub

        ''' <summary>
        ''' Writes an Info entry through AddMessageToTaskLog.
        ''' </summary>
        Public Shared Sub AddInfoMessageToTaskLog(ByVal task As DTO.Task, ByVal message As String)
            AddMessageToTaskLog(task, message, TaskLogEntryType.Info)
        End Sub

        ''' <summary>
        ''' Prepends an entry to the log of the cached task whose TaskConfig.Id equals task.Id, then
        ''' caps that log at MAX_LOG_ENTRIES. A task that is not in the cache is ignored without
        ''' error, so its message is dropped rather than kept for later.
        ''' </summary>
        Public Shared Sub AddMessageToTaskLog(ByVal task As DTO.Task, ByVal message As String, ByVal entryType As TaskLogEntryType)

            Dim infoItem As TaskInfoItem = Nothing

            ' The lookup, the insert and the trim run under one lock, so two concurrent messages
            ' for the same task cannot interleave between insert and trim.
            SyncLock (LockObject)
                infoItem = TaskItems.FirstOrDefault(Function(t) t.TaskConfig.Id = task.Id)
                ' Exit Sub inside SyncLock still releases the lock, because SyncLock unlocks on
                ' every way out of the block.
                If (infoItem Is Nothing) Then
                    Exit Sub
                End If

                ' The timestamp uses local time from DateTime.Now, whereas the tier checks in
                ' UpdateTask compare ReceivedTime with DateTime.UtcNow.
                Dim taskLog As New TaskLogEntry()
                taskLog.Timestamp = DateTime.Now
                taskLog.EntryType = entryType
                taskLog.Message = message

                'Eintrag der Liste hinzufügen
                infoItem.TaskLog.Insert(0, taskLog)


                'gefundenes TaskInfoItem durch neue Variante ersetzen mit maximal MAX_LOG_ENTRIES
                Dim newLogList As List(Of TaskLogEntry) = infoItem.TaskLog.Take(MAX_LOG_ENTRIES).ToList()
                ' Index 0 holds the newest entry, so Take keeps the newest ones. Example: a log
                ' with 15 entries gets a 16th at index 0, Take(15) returns indices 0 to 14, and
                ' the oldest entry is dropped. TaskLog is replaced with a new list rather than
                ' trimmed in place.
                infoItem.TaskLog = newLogList
            End SyncLock
        End Sub

#End Region


        ''' <summary>
        ''' Empties the cache. It does the same as ClearCache apart from the debug log line.
        ''' </summary>
        Public Shared Sub Initialize()
            SyncLock (LockObject)
                TaskItems.Clear()
            End SyncLock
        End Sub

        ''' <summary>
        ''' Registers a slave that has just appeared on the network with every cached task. The
        ''' slave is added to each task's configured slaves, matched by MacId, and gets a runtime
        ''' info, matched by Config.Id, wherever either is missing. The whole pass runs under
        ''' LockObject.
        ''' </summary>
        Public Shared Sub AddNewSlave(ByVal slave As SlaveStateInfo)
            Log.Debug("TaskInfoItemCache: Info über neuen Slave empfangen")

            SyncLock (LockObject)

                ' The list is copied, cleared and then refilled inside the loop with the same
                ' items in the same order. Its membership therefore ends unchanged, apart from the
                ' changes made to each item.
                Dim taskItems_ As List(Of TaskInfoItem) = TaskItems.Select(Function(qItem) qItem).ToList()

                TaskItems.Clear()

                ' The loop walks the copy, so adding to TaskItems inside it does not disturb the
                ' enumeration.
                For Each infoItem In taskItems_
                    Log.Debug(Translate._P("TaskInfoItemCache: Info über neuen Slave empfangen => prüfe Task %1", infoItem.TaskConfig.Name))

                    'TaskSlaves prüfen, evtl. neuen Slave anlegen, da er so neu am Network ist und noch nicht im TaskSlave-Slave sein kann
                    If (infoItem.TaskConfig.Slaves.FirstOrDefault(Function(s) s.MacId = slave.Config.MacId) Is Nothing) Then
                        Log.Debug(Translate._P("TaskInfoItemCache: Info über neuen Slave empfangen => prüfe Task %1 => Slave nicht in TaskSlaves vorhanden -> wird hinzugefügt", infoItem.TaskConfig.Name))

                        ' Default entry for a slave the task was not configured for. Counter and
                        ' progress thresholds are 0, no tier trigger is enabled, no app
                        ' notification is requested on counter change, and each tier duration is
                        ' 20. UpdateTask compares these durations with the seconds elapsed since a
                        ' tier was received.
                        Dim newTaskSlave As New TaskSlave()

                        'me-Info kann nicht direkt übereinstimmen, da es sich um einen neu hinzugekommen Slave handelt
                        newTaskSlave.CounterValue = 0
                        newTaskSlave.OrderProgression = 0
                        newTaskSlave.RunOnTier1Changed = False
                        newTaskSlave.RunOnTier2Changed = False
                        newTaskSlave.RunOnTier3Changed = False
                        newTaskSlave.RunOnTier4Changed = False
                        '---

                        newTaskSlave.MacId = slave.Config.MacId
                        newTaskSlave.SlaveName = slave.Config.Name

                        newTaskSlave.Tier1Duration = 20
                        newTaskSlave.Tier2Duration = 20
                        newTaskSlave.Tier3Duration = 20
                        newTaskSlave.Tier4Duration = 20

                        newTaskSlave.NotifyAppOnCounterValueChanged = False

                        ' This changes the Task object held as TaskConfig of the cached item
                        ' itself.
                        infoItem.TaskConfig.Slaves.Add(newTaskSlave)

                    End If

                    'SlaveRuntimeInfo prüfen, evtl. neue Anlegen, da er so neu am Network ist und noch nicht im SlaveRuntimeInfo-Slave sein kann
                    If (infoItem.SlaveRuntimeInfo.FirstOrDefault(Function(sri) sri.SlaveStateInfo.Config.Id = slave.Config.Id) Is Nothing) Then
                        ' The runtime info is matched by SlaveStateInfo.Config.Id, while the
                        ' configuration check above matches by MacId.
                        Log.Debug(Translate._P("TaskInfoItemCache: Info über neuen Slave empfangen => prüfe Task %1 => SlaveRuntimeInfo nicht in SlaveRuntimeInfo-Auflistung vorhanden -> wird hinzugefügt", infoItem.TaskConfig.Name))

                        ' Starting values come from the slave's reported counter. Without
                        ' CounterInfo, counter and progress are 0 and marked notified, so nothing
                        ' is reported for them. With CounterInfo, the counter is marked not yet
                        ' notified.
                        Dim slaveRuntimeInfo As New TaskSlaveRuntimeInfo()

                        'me-Info kann nicht direkt übereinstimmen, da es sich um einen neu hinzugekommen Slave handelt
                        If (slave.CounterInfo Is Nothing) Then
                            slaveRuntimeInfo.CounterValue = 0
                            slaveRuntimeInfo.CounterValueNotified = True

                            slaveRuntimeInfo.OrderProgression = 0
                            slaveRuntimeInfo.OrderProgressionNotified = True
                        Else
                            'CounterValue
                            slaveRuntimeInfo.CounterValue = slave.CounterInfo.RawCounterValue
                            slaveRuntimeInfo.CounterValueNotified = False

                            'OrderProgression
                            If (slave.OrderInfo IsNot Nothing AndAlso slave.OrderInfo.TargetAmount <> 0) Then
                                ' Progress is a percentage of the order target. Example:
                                ' RawCounterValue 50 and TargetAmount 200 give 50 / 200 * 100 =
                                ' 25. A missing OrderInfo or a TargetAmount of 0 leaves progress
                                ' at 0 and counts it as notified, so the division is never by
                                ' zero.
                                slaveRuntimeInfo.OrderProgression = (slave.CounterInfo.RawCounterValue / slave.OrderInfo.TargetAmount) * 100
                                slaveRuntimeInfo.OrderProgressionNotified = False
                            Else
                                slaveRuntimeInfo.OrderProgression = 0
                                slaveRuntimeInfo.OrderProgressionNotified = True
                            End If
                        End If

                        'SlaveState-Info

                        slaveRuntimeInfo.SlaveStateInfo = slave

                        'TierStates
                        If (slave.SignalState IsNot Nothing) Then
                            'mindestens 1 Tier für 24V ist vorhanden

                            'Tier 1
                            slaveRuntimeInfo.TierState1 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slave.SignalState.Tier1State)
                            slaveRuntimeInfo.TierState2 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slave.SignalState.Tier2State)
                            slaveRuntimeInfo.TierState3 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slave.SignalState.Tier3State)
                            slaveRuntimeInfo.TierState4 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slave.SignalState.Tier4State)
                        Else
                            'immer 4 24V-Tiers vorhanden
                            slaveRuntimeInfo.TierState1 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                            ' Without a SignalState, all four tiers get No24V and are marked
                            ' notified, so the missing 24V is not reported as a change. With a
                            ' SignalState, IsNotified stays as CreateNewTaskSlaveRuntimeTierInfo
                            ' sets it.
                            slaveRuntimeInfo.TierState1.IsNotified = True
                            slaveRuntimeInfo.TierState2 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                            slaveRuntimeInfo.TierState2.IsNotified = True
                            slaveRuntimeInfo.TierState3 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                            slaveRuntimeInfo.TierState3.IsNotified = True
                            slaveRuntimeInfo.TierState4 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                            slaveRuntimeInfo.TierState4.IsNotified = True
                        End If

                        ' The runtime info holds the passed slave object itself, whereas
                        ' AddNewTask and UpdateTaskSlaveRuntimeInfos store slaveState.Clone().
                        infoItem.SlaveRuntimeInfo.Add(slaveRuntimeInfo)
                    End If

                    'Cache aktualisieren
                    TaskItems.Add(infoItem)
                Next
            End SyncLock
        End Sub

        ''' <summary>
        ''' Builds a runtime info for a slave that UpdateTask finds configured but not yet cached.
        ''' Counter and progress values and their notified flags are carried over from the Last*
        ''' fields of the configured TaskSlave, not read from the live state. Tier states come from
        ''' the live SlaveStateInfo. A Nothing for either argument throws ArgumentNullException.
        ''' </summary>
        Private Shared Function CreateNewTaskSlaveRuntimeInfo(ByVal sourceSlave As DTO.TaskSlave, ByVal slaveState As DTO.SlaveStateInfo) As DTO.TaskSlaveRuntimeInfo
            Dim retval As New TaskSlaveRuntimeInfo()

            If (sourceSlave Is Nothing) Then
                Throw New ArgumentNullException("sourceSlave")
            End If

            ' UpdateTask passes the result of GetSlaveState straight in, so a Nothing state from
            ' the service surfaces here as ArgumentNullException.
            If (slaveState Is Nothing) Then
                Throw New ArgumentNullException("slaveState")
            End If

            'Evtl. übernommene RuntimeInfos holen
            retval.CounterValue = sourceSlave.LastCounterValue
            retval.CounterValueNotified = sourceSlave.LastCounterValueNotified
            retval.OrderProgression = sourceSlave.LastOrderProgression
            retval.OrderProgressionNotified = sourceSlave.LastOrderProgressionNotified

            'SlaveState-Info
            retval.SlaveStateInfo = slaveState

            'TierStates
            If (slaveState.SignalState IsNot Nothing) Then
                'mindestens 1 Tier für 24V ist vorhanden

                'Tier 1
                retval.TierState1 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slaveState.SignalState.Tier1State)
                retval.TierState2 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slaveState.SignalState.Tier2State)
                retval.TierState3 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slaveState.SignalState.Tier3State)
                retval.TierState4 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slaveState.SignalState.Tier4State)
            Else
                'immer 4 24V-Tiers vorhanden
                retval.TierState1 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                ' Same tier rule as in AddNewSlave: a missing SignalState means four No24V tiers,
                ' already marked notified.
                retval.TierState1.IsNotified = True
                retval.TierState2 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                retval.TierState2.IsNotified = True
                retval.TierState3 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                retval.TierState3.IsNotified = True
                retval.TierState4 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                retval.TierState4.IsNotified = True
            End If

            Return retval
        End Function

        ''' <summary>
        ''' Refreshes an existing cached item in place and keeps its log. The configuration is
        ''' swapped, runtime infos missing from the cache are created, and notified flags are
        ''' re-armed where the new configuration raised a threshold or duration. Without a cached
        ''' item with the same Id, it falls through to AddNewTask. The item is refreshed, service
        ''' calls included, while LockObject is held, so a slave event cannot change it meanwhile.
        ''' </summary>
        Public Shared Sub UpdateTask(ByVal task As DTO.Task, ByVal serviceClient As WinServiceClient)
            If (task Is Nothing) Then
                Throw New ArgumentNullException("task")
            End If

            If (serviceClient Is Nothing) Then
                Throw New ArgumentNullException("serviceClient")
            End If

            Log.Debug("TaskInfoItemCache->UpdateTask: Anforderung Task zu aktualisieren empfangen")

            ' Set inside the lock and read after it, so that AddNewTask, with its service calls,
            ' runs after the lock has been released.
            Dim taskInfoItemNotFound As Boolean = False
            Dim infoItem As TaskInfoItem = Nothing

            'Eine komplette Neuauflistung ist zu langsam und nicht notwendig. Der Task selbst wird aus der Config geladen, 
            'der letzte Logeintrag des Tasks wird komplett aus dem Cache übernommen. Alle TaskSlaveRuntimeInfos werden
            'aus dem Cache ermittelt und reaktualisiert und ggf. neu erstellt
            SyncLock (LockObject)
                Log.Debug("TaskInfoItemCache->UpdateTask: TaskInfoItem auch Cache auslesen")
                infoItem = TaskItems.FirstOrDefault(Function(t) t.TaskConfig.Id = task.Id)

                If (infoItem IsNot Nothing) Then
                    Log.Debug("TaskInfoItemCache->UpdateTask: Task austauschen")
                    ' The new configuration replaces the old one before the slave loop, so the
                    ' thresholds compared below are the new ones. The cached runtime values and
                    ' the log stay.
                    infoItem.TaskConfig = task

                    ' For each slave in the new configuration, a slave without a cached runtime
                    ' info gets one from CreateNewTaskSlaveRuntimeInfo. A slave that has one gets
                    ' its notified flags re-checked against the new thresholds.
                    For Each configSlave In task.Slaves

                        Log.Debug("TaskInfoItemCache->UpdateTask: TaskSlaveRuntimeInfos aktualisieren")
                        ' Runtime infos are matched to configured slaves by MacId. Runtime infos
                        ' whose slave is no longer in task.Slaves are left in place.
                        Dim slaveRuntimeInfo = infoItem.SlaveRuntimeInfo.FirstOrDefault(Function(s) s.SlaveStateInfo.Config.MacId = configSlave.MacId)
                        If (slaveRuntimeInfo Is Nothing) Then
                            'Slave nicht in Task vorhanden => neuanlage nach Lesen der Infos
                            Log.Debug("TaskInfoItemCache->UpdateTask: SlaveRuntimeInfo nicht gefunden => neu anlegen")

                            ' Takes two service round-trips per missing slave. When the service
                            ' does not know the MacId, the slave gets no runtime info this time.
                            Dim slaveConfig As SlaveInfo = serviceClient.GetSlaveConfigByMacId(configSlave.MacId)
                            If (slaveConfig IsNot Nothing) Then
                                Dim stateInfo As SlaveStateInfo = serviceClient.GetSlaveState(slaveConfig.Id)
                                Dim slaveRuntimeInfoNew As TaskSlaveRuntimeInfo = CreateNewTaskSlaveRuntimeInfo(configSlave, stateInfo)

                                infoItem.SlaveRuntimeInfo.Add(slaveRuntimeInfoNew)
                            Else
                                Log.Debug("TaskInfoItemCache->UpdateTask: GetSlaveConfigByMacId returns Nothing")
                            End If

                        Else
                            Log.Debug("TaskInfoItemCache->UpdateTask: bestehende SlaveRuntimeInfo korrigieren")

                            'wurde CounterWert per Config erhöht, so darf die Notifikation erneut erfolgen
                            If (configSlave.CounterValue > slaveRuntimeInfo.CounterValue) Then
                                ' Raising a threshold above the cached value re-arms its
                                ' notification. Example: cached counter 80 and new configured
                                ' CounterValue 100 give 100 > 80, so CounterValueNotified becomes
                                ' False.
                                slaveRuntimeInfo.CounterValueNotified = False
                            End If

                            'wurde OrderProgression per Config erhöht, so darf die Notifikation erneut erfolgen
                            If (configSlave.OrderProgression > slaveRuntimeInfo.OrderProgression) Then
                                ' Same rule for progress: a configured 50 against a cached 30
                                ' re-arms OrderProgressionNotified.
                                slaveRuntimeInfo.OrderProgressionNotified = False
                            End If

                            'wurde das Durchlaufen von Tier1/Tier2/Tier3/Tier4 per Config aktiviert, so darf die Notifikation erneut erfolgen (falls noch nicht erfolgt).
                            If (configSlave.RunOnTier1Changed) Then
                                ' A tier is re-armed only when the configuration enables its
                                ' trigger, the tier is already notified, and fewer seconds have
                                ' passed since ReceivedTime than the configured duration. Example:
                                ' received 8 seconds ago with Tier1Duration 20 gives 8 < 20, so
                                ' IsNotified becomes False. Received 25 seconds ago, it stays
                                ' True.
                                Log.Debug("TaskInfoItemCache->UpdateTask: Duration für Tier1 prüfen, wenn nicht erreicht und notified auf true, dann zurücksetzen (=> Duration wurde erhoeht)")

                                'Ermittlung, ob Duration aktuell bereits erreicht wurde
                                If (slaveRuntimeInfo.TierState1.IsNotified) Then
                                    ' Elapsed time is measured from ReceivedTime to UtcNow.
                                    ' Math.Abs makes a ReceivedTime in the future count by its
                                    ' distance as well.
                                    Dim diff As TimeSpan = DateTime.UtcNow.Subtract(slaveRuntimeInfo.TierState1.ReceivedTime)
                                    If (Math.Abs(diff.TotalSeconds) < configSlave.Tier1Duration) Then
                                        'Duration noch nicht erreicht => Notified zurücksetzen
                                        slaveRuntimeInfo.TierState1.IsNotified = False
                                    End If
                                End If
                            End If

                            ' Same rule for tier 2, checked against Tier2Duration.
                            If (configSlave.RunOnTier2Changed) Then
                                Log.Debug("TaskInfoItemCache->UpdateTask: Duration für Tier2 prüfen, wenn nicht erreicht und notified auf true, dann zurücksetzen (=> Duration wurde erhoeht)")

                                'Ermittlung, ob Duration aktuell bereits erreicht wurde
                                If (slaveRuntimeInfo.TierState2.IsNotified) Then
                                    Dim diff As TimeSpan = DateTime.UtcNow.Subtract(slaveRuntimeInfo.TierState2.ReceivedTime)
                                    If (Math.Abs(diff.TotalSeconds) < configSlave.Tier2Duration) Then
                                        'Duration noch nicht erreicht => Notified zurücksetzen
                                        slaveRuntimeInfo.TierState2.IsNotified = False
                                    End If
                                End If
                            End If

                            ' Same rule for tier 3, checked against Tier3Duration.
                            If (configSlave.RunOnTier3Changed) Then
                                Log.Debug("TaskInfoItemCache->UpdateTask: Duration für Tier3 prüfen, wenn nicht erreicht und notified auf true, dann zurücksetzen (=> Duration wurde erhoeht)")

                                'Ermittlung, ob Duration aktuell bereits erreicht wurde
                                If (slaveRuntimeInfo.TierState3.IsNotified) Then
                                    Dim diff As TimeSpan = DateTime.UtcNow.Subtract(slaveRuntimeInfo.TierState3.ReceivedTime)
                                    If (Math.Abs(diff.TotalSeconds) < configSlave.Tier3Duration) Then
                                        'Duration noch nicht erreicht => Notified zurücksetzen
                                        slaveRuntimeInfo.TierState3.IsNotified = False
                                    End If
                                End If
                            End If

                            ' Same rule for tier 4, checked against Tier4Duration.
                            If (configSlave.RunOnTier4Changed) Then
                                Log.Debug("TaskInfoItemCache->UpdateTask: Duration für Tier1 prüfen, wenn nicht erreicht und notified auf true, dann zurücksetzen (=> Duration wurde erhoeht)")

                                'Ermittlung, ob Duration aktuell bereits erreicht wurde
                                If (slaveRuntimeInfo.TierState4.IsNotified) Then
                                    Dim diff As TimeSpan = DateTime.UtcNow.Subtract(slaveRuntimeInfo.TierState4.ReceivedTime)
                                    If (Math.Abs(diff.TotalSeconds) < configSlave.Tier4Duration) Then
                                        'Duration noch nicht erreicht => Notified zurücksetzen
                                        slaveRuntimeInfo.TierState4.IsNotified = False
                                    End If
                                End If
                            End If

                            'Werden CounterValue oder OrderProgression (zurückgesetzt), so wird erwartet, dass die CounterValue
                            'auf 0 gesetzt wurde und bei 0 kein Notified erfolgen darf. Daher entsprechende Ereignisse nicht reaktivieren,
                            'da sie durch das Counter/Order-Reset schon notified wurden
                            'CounterValueNotified aktualisieren
                            If (configSlave.CounterValue > 0) Then
                                ' Example: notified, cached counter 40 and threshold 60 give 40 <
                                ' 60, so CounterValueNotified becomes False. A threshold of 0
                                ' skips this block entirely.
                                Log.Debug("TaskInfoItemCache->UpdateTask: CounterValue prüfen, wenn noch nicht erreicht und notfied auf true, dann zurücksetzen (=> CounterValue wurde erhoeht)")
                                If (slaveRuntimeInfo.CounterValueNotified) Then
                                    'Pruefen, ob CounerValue bereits erreicht
                                    If (slaveRuntimeInfo.CounterValue < configSlave.CounterValue) Then
                                        'CounterValue noch nicht erreicht => Notified-Info entfernen
                                        slaveRuntimeInfo.CounterValueNotified = False
                                    End If
                                End If
                            End If

                            'OrderProgressionNotified aktualisieren
                            If (configSlave.OrderProgression > 0) Then
                                ' Same check for order progress. Example: notified, cached
                                ' progress 25 and configured 50 give OrderProgressionNotified
                                ' False. A configured 0 skips the check.
                                Log.Debug("TaskInfoItemCache->UpdateTask: OrderProgression prüfen, wenn noch nicht erreicht und notfied auf true, dann zurücksetzen (=> OrderProgression wurde erhoeht)")
                                If (slaveRuntimeInfo.OrderProgressionNotified) Then
                                    'Pruefen, ob OrderProgression bereits erreicht
                                    If (slaveRuntimeInfo.OrderProgression < configSlave.OrderProgression) Then
                                        'OrderProgression noch nicht erreicht => Notified-Info entfernen
                                        slaveRuntimeInfo.OrderProgressionNotified = False
                                    End If
                                End If
                            End If
                        End If
                    Next

                    Log.Debug("TaskInfoItemCache->UpdateTask: Aktualisiertes TaskInfoItem im Cache aktualisieren")
                    ' RemoveAll with the same Id followed by Add moves the item to the end of the
                    ' list. It also drops any other cached item with that Id, leaving exactly one.
                    TaskItems.RemoveAll(Function(t) t.TaskConfig.Id = task.Id)
                    TaskItems.Add(infoItem)
                Else
                    ' Not found: AddNewTask is called below, after the lock has been released.
                    taskInfoItemNotFound = True
                End If
            End SyncLock

            'Ggf. neue Task hinzufügen
            If (taskInfoItemNotFound = True) Then
                Log.Debug("TaskInfoItemCache->UpdateTask: TaskInfoItem nicht gefunden => neu anlegen un in Cache aufnehmen")
                ' AddNewTask queries the service for every slave and adds the item under its own
                ' lock.
                AddNewTask(task, serviceClient)
            End If
        End Sub

        ''' <summary>
        ''' Removes every cached item with the same task name, whatever its Id, then calls
        ''' UpdateTask. Unless another item with task.Id but a different name remains, UpdateTask
        ''' then finds nothing and rebuilds the item through AddNewTask. The removed item's log and
        ''' runtime state are not kept. The lock is released between the removal and UpdateTask.
        ''' </summary>
        Public Shared Sub UpdateTaskByName(ByVal task As DTO.Task, ByVal serviceClient As WinServiceClient)
            Log.Debug("TaskInfoItemCache->UpdateTaskByName: TaskInfoItem anhand von TaskName aktualisieren")
            SyncLock (LockObject)
                Log.Debug("TaskInfoItemCache->UpdateTaskByName: TaskInfoItem anhand von TaskName aus Cache löschen")
                TaskItems.RemoveAll(Function(t) t.TaskConfig.Name = task.Name)
            End SyncLock

            Log.Debug("TaskInfoItemCache->UpdateTaskByName: TaskInfoItem anhand von TaskName aktualisieren => über UpdateTask-Methode")
            UpdateTask(task, serviceClient)
        End Sub

        ''' <summary>
        ''' Builds a new item from scratch. For each configured slave it asks the service for the
        ''' slave's config by MacId and its state by Id, and only slaves for which both come back
        ''' get a runtime info. The notified flags for counter and progress are derived from the
        ''' Last* values saved in the configuration, and every tier starts as notified. The service
        ''' calls run without the lock. Only the final Add takes it, and it does not check for an
        ''' existing item with the same Id.
        ''' </summary>
        Public Shared Sub AddNewTask(ByVal task As DTO.Task, ByVal serviceClient As WinServiceClient)
            If (task Is Nothing) Then
                Throw New ArgumentNullException("task")
            End If

            If (serviceClient Is Nothing) Then
                Throw New ArgumentNullException("serviceClient")
            End If

            Log.Debug("TaskInfoItemCache->AddNewTask: TaskInfoItem in Cache aufnehmen")

            'TaskInfoItem erstellen
            Log.Debug("TaskInfoItemCache->AddNewTask: TaskInfoItem erstellen und Task zuordnen")
            Dim infoItem As New TaskInfoItem()
            infoItem.TaskConfig = task

            'Für jeden Slave eine Runtimeinfo erstellen
            For Each configSlave In task.Slaves
                ' This object is created for every slave but added to the item only when both
                ' service lookups succeed.
                Log.Debug("TaskInfoItemCache->AddNewTask: Für jeden Slave eine SlaveRuntimeInfo erstellen und TaskInfoItem zuordenen")
                Dim slaveRuntimeInfo As New TaskSlaveRuntimeInfo()

                ' A slave the service does not know by MacId is skipped for now. It can still gain
                ' a runtime info later through UpdateTask or AddNewSlave.
                Dim slaveConfig As SlaveInfo = serviceClient.GetSlaveConfigByMacId(configSlave.MacId)

                If (slaveConfig Is Nothing) Then
                    'Slave ist aktuell nicht verfügbar => Cache ignorieren
                    Log.Debug(Translate._P("TaskInfoItemCache->AddNewTask: SlaveConfig für Slave %1 konnte nicht ermittelt werden", configSlave.MacId))
                Else
                    ' The state is queried by the service's slave Id, not by MacId.
                    Dim slaveState As SlaveStateInfo = serviceClient.GetSlaveState(slaveConfig.Id)

                    If (slaveState Is Nothing) Then
                        'Slave ist aktuell nicht verfügbar => Cache ignorieren
                        Log.Debug(Translate._P("TaskInfoItemCache->AddNewTask: SlaveState für Slave %1 konnte nicht ermittelt werden", configSlave.MacId))
                    Else
                        ' Stores the result of Clone() rather than the object returned by the
                        ' service.
                        slaveRuntimeInfo.SlaveStateInfo = slaveState.Clone()

                        'CounterValue
                        If (slaveState.CounterInfo IsNot Nothing) Then
                            slaveRuntimeInfo.CounterValue = slaveState.CounterInfo.RawCounterValue
                        End If

                        'Ist der ermittelte CounterValue größer als der gespeicherte LastCounterValue?
                        'Ja => Bisherige Werte übernehmen
                        'Nein => CounterValueNotified=false & Wert erneut anzeigen
                        If (slaveRuntimeInfo.CounterValue >= configSlave.LastCounterValue) Then
                            'Ist der gespeicherte CounterValueNotified=true?
                            'Ja => Ist der gespeicherte CounterValue größer als der gespeicherte counterValueNotified-Wert?
                            '  Ja => CounterValueNotified=False, 
                            '  Nein => CounterValueNotified=True 
                            'Nein => CounterValueNotified=False 
                            If (configSlave.LastCounterValueNotified) Then
                                ' Decides CounterValueNotified. A live counter below the saved
                                ' LastCounterValue gives False. Otherwise a saved flag of False
                                ' gives False, and a saved True stays True unless the configured
                                ' threshold is above LastCounterValue. Example: live 120, Last
                                ' 100, saved True and threshold 150 give 100 < 150, so False. With
                                ' threshold 80 the result is True. Live 90 with Last 100 gives
                                ' False.
                                If (configSlave.LastCounterValue < configSlave.CounterValue) Then
                                    slaveRuntimeInfo.CounterValueNotified = False
                                Else
                                    slaveRuntimeInfo.CounterValueNotified = True
                                End If
                            Else
                                slaveRuntimeInfo.CounterValueNotified = False
                            End If
                        Else
                            'Anderer CounterWert als bisher => Notification wieder aktivieren
                            slaveRuntimeInfo.CounterValueNotified = False
                        End If

                        'OrderProgression
                        If (slaveState.CounterInfo IsNot Nothing AndAlso slaveState.OrderInfo IsNot Nothing) Then
                            If (slaveState.OrderInfo.TargetAmount <> 0) Then
                                ' Same formula as in AddNewSlave: RawCounterValue / TargetAmount *
                                ' 100. It is skipped when CounterInfo or OrderInfo is missing or
                                ' TargetAmount is 0, leaving progress as the new object has it.
                                slaveRuntimeInfo.OrderProgression = (slaveState.CounterInfo.RawCounterValue / slaveState.OrderInfo.TargetAmount) * 100
                            End If
                        End If

                        'Ist der ermittelte OrderProgressionValue größer als der gespeicherte Order ProgressionValue
                        'Ja => Bisherige Werte übernehmen
                        'Nein => OrderProgressionNotified=false & Wert erneut anzeigen
                        If (slaveRuntimeInfo.OrderProgression >= configSlave.LastOrderProgression) Then
                            'Ist der gespeicherte OrderProgressionNotified=true?
                            'Ja => Ist der gespeicherte OrderProgressionValue größer als der gespeicherte OrderProgressionNotified-Wert?
                            '  Ja => OrderProgressionNotified=False, 
                            '  Nein => OrderProgressionNotified=True 
                            'Nein => OrderProgressionNotified=False 
                            If (configSlave.LastOrderProgressionNotified) Then
                                ' Same decision for OrderProgressionNotified. Live progress below
                                ' LastOrderProgression gives False. Otherwise the saved flag is
                                ' kept, except that a saved True becomes False when the configured
                                ' progress is above LastOrderProgression. Example: live 60, Last
                                ' 50, saved True and configured 75 give False. Configured 40 gives
                                ' True.
                                If (configSlave.LastOrderProgression < configSlave.OrderProgression) Then
                                    slaveRuntimeInfo.OrderProgressionNotified = False
                                Else
                                    slaveRuntimeInfo.OrderProgressionNotified = True
                                End If
                            Else
                                slaveRuntimeInfo.OrderProgressionNotified = False
                            End If
                        Else
                            'Anderer OrderProgressionWert als bisher => Notification wieder aktivieren
                            slaveRuntimeInfo.OrderProgressionNotified = False
                        End If

                        'SlaveState- / Tier-Infos => keine Übernahme, da akt. Infos aktueller sind.
                        'Somit akt. Status des Slaves festlegen
                        Log.Debug("TaskInfoItemCache->AddNewTask: akt. Status des Slave in SlaveRuntimeInfo festlegen")
                        If (slaveState.SignalState IsNot Nothing) Then
                            'mindestens 1 Tier für 24V ist vorhanden

                            'Tier 1
                            slaveRuntimeInfo.TierState1 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slaveState.SignalState.Tier1State)
                            slaveRuntimeInfo.TierState2 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slaveState.SignalState.Tier2State)
                            slaveRuntimeInfo.TierState3 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slaveState.SignalState.Tier3State)
                            slaveRuntimeInfo.TierState4 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(slaveState.SignalState.Tier4State)
                        Else
                            'immer 4 24V-Tiers vorhanden
                            slaveRuntimeInfo.TierState1 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                            slaveRuntimeInfo.TierState2 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                            slaveRuntimeInfo.TierState3 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                            slaveRuntimeInfo.TierState4 = TaskSlaveRuntimeTierInfoBO.CreateNewTaskSlaveRuntimeTierInfo(SlaveTierState.No24V)
                        End If

                        ' Every tier is marked notified after creation, whatever its signal, so a
                        ' tier already active when the task is added counts as reported.
                        slaveRuntimeInfo.TierState1.IsNotified = True
                        slaveRuntimeInfo.TierState2.IsNotified = True
                        slaveRuntimeInfo.TierState3.IsNotified = True
                        slaveRuntimeInfo.TierState4.IsNotified = True

                        infoItem.SlaveRuntimeInfo.Add(slaveRuntimeInfo)
                    End If
                End If
            Next

            ' The item is local until this Add, so only this step needs the lock.
            SyncLock (LockObject)
                Log.Debug("TaskInfoItemCache->AddNewTask: TaskInfoItem in Cache aufnehmen")
                TaskItems.Add(infoItem)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Removes every cached item whose TaskConfig.Id equals task.Id, together with its log and
        ''' runtime infos. An unknown Id changes nothing.
        ''' </summary>
        Public Shared Sub DeleteTask(ByVal task As DTO.Task)
            Log.Debug("TaskInfoItemCache->DeleteTask: TaskInfoItem aus Cache entfernen")
            SyncLock (LockObject)
                TaskItems.RemoveAll(Function(t) t.TaskConfig.Id = task.Id)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Applies one slave event to every cached task that holds a runtime info for that slave,
        ''' matched by SlaveStateInfo.Config.Id, so a slave shared by several tasks is updated in
        ''' each.
        ''' </summary>
        Public Shared Sub UpdateTaskSlaveRuntimeInfos(ByVal eventInfo As DTO.EventNotifyInfo)
            Log.Debug("TaskInfoItemCache->UpdateTaskSlaveRuntimeInfos: SlaveRuntimeInfos aktualisieren")
            If (eventInfo Is Nothing) Then
                Throw New ArgumentNullException("eventInfo")
            End If

            ' Both argument checks run before the lock is taken. A Nothing eventInfo throws
            ' ArgumentNullException, and a missing SlaveState throws ArgumentException.
            If (eventInfo.SlaveState Is Nothing) Then
                Throw New ArgumentException(Translate._NT("Unknown SlaveState"))
            End If

            ' Without Config there is no Id to match, so the whole event is skipped silently.
            If (eventInfo.SlaveState.Config IsNot Nothing) Then
                SyncLock (LockObject)

                    For Each infoItem In TaskItems
                        Log.Debug(Translate._P("TaskInfoItemCache->UpdateTaskSlaveRuntimeInfos: Prüfe SlaveRuntimeInfos für Task %1", infoItem.TaskConfig.Name))

                        For Each slaveRuntimeInfo In infoItem.SlaveRuntimeInfo
                            ' There is no Exit For after a match, so every runtime info with this
                            ' slave Id in a task is updated.
                            If (slaveRuntimeInfo.SlaveStateInfo.Config.Id = eventInfo.SlaveState.Config.Id) Then
                                Log.Debug(Translate._P("TaskInfoItemCache->UpdateTaskSlaveRuntimeInfos: Prüfe SlaveRuntimeInfos für Task %1  / Slave %2 - %3", infoItem.TaskConfig.Name, slaveRuntimeInfo.SlaveStateInfo.Config.Id.ToString(Globalization.CultureInfo.InvariantCulture), slaveRuntimeInfo.SlaveStateInfo.Config.Name))

                                'SlaveStateInfo clonen
                                slaveRuntimeInfo.SlaveStateInfo = eventInfo.SlaveState.Clone()

                                'CounterValue
                                Log.Debug(Translate._P("TaskInfoItemCache->UpdateTaskSlaveRuntimeInfos: Prüfe SlaveRuntimeInfos für Task %1  / Slave %2 - %3 => Prüfe CounterValue", infoItem.TaskConfig.Name, slaveRuntimeInfo.SlaveStateInfo.Config.Id.ToString(Globalization.CultureInfo.InvariantCulture), slaveRuntimeInfo.SlaveStateInfo.Config.Name))
                                If (eventInfo.SlaveState.CounterInfo IsNot Nothing) Then

                                    ' CounterValueChanged is set to True on any difference and is
                                    ' never cleared in this method.
                                    If (slaveRuntimeInfo.CounterValue <> eventInfo.SlaveState.CounterInfo.RawCounterValue) Then
                                        slaveRuntimeInfo.CounterValueChanged = True
                                    End If

                                    ' When the event's counter is lower than the cached one, the
                                    ' counter takes the new value and its notification is
                                    ' re-armed. Example: cached 120 and event 5 re-arm it. When
                                    ' the event's counter is equal or higher, only the value
                                    ' changes and the notified flag is kept.
                                    If (slaveRuntimeInfo.CounterValue > eventInfo.SlaveState.CounterInfo.RawCounterValue) Then
                                        'Counter wurde erhöht
                                        slaveRuntimeInfo.CounterValue = eventInfo.SlaveState.CounterInfo.RawCounterValue
                                        slaveRuntimeInfo.CounterValueNotified = False
                                    Else
                                        slaveRuntimeInfo.CounterValue = eventInfo.SlaveState.CounterInfo.RawCounterValue
                                    End If
                                End If

                                'OrderProgression
                                Log.Debug(Translate._P("TaskInfoItemCache->UpdateTaskSlaveRuntimeInfos: Prüfe SlaveRuntimeInfos für Task %1  / Slave %2 - %3 => Prüfe OrderProgression", infoItem.TaskConfig.Name, slaveRuntimeInfo.SlaveStateInfo.Config.Id.ToString(Globalization.CultureInfo.InvariantCulture), slaveRuntimeInfo.SlaveStateInfo.Config.Name))
                                ' Progress is recomputed only when CounterInfo and OrderInfo are
                                ' both present and TargetAmount is non-zero. Otherwise the cached
                                ' progress and its flag stay as they were.
                                If (eventInfo.SlaveState.CounterInfo IsNot Nothing AndAlso eventInfo.SlaveState.OrderInfo IsNot Nothing) Then
                                    If (eventInfo.SlaveState.OrderInfo.TargetAmount <> 0) Then
                                        ' Example: RawCounterValue 30 and TargetAmount 120 give 30
                                        ' / 120 * 100 = 25, stored as Decimal.
                                        Dim currentOrderProgression As Decimal = (eventInfo.SlaveState.CounterInfo.RawCounterValue / eventInfo.SlaveState.OrderInfo.TargetAmount) * 100
                                        ' Mirrors the counter rule: a drop in progress re-arms
                                        ' OrderProgressionNotified, while a rise or no change
                                        ' keeps the flag.
                                        If (slaveRuntimeInfo.OrderProgression > currentOrderProgression) Then
                                            'OrderProgression wurde erhöht
                                            slaveRuntimeInfo.OrderProgression = currentOrderProgression
                                            slaveRuntimeInfo.OrderProgressionNotified = False
                                        Else
                                            slaveRuntimeInfo.OrderProgression = currentOrderProgression
                                        End If
                                    End If
                                End If

                                'Tier-States
                                Log.Debug(Translate._P("TaskInfoItemCache->UpdateTaskSlaveRuntimeInfos: Prüfe SlaveRuntimeInfos für Task %1  / Slave %2 - %3 => Prüfe Tier-States", infoItem.TaskConfig.Name, slaveRuntimeInfo.SlaveStateInfo.Config.Id.ToString(Globalization.CultureInfo.InvariantCulture), slaveRuntimeInfo.SlaveStateInfo.Config.Name))
                                ' An EventId.Reconnected event counts as a reconnect and
                                ' goes through UpdateTaskSlaveRuntimeTierInfoOnReconnect. Every
                                ' other event ID uses UpdateTaskSlaveRuntimeTierInfo.
                                If (eventInfo.SlaveState.SignalState IsNot Nothing) Then
                                    'SlaveState hat 24V-Signal(e)

                                    If (eventInfo.EventID = EventId.Reconnected) Then
                                        'Reconnect-Fall => es darf kein Notifyerfolgen, Status Notifyed wird übernommen
                                        'Tier 1
                                        slaveRuntimeInfo.TierState1 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfoOnReconnect(slaveRuntimeInfo.TierState1, eventInfo.SlaveState.SignalState.Tier1State, eventInfo)
                                        ' Each tier's cached info and its new state go to the
                                        ' reconnect variant, and the object it returns replaces
                                        ' the cached tier info.
                                        slaveRuntimeInfo.TierState2 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfoOnReconnect(slaveRuntimeInfo.TierState2, eventInfo.SlaveState.SignalState.Tier2State, eventInfo)
                                        slaveRuntimeInfo.TierState3 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfoOnReconnect(slaveRuntimeInfo.TierState3, eventInfo.SlaveState.SignalState.Tier3State, eventInfo)
                                        slaveRuntimeInfo.TierState4 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfoOnReconnect(slaveRuntimeInfo.TierState4, eventInfo.SlaveState.SignalState.Tier4State, eventInfo)
                                    Else
                                        'Hohes Signal
                                        'Tier 1
                                        slaveRuntimeInfo.TierState1 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfo(slaveRuntimeInfo.TierState1, eventInfo.SlaveState.SignalState.Tier1State, eventInfo)
                                        slaveRuntimeInfo.TierState2 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfo(slaveRuntimeInfo.TierState2, eventInfo.SlaveState.SignalState.Tier2State, eventInfo)
                                        slaveRuntimeInfo.TierState3 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfo(slaveRuntimeInfo.TierState3, eventInfo.SlaveState.SignalState.Tier3State, eventInfo)
                                        slaveRuntimeInfo.TierState4 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfo(slaveRuntimeInfo.TierState4, eventInfo.SlaveState.SignalState.Tier4State, eventInfo)
                                    End If

                                Else
                                    'SlaveState hat kein 24V-Signal

                                    'immer 4 24V-Tiers vorhanden
                                    slaveRuntimeInfo.TierState1 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfo(slaveRuntimeInfo.TierState1, SlaveTierState.No24V, eventInfo)
                                    ' Without any 24V signal, each tier is updated to No24V and
                                    ' then forced to notified, overriding what the helper set.
                                    ' Losing 24V therefore leaves no tier pending notification.
                                    slaveRuntimeInfo.TierState1.IsNotified = True
                                    slaveRuntimeInfo.TierState2 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfo(slaveRuntimeInfo.TierState2, SlaveTierState.No24V, eventInfo)
                                    slaveRuntimeInfo.TierState2.IsNotified = True
                                    slaveRuntimeInfo.TierState3 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfo(slaveRuntimeInfo.TierState3, SlaveTierState.No24V, eventInfo)
                                    slaveRuntimeInfo.TierState3.IsNotified = True
                                    slaveRuntimeInfo.TierState4 = TaskSlaveRuntimeTierInfoBO.UpdateTaskSlaveRuntimeTierInfo(slaveRuntimeInfo.TierState4, SlaveTierState.No24V, eventInfo)
                                    slaveRuntimeInfo.TierState4.IsNotified = True
                                End If
                            End If
                        Next
                    Next
                End SyncLock
            End If
        End Sub

        ''' <summary>
        ''' Returns the Clone() results of the cached items in a new list taken under the lock.
        ''' Callers can add to or remove from the returned list without changing TaskItems.
        ''' </summary>
        Public Shared Function GetAll() As List(Of TaskInfoItem)
            Log.Debug("TaskInfoItemCache->GetAll")
            Dim retval As New List(Of TaskInfoItem)

            SyncLock (LockObject)
                retval = TaskItems.Select(Function(qItem) CType(qItem.Clone(), TaskInfoItem)).ToList()
            End SyncLock

            Return retval
        End Function

        ''' <summary>
        ''' speichert die aktuellen Tasks im Cache in der übergebenen Datei
        ''' </summary>
        ''' <param name="fileName"></param>
        Public Shared Sub SaveCache(ByVal fileName As String)
            ' Works from GetAll's clones, so the lock is held only while cloning and not during
            ' serialization.
            Dim allTask As List(Of TaskInfoItem) = GetAll()

            Dim taskList As New List(Of DTO.Task)

            For Each infoItem In allTask
                taskList.Add(infoItem.TaskConfig)
            Next

            ' A Nothing, empty or whitespace-only fileName selects the serializer overload without
            ' a file name, which is the route the parameterless SaveCache takes.
            If (String.IsNullOrWhiteSpace(fileName)) Then
                TaskListSerializer.SaveTaskListConfiguration(taskList)
            Else
                TaskListSerializer.SaveTaskListConfiguration(fileName, taskList)
            End If

        End Sub

        ''' <summary>
        ''' speichert die aktuellen Tasks im Cache in der Standarddatei
        ''' </summary>
        Public Shared Sub SaveCache()
            SaveCache("")
        End Sub

        ''' <summary>
        ''' Replaces the cached runtime info of one slave in one task with the given object. The
        ''' task is found by Id and the entry by SlaveStateInfo.Config.Id. If either is not cached,
        ''' nothing changes and the object is not added. The object itself is stored, so later
        ''' changes to it by the caller also change the cache.
        ''' </summary>
        Public Shared Sub UpdateTaskSlaveRuntimeInfo(ByVal task As DTO.Task, ByVal slaveRuntimeInfo As DTO.TaskSlaveRuntimeInfo)
            If (task Is Nothing) Then
                Throw New ArgumentNullException("task")
            End If

            If (slaveRuntimeInfo Is Nothing) Then
                Throw New ArgumentNullException("slaveRuntimeInfo")
            End If

            ' This log call reads slaveRuntimeInfo.SlaveStateInfo.Config, so both must be set
            ' before the method is called.
            Log.Debug(Translate._P("TaskInfoItemCache->UpdateTaskSlaveRuntimeInfo: Aktualisiere SlaveRuntimeInfo für Task %1  / Slave %2  /  %3", task.Name, slaveRuntimeInfo.SlaveStateInfo.Config.Id.ToString(Globalization.CultureInfo.InvariantCulture), slaveRuntimeInfo.SlaveStateInfo.Config.Name))

            SyncLock (LockObject)

                For Each infoItem In TaskItems
                    If (infoItem.TaskConfig.Id = task.Id) Then
                        'Task gefunden

                        'SlaveStateInfo clonen
                        For Each sri In infoItem.SlaveRuntimeInfo
                            ' Matched by SlaveStateInfo.Config.Id, as in
                            ' UpdateTaskSlaveRuntimeInfos.
                            If (sri.SlaveStateInfo.Config.Id = slaveRuntimeInfo.SlaveStateInfo.Config.Id) Then
                                Log.Debug(Translate._P("TaskInfoItemCache->UpdateTaskSlaveRuntimeInfo: SlaveRuntimeInfo für Task %1 / Slave %2 / %3 wird aus Cache entfernt", task.Name, slaveRuntimeInfo.SlaveStateInfo.Config.Id.ToString(Globalization.CultureInfo.InvariantCulture), slaveRuntimeInfo.SlaveStateInfo.Config.Name))
                                'sri aus Cache entfernen
                                infoItem.SlaveRuntimeInfo.Remove(sri)

                                'slaveRuntimeInfo zufügen
                                Log.Debug(Translate._P("TaskInfoItemCache->UpdateTaskSlaveRuntimeInfo: SlaveRuntimeInfo für Task %1 / Slave %2 / %3 wird in Cache aufgenommen", task.Name, slaveRuntimeInfo.SlaveStateInfo.Config.Id.ToString(Globalization.CultureInfo.InvariantCulture), slaveRuntimeInfo.SlaveStateInfo.Config.Name))
                                infoItem.SlaveRuntimeInfo.Add(slaveRuntimeInfo)
                                ' Exit For right after Remove and Add ends the loop over
                                ' infoItem.SlaveRuntimeInfo, so the collection is not enumerated
                                ' further after being changed. Only the first match is replaced,
                                ' and the replacement is appended at the end.
                                Exit For
                            End If
                        Next

                        ' The first task with a matching Id ends the search, whether or not a
                        ' slave entry was replaced.
                        Exit For
                    End If
                Next
            End SyncLock
        End Sub

        ''' <summary>
        ''' Empties the cache under the lock. Logs and runtime state of all tasks are dropped, and
        ''' items return only through later AddNewTask or UpdateTask calls.
        ''' </summary>
        Public Shared Sub ClearCache()
            Log.Debug("TaskInfoItemCache wird geleert")
            SyncLock (LockObject)
                TaskItems.Clear()
            End SyncLock
        End Sub

#End Region

    End Class


End Namespace
