' Runs the application as a tray icon rather than a main window and wires the service clients, the
' task handler, event forwarding and the forms together. The constructor's order matters: task
' execution stays off while the cached task list is rebuilt, and it is only switched on from the
' configuration once the tray icon exists. Service events are wrapped with a UTC timestamp and
' handed to EventNotifyHandler. The tray icon's menu calls back into this class to show forms,
' toggle execution or exit. Dispose undoes the subscriptions and handlers in an order that keeps
' the saved startup state intact.
Imports System.Globalization
Imports GARNELIA.WIN.Client

Public Class AppContext
    Inherits System.Windows.Forms.ApplicationContext

    Private mService As WinServiceClient = Nothing
    Private mEventService As WinEventServiceClient = Nothing

    Private mApplicationNotify As NotifyIcon
    Private mTaskListForm As TaskListForm

    Private mInfoForm As InfoForm = New InfoForm()
    Private mContextMenu As NotifyIconContextMenu = Nothing

    ''' <summary>
    ''' While task execution is off, this timer flips the tray icon between its two images so that
    ''' the icon blinks; mActiveIconShown tracks which image is showing.
    ''' </summary>
    Private mIconChangeTimer As Timer
    Private mActiveIconShown As Boolean

    Public Sub New(ByVal showTasklistFormOnStartup As Boolean)
        Log.Debug("Neue AppContext-Instanz wird erzeugt")

        mActiveIconShown = False
        mIconChangeTimer = New Timer()
        ' At 700 ms per tick, one full active-inactive blink cycle takes 1.4 s.
        mIconChangeTimer.Interval = 700

        AddHandler mIconChangeTimer.Tick, AddressOf TimerIntervalElapsed

        Log.Debug("Initialisierung der Service-Clients")
        mService = New WinServiceClient(Configuration.Language, New ServiceExceptionHandler(Translate._T("WIN Service")))
        mEventService = New WinEventServiceClient(Configuration.Language, New ServiceExceptionHandler(Translate._T("WIN Event Service")))

        Log.Debug("TaskHandler während Initialisierung stoppen")
        ' Execution is switched off before the change handler is attached, because SetAppIcon
        ' would touch mApplicationNotify, which does not exist yet.
        Handler.TaskHandler.IsTaskExecutionActive = False
        AddHandler Handler.TaskHandler.TaskExecutionActiveChanged, AddressOf TaskActionHandlerStateChanged

        Log.Debug("EventNotifyHandler initialisieren")
        Handler.EventNotifyHandler.StartEventNotifyProcessing()

        Log.Debug("Taskliste anhand tasks.xml in Cache laden")
        ' Saved counter state is merged into each slave by the pair of task Id and slave MacId.
        ' For example, a counter entry with TaskId 7 and MacId X fills only slave X of task 7.
        ' Slaves without an entry keep their defaults.
        Dim _TaskList = Serialization.TaskListSerializer.ReadTaskListConfiguration()
        Dim _CounterList = Serialization.CounterNotifyLogSerializer.ReadCounterNotify()
        For Each _Task In _TaskList
            For Each _Slave In _Task.Slaves
                Dim _CounterEntry = _CounterList.FirstOrDefault(Function(l) l.TaskId = _Task.Id And l.MacId = _Slave.MacId)
                If _CounterEntry IsNot Nothing Then
                    ' Daten übernehmen
                    _Slave.LastCounterValue = _CounterEntry.LastCounterValue
                    _Slave.LastCounterValueNotified = _CounterEntry.LastCounterValueNotified
                    _Slave.LastOrderProgression = _CounterEntry.LastOrderProgression
                    _Slave.LastOrderProgressionNotified = _CounterEntry.LastOrderProgressionNotified
                End If
            Next
            ' The cache entry is updated once per task, after all of its slaves have been merged.
            Cache.TaskInfoItemCache.UpdateTask(_Task, mService)
        Next

        Log.Debug("Eventhandler für Service registrieren")
        mEventService.Subscribe(New Client.Events.SlaveStateChangedEvent(AddressOf SlaveStateChangedHandler))
        mEventService.Subscribe(New Client.Events.OrderChangedEvent(AddressOf OrderChangedHandler))
        mEventService.Subscribe(New Client.Events.ReconnectEvent(AddressOf ReconnectHandler))
        mEventService.Subscribe(New Client.Events.NewSlaveEvent(AddressOf NewSlaveHandler))

        Log.Debug("NotifyMenu initialisieren")
        mContextMenu = New NotifyIconContextMenu()

        mApplicationNotify = New NotifyIcon()
        AddHandler mApplicationNotify.MouseClick, AddressOf mApplicationNotify_MouseClick

        mApplicationNotify.Text = "WINtoApplication - Contoso Signalgeräte GmbH"
        ' The menu holds no logic of its own; these delegates route its items back to this class.
        mContextMenu.ExitApplication = AddressOf Me.ExitApplication
        mContextMenu.ShowTaskListForm = AddressOf Me.ShowTaskListForm
        mContextMenu.ShowInfoForm = AddressOf Me.ShowInfoForm
        mContextMenu.ActivateTaskExecution = AddressOf Me.ActivateTaskExecution
        mContextMenu.DeActivateTaskExecution = AddressOf Me.DeactivateTaskExecution

        mApplicationNotify.Icon = My.Resources.Resources.WINtoApplication_Inactive
        mApplicationNotify.Visible = True
        mApplicationNotify.ContextMenuStrip = mContextMenu

        Log.Debug("DevExpress UI-Skins laden")
        DevExpress.UserSkins.BonusSkins.Register()
        DevExpress.Skins.SkinManager.EnableFormSkins()

        Log.Debug("Status von TaskHandler anhand Configuration/ini setzen")
        ' The change handler and the tray icon are both in place by now, so any change event
        ' raised here goes through TaskActionHandlerStateChanged and updates the icon.
        Handler.TaskHandler.IsTaskExecutionActive = Configuration.ActivateTaskHandlerOnApplicationStartup

        AddHandler Tools.IniFileWatcher.IniFileChanged, AddressOf IniFileChanged
        Tools.IniFileWatcher.StartIniFileMonitoring()

        ' When the form is not requested here, it is opened later by a left click on the tray icon
        ' or by the menu.
        If showTasklistFormOnStartup = True Then
            ShowTaskListForm()
        End If
    End Sub

    ' Anzeige der Tasklist anstoßen
    ' natürlich nur, wenn mApplicationNotify erstellt wurde (Applikation läuft, etc)
    Private Sub mApplicationNotify_MouseClick(sender As Object, eventArgs As MouseEventArgs)
        If eventArgs.Button = MouseButtons.Left Then
            ShowTaskListForm()
        End If
    End Sub

    ''' <summary>
    ''' The new INI content is not reloaded; the user is only told to restart the application.
    ''' </summary>
    Private Sub IniFileChanged()
        Log.Error("Änderung der INI-Datei erkannt. Hinweis an UI angezeigt")
        GlobalFunctions.MsgBox(
            Translate._T("Die Konfigurationsdatei der Anwendung wurde geändert. Um die korrekte Funktion der Anwendung sicherzustellen, starten Sie diese bitte neu."),
            MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Nothing)
    End Sub

    Protected Overrides Sub ExitThreadCore()
        MyBase.ExitThreadCore()
    End Sub

    Private Sub ActivateTaskExecution()
        Handler.TaskHandler.IsTaskExecutionActive = True
    End Sub

    Private Sub DeactivateTaskExecution()
        Handler.TaskHandler.IsTaskExecutionActive = False
    End Sub

    ''' <summary>
    ''' The form is created on first use and created again if the user has closed (disposed) it.
    ''' Then it is made visible and brought to the front, so repeated clicks reuse a single window.
    ''' </summary>
    Private Sub ShowTaskListForm()
        If mTaskListForm Is Nothing Then
            mTaskListForm = New TaskListForm(mService)
            mTaskListForm.Show()
        Else
            If mTaskListForm.IsDisposed = True Then
                mTaskListForm = New TaskListForm(mService)
                mTaskListForm.Show()
            End If
        End If
        If Not mTaskListForm.Visible Then
            mTaskListForm.Visible = True
        End If
        mTaskListForm.BringToFront()
    End Sub

    ''' <summary>
    ''' mInfoForm is already created in its field initializer, so the first call usually only makes
    ''' it visible. The Nothing branch applies after Dispose has cleared the field.
    ''' </summary>
    Private Sub ShowInfoForm()
        If mInfoForm Is Nothing Then
            mInfoForm = New InfoForm()
            mInfoForm.Show()
        Else
            If mInfoForm.IsDisposed = True Then
                mInfoForm = New InfoForm()
                mInfoForm.Show()
            End If
        End If
        If Not mInfoForm.Visible Then
            mInfoForm.Visible = True
        End If
        mInfoForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Cache and counter state are written before ExitThread ends the message loop, so that the
    ''' next start can restore them in the constructor.
    ''' </summary>
    Private Sub ExitApplication()
        Tools.IniFileWatcher.StopIniFileMonitoring()
        Cache.TaskInfoItemCache.SaveCache()
        Serialization.CounterNotifyLogSerializer.SaveCounterNotify()
        ExitThread()
    End Sub

    ''' <summary>
    ''' The current state is saved as the startup value, so the next constructor run restores
    ''' whatever the user last chose.
    ''' </summary>
    Private Sub TaskActionHandlerStateChanged(ByVal sender As Object, ByVal eventArgs As EventArgs)
        Configuration.ActivateTaskHandlerOnApplicationStartup = Handler.TaskHandler.IsTaskExecutionActive
        SetAppIcon()
    End Sub

    ''' <summary>
    ''' A running blink timer is stopped first. Then the icon shows the active image steadily, or
    ''' the timer starts the blinking when execution is off.
    ''' </summary>
    Private Sub SetAppIcon()
        If mIconChangeTimer.Enabled = True Then
            mIconChangeTimer.Stop()
        End If
        If Handler.TaskHandler.IsTaskExecutionActive = True Then
            mApplicationNotify.Icon = My.Resources.Resources.WINtoApplication_Active
            mActiveIconShown = True
        Else
            mIconChangeTimer.Start()
        End If
    End Sub

    Private Sub TimerIntervalElapsed()
        If mActiveIconShown = True Then
            mApplicationNotify.Icon = My.Resources.Resources.WINtoApplication_Inactive
            mActiveIconShown = False
        Else
            mApplicationNotify.Icon = My.Resources.Resources.WINtoApplication_Active
            mActiveIconShown = True
        End If
    End Sub

    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' free other state (managed objects).
            If Not mEventService Is Nothing Then
                ' These mirror the four Subscribe calls in the constructor, one per handler.
                mEventService.Unsubscribe(New Client.Events.SlaveStateChangedEvent(AddressOf SlaveStateChangedHandler))
                mEventService.Unsubscribe(New Client.Events.OrderChangedEvent(AddressOf OrderChangedHandler))
                mEventService.Unsubscribe(New Client.Events.ReconnectEvent(AddressOf ReconnectHandler))
                mEventService.Unsubscribe(New Client.Events.NewSlaveEvent(AddressOf NewSlaveHandler))

                mEventService.Close()
                mEventService = Nothing
            End If

            If Not mService Is Nothing Then
                mService.Close()
                mService = Nothing
            End If
            If Not mInfoForm Is Nothing Then
                mInfoForm.Close()
                mInfoForm = Nothing
            End If
            If Not mTaskListForm Is Nothing Then
                mTaskListForm.Close()
                mTaskListForm = Nothing
            End If

            ' The handler is removed before execution is switched off, so shutdown does not
            ' overwrite the saved startup state with False.
            RemoveHandler Handler.TaskHandler.TaskExecutionActiveChanged, AddressOf TaskActionHandlerStateChanged
            Handler.TaskHandler.IsTaskExecutionActive = False

            Handler.EventNotifyHandler.StopEventNotifyProcessing()

            If Not mIconChangeTimer Is Nothing Then
                mIconChangeTimer.Dispose()
                mIconChangeTimer = Nothing
            End If

            If Not mContextMenu Is Nothing Then
                mContextMenu.Dispose()
                mContextMenu = Nothing
            End If
        End If

        ' The tray icon is disposed even when disposing is False, so it does not stay visible
        ' after the context goes away.
        If Not mApplicationNotify Is Nothing Then
            mApplicationNotify.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Each forwarded event carries the local UTC time at which it was received. The timestamp is
    ''' logged with the invariant culture, so its format does not depend on the user's locale.
    ''' </summary>
    Private Shared Sub PostEventNotifyInfoItem(eventID As Client.Events.EventId, slaveStateInfo As DTO.SlaveStateInfo)
        Dim _info As New DTO.EventNotifyInfo()
        _info.EventID = eventID
        _info.SlaveState = slaveStateInfo
        _info.LocalUtcTimestamp = DateTime.UtcNow
        Handler.EventNotifyHandler.ReceiveEventNotifyInfo(_info)
        Log.Debug(Translate._P("Ereignisweiterleitung an EventNotifyHandler: EventID=%1 / Timestamp=%2", eventID.ToString(), _info.LocalUtcTimestamp.ToString(CultureInfo.InvariantCulture)))
    End Sub

#Region "Eventhandler"
    Private Sub OrderChangedHandler(slaveState As DTO.SlaveStateInfo)
        ' Order changes that carry no OrderInfo are dropped without being forwarded.
        If slaveState.OrderInfo IsNot Nothing Then
            PostEventNotifyInfoItem(Client.Events.EventId.OrderInformationPresent, slaveState)
        End If
    End Sub

    Private Sub ReconnectHandler()
        ' A separate client is opened and closed just for this query. After a reconnect, one
        ' Reconnected event is posted for every slave state that comes back.
        Dim _tmpService As New WinServiceClient(Configuration.Language, New ServiceExceptionHandler(Translate._T("WIN Service")))
        Dim _tmpViewInfo = _tmpService.GetControlCenterViewInfo(0)
        _tmpService.Close()
        Dim _states As IList(Of DTO.SlaveStateInfo) = _tmpViewInfo.SlaveStates
        For Each _info In _states
            PostEventNotifyInfoItem(Client.Events.EventId.Reconnected, _info)
        Next
    End Sub

    Private Sub NewSlaveHandler(slaveId As Short, masterMacId As String, slavesOnMasterCount As Integer)
        ' The current state of the new slave is fetched through a short-lived client and then
        ' forwarded as NewSlaveDetected.
        Dim _tmpService As New WinServiceClient(Configuration.Language, New ServiceExceptionHandler(Translate._T("WIN Service")))
        Dim _info As DTO.SlaveStateInfo = Nothing
        _info = _tmpService.GetSlaveState(slaveId)
        _tmpService.Close()
        PostEventNotifyInfoItem(Client.Events.EventId.NewSlaveDetected, _info)
    End Sub

    Private Sub SlaveStateChangedHandler(ByVal slaveStateInfo As DTO.SlaveStateInfo)
        PostEventNotifyInfoItem(Client.Events.EventId.SlaveStateChanged, slaveStateInfo)
    End Sub
#End Region
End Class
