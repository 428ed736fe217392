Imports System.Threading
Imports GARNELIA.WIN.Cache
Imports GARNELIA.WIN.TaskAction

Namespace Handler

    ''' <summary>
    ''' Switches task execution on and off and runs the actions of the tasks that are due.
    ''' </summary>
    Public NotInheritable Class TaskHandler

        Private Shared mIsTaskExecutionActive As Boolean

        ''' <summary>The actions by their definition; an action runs a task info that it can execute.</summary>
        Private Shared ReadOnly Actions As New Dictionary(Of TaskActionTypeDefinition, TaskActionBase) From {
            {TaskActionTypeDefinition.ExecuteApplicationDefinition, New ExecuteProcessTaskAction()}}

        ''' <summary>Raised on every assignment of IsTaskExecutionActive, also when the value stays.</summary>
        Public Shared Event TaskExecutionActiveChanged As EventHandler(Of EventArgs)

        Private Sub New()
        End Sub

        Public Shared Property IsTaskExecutionActive As Boolean
            Get
                Return mIsTaskExecutionActive
            End Get
            Set(value As Boolean)
                mIsTaskExecutionActive = value
                Log.Info(Translate._P("Aufgabenverarbeitung aktiv: %1", value.ToString()))
                RaiseEvent TaskExecutionActiveChanged(Nothing, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Checks every slave of every cached task: a tier change that has lasted the slave's duration,
        ''' a counter or order progression that has reached its threshold (above 0) and a changed counter
        ''' count as notified from now on. The task's action runs once for the slave when one of them is
        ''' one the task asks for, the task is active and task execution is on.
        ''' </summary>
        Friend Shared Sub ExecuteDueTasks()
            For Each item As DTO.TaskInfoItem In TaskInfoItemCache.GetAll()
                For Each runtime As DTO.TaskSlaveRuntimeInfo In item.SlaveRuntimeInfo
                    Dim slave As DTO.TaskSlave = item.TaskConfig.Slaves.FirstOrDefault(Function(s) s.MacId = runtime.SlaveStateInfo.Config.MacId)
                    If slave Is Nothing Then Continue For

                    Dim updated As DTO.TaskSlaveRuntimeInfo = CType(runtime.Clone(), DTO.TaskSlaveRuntimeInfo)
                    Dim notified As Boolean = False
                    Dim due As Boolean = False
                    CheckTier(updated.TierState1, slave.RunOnTier1Changed, slave.Tier1Duration, notified, due)
                    CheckTier(updated.TierState2, slave.RunOnTier2Changed, slave.Tier2Duration, notified, due)
                    CheckTier(updated.TierState3, slave.RunOnTier3Changed, slave.Tier3Duration, notified, due)
                    CheckTier(updated.TierState4, slave.RunOnTier4Changed, slave.Tier4Duration, notified, due)
                    If slave.CounterValue > 0 AndAlso Not updated.CounterValueNotified AndAlso updated.CounterValue >= slave.CounterValue Then
                        updated.CounterValueNotified = True
                        notified = True
                        due = True
                    End If
                    If slave.OrderProgression > 0 AndAlso Not updated.OrderProgressionNotified AndAlso updated.OrderProgression >= slave.OrderProgression Then
                        updated.OrderProgressionNotified = True
                        notified = True
                        due = True
                    End If
                    If updated.CounterValueChanged Then
                        updated.CounterValueChanged = False
                        notified = True
                        due = due Or slave.NotifyAppOnCounterValueChanged
                    End If

                    If notified Then TaskInfoItemCache.UpdateTaskSlaveRuntimeInfo(item.TaskConfig, updated)
                    If due AndAlso item.TaskConfig.IsActive AndAlso IsTaskExecutionActive Then RunAction(item, updated.SlaveStateInfo)
                Next
            Next
        End Sub

        ''' <summary>A tier whose change has lasted duration seconds becomes notified (as a new object: the cache shares the old one).</summary>
        Private Shared Sub CheckTier(ByRef tier As DTO.TaskSlaveRuntimeTierInfo, runOnChange As Boolean, duration As Integer, ByRef notified As Boolean, ByRef due As Boolean)
            If tier Is Nothing OrElse tier.IsNotified OrElse DateTime.UtcNow.Subtract(tier.ReceivedTime).TotalSeconds < duration Then Return
            tier = CType(tier.Clone(), DTO.TaskSlaveRuntimeTierInfo)
            tier.IsNotified = True
            notified = True
            due = due Or runOnChange
        End Sub

        ''' <summary>Runs the task's action for the slave on a thread of its own, so that waiting for a program holds nothing up.</summary>
        Private Shared Sub RunAction(item As DTO.TaskInfoItem, slaveState As DTO.SlaveStateInfo)
            If item.TaskConfig.Action Is Nothing Then Return
            Dim info As ITaskActionInfo = CType(item.TaskConfig.Action.Clone(), ITaskActionInfo)
            info.TaskInfo = item
            info.SlaveStateInfo = slaveState
            For Each pair In Actions
                If pair.Value.CanExecute(info) Then
                    Log.Info(Translate._P("Aufgabe %1: %2 für %3", item.TaskConfig.Name, pair.Key.ToString(), slaveState.Config.Name))
                    ThreadPool.QueueUserWorkItem(Sub() pair.Value.Execute(info))
                    Return
                End If
            Next
            TaskInfoItemCache.AddErrorMessageToTaskLog(item.TaskConfig, Translate._T("Für die Aktion der Aufgabe ist keine Ausführung vorhanden."))
        End Sub

    End Class

End Namespace
