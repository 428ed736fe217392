Imports System.Threading
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO

''' <summary>
''' Watches the lamp states of the slaves (from the service's state events) and queues a popup when a tier
''' has stayed in a state that the user's notify configuration names for at least its time offset.
''' </summary>
Public NotInheritable Class NotifyPopupHandler
    ''' <summary>
    ''' LoadConfig replaces the whole list, so it is not ReadOnly; callers only ever get clones of
    ''' its entries.
    ''' </summary>
    Private Shared mConfigs As New List(Of SlaveNotifyConfig)
    ''' <summary>
    ''' The last full state per slave id, which the popup content is built from.
    ''' </summary>
    Private Shared ReadOnly mStates As New Dictionary(Of Integer, SlaveStateInfo)
    ''' <summary>
    ''' Per slave: each tier's current state, when it last changed, and the state last taken as
    ''' notified.
    ''' </summary>
    Private Shared ReadOnly mNotified As New Dictionary(Of Integer, SlaveNotifyState)
    ''' <summary>
    ''' Guards all three collections, because the state events and the popup thread's CheckSlaves
    ''' run on different threads.
    ''' </summary>
    Private Shared ReadOnly mLock As New Object

    Private Sub New()
    End Sub

    Public Shared Sub LoadConfig()
        SyncLock mLock
            mConfigs = NotifyPopupSettingStore.LoadAndUpgradeUserSettings()
        End SyncLock
    End Sub

    Public Shared Sub SaveConfig()
        SyncLock mLock
            NotifyPopupSettingStore.SaveUserSettings(mConfigs)
        End SyncLock
    End Sub

    ''' <summary>A copy of the slave's configuration; a new one when it has none and createNew is set.</summary>
    Public Shared Function GetSlaveNotifyConfig(slaveId As Integer, createNew As Boolean) As SlaveNotifyConfig
        SyncLock mLock
            Dim config = mConfigs.FirstOrDefault(Function(c) c.SlaveId = slaveId)
            ' A clone, so edits to the returned object take effect only through
            ' SetSlaveNotifyConfig.
            If config IsNot Nothing Then Return DirectCast(config.Clone(), SlaveNotifyConfig)
            Return If(createNew, New SlaveNotifyConfig(slaveId), Nothing)
        End SyncLock
    End Function

    Public Shared Sub SetSlaveNotifyConfig(config As SlaveNotifyConfig)
        SyncLock mLock
            ' Removing first keeps at most one configuration per slave; a clone is stored so the
            ' caller's object stays separate.
            mConfigs.RemoveAll(Function(c) c.SlaveId = config.SlaveId)
            mConfigs.Add(DirectCast(config.Clone(), SlaveNotifyConfig))
        End SyncLock
    End Sub

    ''' <summary>Takes the states the slaves have now as already notified.</summary>
    Public Shared Sub InitializeCurrentSlaveState(service As Client.WinServiceClient)
        ' Each current state is recorded and then copied into the last-notified state, so
        ' CheckTier sees no change and states already present at startup raise no popup.
        For Each info In service.GetControlCenterViewInfo(0).SlaveStates
            SetCurrentSlaveState(info)
            SyncLock mLock
                Dim notified = mNotified(info.Config.Id)
                notified.LastNotifiedStateTier1 = notified.CurrentStateTier1
                notified.LastNotifiedStateTier2 = notified.CurrentStateTier2
                notified.LastNotifiedStateTier3 = notified.CurrentStateTier3
                notified.LastNotifiedStateTier4 = notified.CurrentStateTier4
            End SyncLock
        Next
    End Sub

    Public Shared Sub SetCurrentSlaveState(info As SlaveStateInfo)
        If info?.Config Is Nothing Then Return
        SyncLock mLock
            Dim notified As SlaveNotifyState = Nothing
            If Not mNotified.TryGetValue(info.Config.Id, notified) Then
                ' The first event for a slave creates its entry; until then CheckSlaves skips that
                ' slave.
                notified = New SlaveNotifyState(info.Config.Id)
                mNotified(info.Config.Id) = notified
            End If
            Dim now = Date.Now
            notified.LastReceived = now
            ' A Received time moves only when its tier changes, so it marks when the current state
            ' began; repeated identical events update only LastReceived.
            If notified.CurrentStateTier1 <> info.SignalState.Tier1State Then notified.ReceivedTier1 = now
            If notified.CurrentStateTier2 <> info.SignalState.Tier2State Then notified.ReceivedTier2 = now
            If notified.CurrentStateTier3 <> info.SignalState.Tier3State Then notified.ReceivedTier3 = now
            If notified.CurrentStateTier4 <> info.SignalState.Tier4State Then notified.ReceivedTier4 = now
            notified.CurrentStateTier1 = info.SignalState.Tier1State
            notified.CurrentStateTier2 = info.SignalState.Tier2State
            notified.CurrentStateTier3 = info.SignalState.Tier3State
            notified.CurrentStateTier4 = info.SignalState.Tier4State
            mStates(info.Config.Id) = info
        End SyncLock
    End Sub

    Private Shared Function IsNotifyState(tier As ConfigNotifySlaveStateTier, state As SlaveTierState) As Boolean
        ' Any state other than On or Blink counts as Off.
        Dim flag = If(state = SlaveTierState.On, NotifySlaveState.On, If(state = SlaveTierState.Blink, NotifySlaveState.Blink, NotifySlaveState.Off))
        ' A tier with no configuration never notifies; otherwise NotifyValue is a bit set of the
        ' states to report.
        Return tier IsNot Nothing AndAlso (tier.NotifyValue And flag) <> 0
    End Function

    ''' <summary>Checks one tier: due when its state changed since the last notify and has lasted the offset.</summary>
    Private Shared Function CheckTier(config As SlaveNotifyConfig, tier As ConfigNotifySlaveStateTier, current As SlaveTierState, ByRef lastNotified As SlaveTierState, received As Date) As Boolean
        ' For example, with an offset of 30 s, a change at 10:00:00 is still not due at 10:00:20
        ' but is due at 10:00:30. Once due, lastNotified takes the state even when it is not one
        ' to report, so only a new change can notify again.
        If current = lastNotified OrElse Date.Now < received.AddSeconds(config.NotifyTimeOffset) Then Return False
        lastNotified = current
        Return IsNotifyState(tier, current)
    End Function

    Public Shared Sub CheckSlaves()
        SyncLock mLock
            For Each config In mConfigs
                Dim notified As SlaveNotifyState = Nothing
                If Not mNotified.TryGetValue(config.SlaveId, notified) Then Continue For
                Dim due = CheckTier(config, config.NotifyStateTier1, notified.CurrentStateTier1, notified.LastNotifiedStateTier1, notified.ReceivedTier1)
                ' Or, not OrElse, so every tier is checked and has its lastNotified updated even
                ' when an earlier tier is already due; a slave gets at most one popup per pass.
                due = CheckTier(config, config.NotifyStateTier2, notified.CurrentStateTier2, notified.LastNotifiedStateTier2, notified.ReceivedTier2) Or due
                due = CheckTier(config, config.NotifyStateTier3, notified.CurrentStateTier3, notified.LastNotifiedStateTier3, notified.ReceivedTier3) Or due
                due = CheckTier(config, config.NotifyStateTier4, notified.CurrentStateTier4, notified.LastNotifiedStateTier4, notified.ReceivedTier4) Or due
                ' SetCurrentSlaveState fills mStates and mNotified together, so a slave found in
                ' mNotified also has a state here.
                If due Then NotifyPopupFormHandler.Enqueue(GetPopupData(mStates(config.SlaveId)))
            Next
        End SyncLock
    End Sub

    Private Shared Function GetPopupData(info As SlaveStateInfo) As NotifyPopupData
        Dim c = info.Config
        Dim s = info.SignalState
        ' Drops alpha to leave the 24-bit RGB; a tier with no solid state gives 0.
        Dim rgb = Function(r As SlaveStateRef) If(r Is Nothing, 0, r.Color.ToArgb() And &HFFFFFF)
        Return New NotifyPopupData With {
            .SlaveName = c.Name,
            .Channel1Name = c.Tier1Solid?.Name, .Channel2Name = c.Tier2Solid?.Name, .Channel3Name = c.Tier3Solid?.Name, .Channel4Name = c.Tier4Solid?.Name,
            .Channel1Color = rgb(c.Tier1Solid), .Channel2Color = rgb(c.Tier2Solid), .Channel3Color = rgb(c.Tier3Solid), .Channel4Color = rgb(c.Tier4Solid),
            .Channel1State = s.Tier1State <> SlaveTierState.Off, .Channel2State = s.Tier2State <> SlaveTierState.Off,
            .Channel3State = s.Tier3State <> SlaveTierState.Off, .Channel4State = s.Tier4State <> SlaveTierState.Off,
            .Channel1StateBlink = s.Tier1State = SlaveTierState.Blink, .Channel2StateBlink = s.Tier2State = SlaveTierState.Blink,
            .Channel3StateBlink = s.Tier3State = SlaveTierState.Blink, .Channel4StateBlink = s.Tier4State = SlaveTierState.Blink}
    End Function
End Class

''' <summary>
''' The queue of due notifications and the thread that shows them in NotifyPopupForm, one after the other,
''' with the notify sound.
''' </summary>
Public NotInheritable Class NotifyPopupFormHandler
    Private Shared ReadOnly mQueue As New Queue(Of NotifyPopupData)
    Private Shared mThread As Thread
    Private Shared mAbortRequested As Boolean

    Private Sub New()
    End Sub

    Public Shared Sub StartThread()
        mAbortRequested = False
        ' A background thread, so it does not keep the process alive on exit.
        mThread = New Thread(AddressOf Run) With {.IsBackground = True, .Name = "NotifyPopup"}
        ' STA is required for the WinForms popup run on this thread.
        mThread.SetApartmentState(ApartmentState.STA)
        mThread.Start()
    End Sub

    Public Shared Sub StopThread()
        mAbortRequested = True
        ' Waits at most 2 s; the loop sees the flag only between popups, because Application.Run
        ' blocks while a popup is open.
        mThread?.Join(2000)
    End Sub

    Public Shared Function IsThreadAbortRequested() As Boolean
        Return mAbortRequested
    End Function

    Public Shared Sub Enqueue(data As NotifyPopupData)
        ' Stamped outside the lock; the time is set on the caller's object before it is queued.
        data.Queued = Date.Now
        SyncLock mQueue
            mQueue.Enqueue(data)
        End SyncLock
    End Sub

    Public Shared Function GetNotifyCount() As Integer
        SyncLock mQueue
            Return mQueue.Count
        End SyncLock
    End Function

    Public Shared Function DequeueNextNotify() As NotifyPopupData
        SyncLock mQueue
            ' Nothing when the queue is empty, which Run treats as nothing to show.
            Return If(mQueue.Count > 0, mQueue.Dequeue(), Nothing)
        End SyncLock
    End Function

    Public Shared Sub Clear()
        SyncLock mQueue
            mQueue.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Every 250 ms it checks the slaves and shows at most one popup. Application.Run blocks until
    ''' that form closes, so popups come one after another, and while one is open CheckSlaves does
    ''' not run.
    ''' </summary>
    Private Shared Sub Run()
        Try
            While Not mAbortRequested
                NotifyPopupHandler.CheckSlaves()
                Dim data = DequeueNextNotify()
                If data IsNot Nothing Then
                    UtilOld.PlayNotifySound()
                    Application.Run(New NotifyPopupForm(data))
                End If
                Thread.Sleep(250)
            End While
        Catch ex As ThreadInterruptedException
        End Try
    End Sub
End Class
