Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

Imports System.Threading
Imports System.Reflection
Imports GARNELIA.WIN.Connector
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Modules.ControlCenter
Imports GARNELIA.WIN.Modules.OrderManagement
Imports GARNELIA.WIN.Modules.Productiveness
Imports GARNELIA.WIN.Modules.SlaveRuntime
Imports GARNELIA.WIN.Modules.ControlRules
Imports GARNELIA.WIN.RemoteAccess
Imports GARNELIA.WIN.Service
Imports GARNELIA.WIN.USB
Imports Softwork.Text


Partial Public Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements Connector.IConnectorEventCallback

#Region "Startup form"

    ' Startup display, called if a command line argument was given

    Private Sub ShowSlaveRuntimeStartup(sView As String)
        ' Val parses only the leading numeric part of the argument, for example "12abc" gives 12.
        ' Text with no leading number gives 0, and CInt rounds fractional values.
        Dim view As DTO.ViewInfo = MainModule.gService.GetViewById(CInt(Val(sView)))

        ' Maybe optimize gService.GetViewByLetters where possible from ViewInfo cache

        Dim sFilterList As String = String.Join(";", view.ViewSlaves.Select(Function(qItem) (qItem.SlaveId)))

        Dim nFilterCount As Integer = StringToken.GetTokenCount(sFilterList)

        ' If View found was emtpy, return
        If nFilterCount = 0 Then Return

        ' Simulate ShowSlaveRuntime(
        ShowSlaveRuntimeInternal(sFilterList,
        False,
        MainModule.Startup.AutostartFullscreen,
        Nothing,
        False,
        MainModule.Startup.AutostartTime,
        Nothing,
        Nothing,
        view.Id)
    End Sub

#End Region

#Region "Public interface"

    ' Notify main form and all windows about view changes
    Public Sub NotifyViewChanged(Optional nViewId As Integer = -1,
                                 Optional nSlaveId As Integer = -1)
        ' If no view id given, don't do anything, we only what to update the 
        ' list of machines.
        If nViewId <> -1 Then
            ' Refresh view cache of the service (because we use the paramter
            ' cache from the server)
            MainModule.gService.CacheReloadView(nViewId)
        End If
        ' Fire view change event to update all listeners with the new information
        MainModule.gService.FireViewChangedEvent(nViewId, False)
        ' The service cache is reloaded and the event fired before the open forms are notified, so
        ' each form reads the updated view. Closed forms are Nothing and are skipped.
        If Not mProductivenessForm Is Nothing Then
            mProductivenessForm.NotifyViewChanged(nViewId, nSlaveId, False)
        End If
        ' Every open slave runtime window is notified, not only the active one.
        For Each f As frmSlaveRuntime In mcfSlaveRuntime
            f.NotifyViewChanged(nViewId, nSlaveId)
        Next
        If Not mRoutingForm Is Nothing Then
            mRoutingForm.NotifyViewChanged(nViewId, nSlaveId)
        End If
    End Sub

    Public Sub ShowProcessingOrders(slaveId As Integer)
        ' ShowOrder() runs first so the orders form is open, because mOrdersForm is used right
        ' after without a null check. The same ordering applies to the two methods below.
        ShowOrder()
        mOrdersForm.ShowProcessingOrders(slaveId, True)
    End Sub

    Public Sub ShowOrder(orderId As Integer)
        ShowOrder()
        mOrdersForm.ShowOrder(orderId, True)
    End Sub

    Private Sub ShowQuickStartOrder()
        ShowOrder()
        mOrdersForm.RibbonQuickStartOrderPressed()
    End Sub

#End Region

#Region "Counter center related methods"

    ' Should be called once for every slave at a reasonable nterval
    Public Sub OnUpdateCounterInfo(nSlaveId As Integer)
        ' Counter updates can come from other threads, so the call is re-queued onto the UI thread
        ' with BeginInvoke. An update that arrives after the form is disposed is dropped.
        If Me.InvokeRequired Then
            Dim d As New UpdateCounterInfoDelegate(AddressOf OnUpdateCounterInfo)
            Try
                Me.BeginInvoke(d, nSlaveId)
            Catch ex As System.ObjectDisposedException
            End Try
        Else
            ' nSlaveId is not used here, so every call refreshes the whole orders form regardless
            ' of which slave changed.
            If Not mOrdersForm Is Nothing Then mOrdersForm.ForceRefresh()
        End If
    End Sub

#End Region

#Region "New event system event handling"

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' This custom window message brings the application to the front. The message is still
        ' passed to the base class below, like every other message.
        If m.Msg = mnWMGarneliaWinActivate Then
            ActivateApp()
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub MainFormApplicationMenuSettingsMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles MainFormApplicationMenuSettingsMenuItem.ItemClick
        ShowSettingsDialog(False)
    End Sub

    Private Sub MainFormApplicationMenuExitMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles MainFormApplicationMenuExitMenuItem.ItemClick
        ExitApp()
    End Sub

#End Region

#Region "Form events"

    Private Sub MainForm_Load(sender As Object,
                              e As EventArgs) _
    Handles MyBase.Load
        Try
            ' Any failure loading the window position is rethrown and aborts the rest of Load.
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
        Try
            ' Don't try to find USB device while splash screen shows, it creates
            ' 2 exclusive file handles through WinUSBNet and DevExpress
            If Not MainModule.gfSplash Is Nothing Then
                ' The poll timer is switched off here and stays off until re-enabled elsewhere.
                ' Its tick also returns early while the splash is set.
                Me.USBDevicePollTimer.Enabled = False
            End If
            MainFormNotifyIcon.Text = MainModule.gsAppTitle
            MainFormNotifyIcon.ContextMenuStrip = MainFormNotifyIconContextMenu
            MainFormRibbonControl.SelectedPage = ControlCenterRibbonPage
            ' Adjust height, set to about 125 (*scaling) + 32
            MainFormRibbonControl.Height = UtilOld.DpiY(Me, 125) + 32
            ' Adjust width, because DevExpress RibbonControl is very ppi unfriendly
            Me.MainFormStatusBarCommStatusItem.Width = UtilOld.DpiX(Me, MainFormStatusBarCommStatusItem.Width)

            ' Menu configuration is loaded before the minimized check and before the connector is
            ' started.
            ReloadMenuConfig()

            ' No control center with specified parent control available at the moment,
            ' so we don't adjust the control height yet.
            If MainModule.Startup.Minimized Then
                Log.Debug("Hauptfenster startet minimiert")
                Me.WindowState = FormWindowState.Minimized
            End If

            ' Configure balloon tip hints
            MasterStatusToolTip.IsBalloon = UtilOld.BalloonTipsEnabled()

            ' Clear status bar
            SetStatus("")

            ' Start connector client and initialize it with the configured language
            mConnectorClient = New Connector.Client(Configuration.Language)
            ' The listener is created after the client, with this form as the callback target for
            ' DeviceConnected and DeviceDisconnected.
            mConnectorEventListener = New ConnectorEventListener(Configuration.Language, Me)

            RefreshMasterPollingState()
        Catch ex As Exception
            Log.Error("Fehler in MainForm_Load()", ex)
            Throw
        End Try
    End Sub

    Private Sub MainForm_FormClosed(sender As Object, e As FormClosedEventArgs) _
    Handles Me.FormClosed

        Cursor.Current = Cursors.WaitCursor
        MainFormNotifyIconContextMenu.Visible = False

        SetStatus(Translate._T("%1 wird beendet ...", MainModule.gsAppTitle))

        ' Unsubscribe event handler
        Try
            ' Only UserAbortException is caught. In that case CleanupOnClose is turned off, and
            ' any other exception from unsubscribing ends the close handler before the remaining
            ' cleanup.
            MainModule.gEventService.Unsubscribe(New GARNELIA.WIN.Client.Events.SlaveStateChangedEvent(
                           New GARNELIA.WIN.Client.Events.Delegates.SlaveStateChanged(AddressOf NotifyPopupHandler.SetCurrentSlaveState)))
            MainModule.gEventService.Unsubscribe(New GARNELIA.WIN.Client.Events.NewSlaveEvent(
                           New GARNELIA.WIN.Client.Events.Delegates.NewSlaveEvent(AddressOf NewSlaveEvent)))
            MainModule.gEventService.Unsubscribe(New GARNELIA.WIN.Client.Events.ViewChangedEvent(
                           New GARNELIA.WIN.Client.Events.Delegates.ViewChanged(AddressOf ViewChangedEvent)))
        Catch ueException As UserAbortException
            ' User abort destroys the credentials and we are done, just don't autoreconnect
            MainModule.gEventService.CleanupOnClose = False
        End Try

        ' Don't try to find USB device while form closes
        Me.USBDevicePollTimer.Enabled = False
        ' Give application a chance to close, no success if save is disabled, showing form still
        If Not frmLostConnection Is Nothing Then
            frmLostConnection.Close()
        End If
        ' Cleanup connector event listener
        CloseConnectorEventListener()
        If Not mConnectorClient Is Nothing Then
            mConnectorClient = Nothing
        End If
        ' We need to disconnect the database so the app can close!
        ' We don't need to close the service, because it was never started on the
        ' client. Only the database is held open by us!
        MainModule.DisconnectDB()
        Try
            ' Saving the position runs last, and any failure is rethrown out of FormClosed.
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub MainForm_Resize(
    sender As Object, e As EventArgs) _
    Handles Me.Resize
        ' Runs on every resize, including the switch to minimized.
        CheckWindowStateAndHide()
    End Sub

    Private Sub MainForm_Shown(
    sender As Object, e As EventArgs) _
    Handles Me.Shown
        ReloadRibbonState()
        ' Control end of minimized start from the Mainform's program flow,
        ' because we won't geht events when the window was not shown yet.
        ' A hidden window won't cause an event and will never cause a SetVisibleCore 
        ' call, but down here at shown we have a second shot if it was a
        ' problem to start really minimized.

        ' We have the possibility to fool the Minimized property by turning this
        ' on, but it is also possible to calculate the minimized state by
        ' testing if WindowState is Minimized and then hide again if the shown
        ' state is true.

        ' Subclassing the WndProc is no longer necessary, because windows
        ' will inform us twice about activation and shown state changes
        ' during startup. (The message reports primarily to the Form class itself!)
        If Me.WindowState = FormWindowState.Minimized Then
            ' A window that is still minimized when first shown is hidden, which leaves only the
            ' notification icon. This covers the case where starting minimized did not take effect
            ' earlier.
            Me.Hide()
        End If
    End Sub

    Private Sub MainForm_KeyDown(
    sender As Object, e As KeyEventArgs) _
    Handles Me.KeyDown
        ' Ctrl+F12 only acts while the slave runtime ribbon page is visible. Handled and
        ' SuppressKeyPress keep the key from reaching the focused control.
        If e.Control AndAlso e.KeyCode = Keys.F12 AndAlso SlaveRuntimeRibbonPage.Visible Then
            MainFormRibbonControl.SelectedPage = SlaveRuntimeRibbonPage
            ShowSlaveRuntimeF12Shortcut()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ' Notify about z order changes of single float bar popup windows
    Private Sub MainForm_MdiChildActivate(
    sender As Object, e As EventArgs) _
    Handles Me.MdiChildActivate
        If Me.ActiveMdiChild Is Nothing Then Return
        ' This is an exact type comparison, so a subclass of frmSlaveRuntime would not trigger the
        ' z-order update. TryCast elsewhere in this form would accept a subclass.
        If Me.ActiveMdiChild.GetType Is GetType(frmSlaveRuntime) Then
            UpdateSlaveRuntimeFormZOrder(DirectCast(Me.ActiveMdiChild, frmSlaveRuntime))
        End If
    End Sub

#End Region

#Region "Child window events"

    ' Control Center form

    Private Sub CurrentControlCenterForm_FormClosed(
            sender As Object, e As FormClosedEventArgs) _
            Handles mControlCenterForm.FormClosed
        If Not mControlCenterForm Is Nothing Then
            ' Release control center
            mControlCenterForm = Nothing
        End If
        ReloadRibbonState()
    End Sub


    ' Productiveness form

    Private Sub CurrentProductivenessForm_FormClosed(
            sender As Object, e As FormClosedEventArgs) _
            Handles mProductivenessForm.FormClosed
        ' Release productiveness form
        mProductivenessForm = Nothing
        ReloadRibbonState()
    End Sub


    ' Routing form

    Private Sub CurrentRoutingForm_FormClosed(
    sender As Object, e As FormClosedEventArgs) _
    Handles mRoutingForm.FormClosed
        ' Release routing form
        mRoutingForm = Nothing
        ReloadRibbonState()
    End Sub


    ' Orders form

    Private Sub CurrentOrdersForm_FormClosed(
    sender As Object, e As FormClosedEventArgs) _
    Handles mOrdersForm.FormClosed
        ' Release orders form
        mOrdersForm = Nothing
        ReloadRibbonState()
    End Sub


    ' Control rules form

    Private Sub CurrentRulesForm_FormClosed(
    sender As Object, e As FormClosedEventArgs) _
    Handles mControlRulesForm.FormClosed
        ' Clearing the field matters because menu handlers test this field for Nothing before
        ' using the form. The ribbon reload then reflects the closed window.
        mControlRulesForm = Nothing
        ReloadRibbonState()
    End Sub


    ' Control Center form

    Private Sub CurrentControlCenterForm_Activated(
    sender As Object, e As EventArgs) _
    Handles mControlCenterForm.Activated
        ReloadRibbonState()
        FocusedFormChanged()
    End Sub


    ' Productiveness form

    Private Sub CurrentProductivenessForm_Activated(
    sender As Object, e As EventArgs) _
    Handles mProductivenessForm.Activated
        ReloadRibbonState()
        FocusedFormChanged()
    End Sub


    ' Routing form

    Private Sub CurrentRoutingForm_Activated(
    sender As Object, e As EventArgs) _
    Handles mRoutingForm.Activated
        ReloadRibbonState()
        FocusedFormChanged()
    End Sub


    ' Orders form

    Private Sub mfOrders_Activated(
    sender As Object, e As EventArgs) _
    Handles mOrdersForm.Activated
        ReloadRibbonState()
        FocusedFormChanged()
    End Sub


    ' Control rules form

    Private Sub CurrentControlRulesForm_Activated(
    sender As Object, e As EventArgs) _
    Handles mControlRulesForm.Activated
        ReloadRibbonState()
        FocusedFormChanged()
    End Sub


    ' Control Center form

    Private Sub CurrentControlCenterForm_LostFocus(
    sender As Object, e As EventArgs) _
    Handles mControlCenterForm.LostFocus
        ReloadRibbonState()
    End Sub


    ' Productiveness form

    Private Sub CurrentProductivenessForm_LostFocus(
    sender As Object, e As EventArgs) _
    Handles mProductivenessForm.LostFocus
        ReloadRibbonState()
    End Sub


    ' Routing form

    Private Sub CurrentRoutingForm_LostFocus(
    sender As Object, e As EventArgs) _
    Handles mRoutingForm.LostFocus
        ReloadRibbonState()
    End Sub


    ' Orders form

    Private Sub CurrentOrdersForm_LostFocus(
    sender As Object, e As EventArgs) _
    Handles mOrdersForm.LostFocus
        ReloadRibbonState()
    End Sub


    ' Control rules form

    Private Sub CurrentControlRulesForm_LostFocus(
    sender As Object, e As EventArgs) _
    Handles mControlRulesForm.LostFocus
        ReloadRibbonState()
    End Sub


    ' SlaveRuntime form

    Private Sub MdiChildren_LocationChanged(
    sender As Object, e As EventArgs)
        ' The exception is rethrown unchanged, so this handler behaves as if there were no Try
        ' block.
        Try
            InvalidateSlaveRuntimeChildren()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub MdiChildren_Resize(
    sender As Object, e As EventArgs)
        Try
            InvalidateSlaveRuntimeChildren()
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "USBDevice poll and status timer, show startup forms"

    ' This timer will try to find masters when no connector event receiver is active,
    ' the code which catches the events steals the messages send by the OS to this
    ' window, so automatic reconnection is impossible.

    ' !!! no sleep called, no cpu load! !!!

    ' Force device detect while form was inactive
    Private Sub USBDevicePollTimer_Tick(
    sender As Object, e As EventArgs) _
    Handles USBDevicePollTimer.Tick
        ' Each early return leaves the timer running, so the tick simply retries until the form is
        ' focusable, no reconnect dialog is open and the splash screen is gone.
        If Not Me.CanFocus Then Return
        If ServiceExceptionHandler.ReconnectDialogVisible Then Return
        ' Splash screen visible?
        If Not MainModule.gfSplash Is Nothing Then Return
        ' Syncronize MasterStatus state icon of notification area with global state variable
        RefreshMasterPollingState()
        ' Stop timer - it may be restarted by DeviceConnected when a device
        ' is connected but cannot be handled yet.
        Me.USBDevicePollTimer.Enabled = False

        ' Show setup wizard if configuration is empty on startup
        ' (and the delay period elapsed)
        If Not mbFirstTickProcessed Then
            ' The flag is set before the database query so the setup wizard check runs only on the
            ' first processed tick, even if the query or the wizard throws.
            mbFirstTickProcessed = True
            ' Check if configuration is empty
            If MainModule.gDB.GetSqlResult(
            Translate._C("SELECT COUNT(*) FROM [masterDevice]"), 0) = 0 Then
                ' 1st start, no masters or slaves
                ActivateApp()
                ' The wizard opens with no masters stored, and the control center view 0 is opened
                ' afterwards.
                Dim frm As New frmSetupAssistent
                frm.StartInitialConfig(Me)
                ShowControlCenterView(0)
            End If
        End If
    End Sub

    ' Possible plugged in state has changed, do the polling again, because
    ' our flag to indicate the polled state is the ShowAsPlugged variable of the state icon
    Private Sub MasterPollingStateTimer_Tick(
    sender As Object, e As EventArgs) _
    Handles MasterPollingStateTimer.Tick
        RefreshMasterPollingState()
    End Sub

    ' Start startup forms after Loading has finished (You can do this with the
    ' FormClosed event, too, but it is triggered also if the form was never Loaded.)
    ' Must be moved to a Timer because we want to delay the control and show the
    ' wizard dialogs after the form was completely shown.
    Private Sub FormStartupTimer_Tick(
    sender As Object, e As EventArgs) _
    Handles FormStartupTimer.Tick
        If Not Me.CanFocus Then Return
        ' Splash still visible?
        If Not MainModule.gfSplash Is Nothing Then Return
        ' The timer is disabled only after the guards above pass, so it keeps firing until the
        ' splash screen is closed. After that, the startup work below runs exactly once.
        FormStartupTimer.Enabled = False

        ' Open windows from startup options:
        OpenAutostartForm()

        ' Checking if a configured master is available at program startup:
        If Not mConnectorClient Is Nothing Then
            Dim lsConnectedMasters As List(Of MasterConfig) = mConnectorClient.GetConnectedMasters()
            Dim lsDbMasters As List(Of MasterDevice) = MainModule.gService.GetAllMasterDevices().ToList()
            Dim lsDbMacIds As List(Of String) = lsDbMasters.Select(Function(qItem As MasterDevice) (qItem.MacId)).ToList()
            ' Only masters that are both plugged in and stored in the database count. With none,
            ' nothing is announced. With several, only the first in the connector's order is
            ' passed on.
            Dim oFirstConnectedMaster As MasterConfig = lsConnectedMasters.Where(Function(oMasterConfig) (lsDbMacIds.Contains(oMasterConfig.MacId))).FirstOrDefault
            If Not oFirstConnectedMaster Is Nothing Then
                ' The same method is reached from MasterDeviceConnected for masters plugged in
                ' later.
                NewMasterConnected(oFirstConnectedMaster)
            End If
        End If

        ' Check for updates after everything else

        If Configuration.CheckForUpdateOnStartup Then
            ' The status text is set before the background worker starts, so the search is visible
            ' while the worker runs.
            SetStatus(Translate._T("Suche nach Produkt-Updates ..."))
            ' Check for updates in background on startup
            UpdateCheckBackgroundWorker.RunWorkerAsync()
        End If
    End Sub

#End Region

#Region "Individual child window close and handling"

    Private Sub CurrentSlaveRuntimeForm_FormClosed(
       sender As Object, e As FormClosedEventArgs)
        ' Handlers are removed and the form dropped from the list only if it is still tracked, so
        ' a repeated FormClosed does nothing but reload the ribbon.
        If mcfSlaveRuntime.Contains(DirectCast(sender, frmSlaveRuntime)) Then
            RemoveHandler DirectCast(sender, frmSlaveRuntime).FormClosed, AddressOf CurrentSlaveRuntimeForm_FormClosed
            RemoveHandler DirectCast(sender, frmSlaveRuntime).Activated, AddressOf CurrentSlaveRuntimeForm_Activated
            RemoveHandler DirectCast(sender, frmSlaveRuntime).LostFocus, AddressOf CurrentSlaveRuntimeForm_LostFocus

            mcfSlaveRuntime.Remove(DirectCast(sender, frmSlaveRuntime))
        End If
        ' The ribbon is reloaded after the list changes, so its state no longer includes the
        ' closed window.
        ReloadRibbonState()
    End Sub

    Private Sub CurrentSlaveRuntimeForm_Activated(
        sender As Object, e As EventArgs)
        ReloadRibbonState()
        FocusedFormChanged()
    End Sub

    Private Sub CurrentSlaveRuntimeForm_LostFocus(
       sender As Object, e As EventArgs)
        ReloadRibbonState()
    End Sub

#End Region

#Region "IConnectorEventCallback implementation"
    ''' <summary>
    ''' A master device was disconnected. Refresh the USB runtime state icon 
    ''' and master status state.
    ''' </summary>
    ''' <param name="macId">Mac id of master which was disconnected from the system</param>
    Public Sub DeviceDisconnected(macId As String) Implements Connector.IConnectorEventCallback.DeviceDisconnected
        RefreshMasterPollingState()
    End Sub

    ''' <summary>
    ''' A slave or master device was connected, act on behalf of the setup
    ''' state or configuration state.
    ''' </summary>
    ''' <param name="deviceInfo">Device configuration needed for automatic slave/master configuration</param>
    Public Sub DeviceConnected(deviceInfo As USB.DeviceInfo) Implements Connector.IConnectorEventCallback.DeviceConnected
        ' Connector callbacks may arrive off the UI thread. Both branches run the same logic, but
        ' the first one marshals it asynchronously with BeginInvoke.
        If Me.InvokeRequired Then
            Try
                Me.BeginInvoke(
                    Sub()
                        ' If the database or service is not ready, or the form cannot take focus,
                        ' the device is not handled now. Restarting the poll timer lets the tick
                        ' detect it later. Device types that are neither slave nor master are
                        ' ignored.
                        If MainModule.IsDbAndServiceConnected() AndAlso Me.CanFocus Then
                            If Util.IsSlaveDevice(deviceInfo.DeviceType) Then
                                ' SLAVE
                                SlaveDeviceConnected()
                            Else
                                If Util.IsMasterDevice(deviceInfo.DeviceType) Then
                                    ' MASTER
                                    MasterDeviceConnected(deviceInfo)
                                End If
                            End If
                        Else
                            ' Restart device polling
                            Me.USBDevicePollTimer.Enabled = True
                        End If
                    End Sub)
            Catch ex As ObjectDisposedException

            End Try
        Else

            If MainModule.IsDbAndServiceConnected() AndAlso Me.CanFocus Then
                If Util.IsSlaveDevice(deviceInfo.DeviceType) Then
                    ' SLAVE
                    SlaveDeviceConnected()
                Else
                    If Util.IsMasterDevice(deviceInfo.DeviceType) Then
                        ' MASTER
                        MasterDeviceConnected(deviceInfo)
                    End If
                End If
            Else
                ' Restart device polling
                Me.USBDevicePollTimer.Enabled = True
            End If
        End If
    End Sub

    Private Sub SlaveDeviceConnected()
        ' Users without device configuration permission get no reaction to a plugged-in slave.
        If Not Configuration.UserPermission.CanAddOrEditDeviceConfig Then
            Return
        End If
        ActivateApp()

        Dim allMaster() As DTO.MasterDevice = MainModule.gService.GetAllMasterDevices()
        ' Slave setup needs at least one stored master of type CDStick or CDStickWhite. Without
        ' one, the module forms are unloaded and the user is told to connect a master first.
        If Not allMaster.Where(Function(qItem As MasterDevice) ((qItem.DeviceType = DeviceTypeEnum.CENTRAL) OrElse (qItem.DeviceType = DeviceTypeEnum.GATEWAY))).Any Then
            UnloadModuleForms()
            GlobalFunctions.MsgBox(Translate._T("Sie müssen zuerst ein %master% anschliessen und konfigurieren."),
                    MsgBoxStyle.Exclamation,
                    MainModule.gsAppTitle)
        Else
            Dim frm As New frmSetupAssistent
            frm.StartSlaveConfig(Me)
            ShowControlCenterView(0)
        End If

    End Sub

    Private Sub MasterDeviceConnected(ByVal deviceInfo As DeviceInfo)
        ' The polling state is refreshed before the permission check, so the status icon updates
        ' for users who may not change the device configuration.
        RefreshMasterPollingState()
        If Not Configuration.UserPermission.CanAddOrEditDeviceConfig Then
            Return
        End If

        ' A master counts as configured when a stored USBSerial equals the plugged-in MacId.
        ' Because of the Or, a CDStick reaches the new-master dialog even when it is already
        ' configured.
        Dim bMasterNotConfigured As Boolean = MainModule.gService.GetAllMasterDevices.Where(Function(qItem As MasterDevice) (qItem.USBSerial = deviceInfo.MacId)).Count = 0
        If bMasterNotConfigured Or deviceInfo.DeviceType = DeviceTypeEnum.CENTRAL Then
            ' Master not configured or CD-Stick  plugged in
            If Configuration.DisableNewMasterDialog Then
                ' Auto configuration currently disabled by user
                Return
            End If
            NewMasterConnected(USBToolBox.DeviceInfoToMasterConfig(deviceInfo))
        End If
    End Sub

#End Region

#Region "Control Center related routines"

    ' Ribbon control center page

    Private Sub ControlCenterMainViewMenuItem_ItemClick(sender As Object, e As ItemClickEventArgs) _
    Handles ControlCenterMainViewMenuItem.ItemClick
        ' The ribbon page visibility guards this action even when it is triggered by a shortcut
        ' rather than a click.
        If Not ControlCenterRibbonPage.Visible Then Return
        ShowControlCenterView(0)
    End Sub

    Private Sub ControlCenterAddSlaveMenuItem_ItemClick(sender As Object, e As ItemClickEventArgs) _
    Handles ControlCenterAddSlaveMenuItem.ItemClick
        ' The control center actions below do nothing while the control center form is closed.
        If Not mControlCenterForm Is Nothing Then
            mControlCenterForm.ShowAddSlaveDialog()
        End If
    End Sub

    Private Sub ControlCenterSelectBackgroundMenuItem_ItemClick(sender As Object, e As ItemClickEventArgs) _
        Handles ControlCenterSelectBackgroundMenuItem.ItemClick
        If Not mControlCenterForm Is Nothing Then
            mControlCenterForm.ShowChooseBackgroundDialog()
        End If
    End Sub


    Private Sub ControlCenterFullscreenMenuItem_ItemClick(sender As Object, e As ItemClickEventArgs) _
    Handles ControlCenterFullscreenMenuItem.ItemClick
        If Not ControlCenterRibbonPage.Visible Then Return
        SwitchFullscreenControlCenter()
    End Sub

    Private Sub ControlCenterReportingMenuItem_ItemClick(sender As Object,
                                                         e As ItemClickEventArgs) _
    Handles ControlCenterReportingMenuItem.ItemClick
        If Not mControlCenterForm Is Nothing Then
            mControlCenterForm.Print()
        End If
    End Sub
#End Region

#Region "Control center scroll position"
    Public Sub StoreControlCenterScroll(nView As Integer, x As Integer, y As Integer)
        ' Stores or overwrites the position per view id, so repeated calls keep only the latest
        ' position.
        If mcControlCenterScroll.ContainsKey(nView) Then
            mcControlCenterScroll(nView) = New Point(x, y)
        Else
            mcControlCenterScroll.Add(nView, New Point(x, y))
        End If
    End Sub

    Public Function GetControlCenterScroll(nView As Integer) As Point
        If mcControlCenterScroll.ContainsKey(nView) Then
            Return mcControlCenterScroll(nView)
        Else
            ' Views that were never stored start at the top left corner.
            Return New Point(0, 0)
        End If
    End Function
#End Region

#Region "Productiveness  scroll position"
    Public Sub StoreProductivenessScroll(nView As Integer, x As Integer, y As Integer)
        If mcProductivenessScroll.ContainsKey(nView) Then
            mcProductivenessScroll(nView) = New Point(x, y)
        Else
            mcProductivenessScroll.Add(nView, New Point(x, y))
        End If
    End Sub

    Public Function GetProductivenessScroll(nView As Integer) As Point
        If mcProductivenessScroll.ContainsKey(nView) Then
            Return mcProductivenessScroll(nView)
        Else
            ' Same default as for the control center: an unknown view scrolls to (0, 0).
            Return New Point(0, 0)
        End If
    End Function
#End Region

#Region "Productiveness special methods and event handling"

    ' Ribbon productiveness page

    Private Sub ProductivenessMainViewMenuItem_ItemClick(sender As Object, e As ItemClickEventArgs) _
    Handles ProductivenessMainViewMenuItem.ItemClick
        If Not ProductivenessRibbonPage.Visible Then Return
        ShowProductivenessView(0)
    End Sub

    Private Sub ProductivenessShowTotalProductivityMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles ProductivenessShowTotalProductivityMenuItem.ItemClick
        Dim activeForm As frmProductiveness = TryCast(Me.ActiveMdiChild, frmProductiveness)
        ' The toggle only acts when the productiveness form is the active MDI child. With another
        ' window active, the click does nothing.
        If activeForm Is Nothing Then Return
        activeForm.ShowTotalProductivity = Not activeForm.ShowTotalProductivity
    End Sub

    Private Sub ProductivenessAddSlaveMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles ProductivenessAddSlaveMenuItem.ItemClick
        If Not mProductivenessForm Is Nothing Then
            mProductivenessForm.ShowAddSlaveDialog()
        End If
    End Sub

    Private Sub ProductivenessSelectBackgroundMenuItem_ItemClick(sender As Object, e As ItemClickEventArgs) _
        Handles ProductivenessSelectBackgroundMenuItem.ItemClick
        If Not mProductivenessForm Is Nothing Then
            mProductivenessForm.ShowChooseBackgroundDialog()
        End If
    End Sub

    Private Sub ProductivenessFullscreenMenuItem_ItemClick(sender As Object, e As ItemClickEventArgs) _
    Handles ProductivenessFullscreenMenuItem.ItemClick
        If Not ProductivenessRibbonPage.Visible Then Return
        SwitchFullscreenProductiveness()
    End Sub

    Private Sub ProductivenessReportingMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles ProductivenessReportingMenuItem.ItemClick
        If Not mProductivenessForm Is Nothing Then mProductivenessForm.Print()
    End Sub

#End Region

#Region "SlaveRuntime special methods and event handling"

    ' Ribbon slave runtime page

    Private Sub SetSlaveRuntimeLayoutOptionsInternal(
    menuItem As BarCheckItem, propertyName As String)
        ' Only set the property if a slave runtime form is active
        Dim activeForm As frmSlaveRuntime = TryCast(Me.ActiveMdiChild, frmSlaveRuntime)
        ' Layout options apply only to the active slave runtime window. Other open runtime windows
        ' keep their settings.
        If activeForm Is Nothing Then Return
        Dim propertyInfo As PropertyInfo = activeForm.GetType.GetProperty(propertyName)
        If propertyInfo Is Nothing Then Return
        ' The property is looked up by name through reflection, and a missing property is silently
        ' ignored. Renaming any of the Show* properties on frmSlaveRuntime without updating the
        ' strings passed below turns that menu item into a no-op with no error.
        propertyInfo.SetValue(activeForm, menuItem.Checked)
    End Sub

    Private Sub SlaveRuntimeShowOrderTargetAmountCheckMenuItem_CheckedChanged(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeShowOrderTargetAmountCheckMenuItem.CheckedChanged
        SetSlaveRuntimeLayoutOptionsInternal(
        SlaveRuntimeShowOrderTargetAmountCheckMenuItem, "ShowOrderTargetAmount")
    End Sub

    Private Sub SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem_CheckedChanged(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem.CheckedChanged
        SetSlaveRuntimeLayoutOptionsInternal(
        SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem, "ShowOrderTargetProgressLine")
    End Sub

    Private Sub SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem_CheckedChanged(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem.CheckedChanged
        SetSlaveRuntimeLayoutOptionsInternal(
        SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem, "ShowOrderAutoEndTime")
    End Sub

    Private Sub SlaveRuntimeShowShiftNamesCheckMenuItem_CheckedChanged(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeShowShiftNamesCheckMenuItem.CheckedChanged
        SetSlaveRuntimeLayoutOptionsInternal(
        SlaveRuntimeShowShiftNamesCheckMenuItem, "ShowShiftNames")
    End Sub

    Private Sub SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem_CheckedChanged(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem.CheckedChanged
        SetSlaveRuntimeLayoutOptionsInternal(
        SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem, "ShowNonWorkingTimeMarks")
    End Sub

    Private Sub SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem_CheckedChanged(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem.CheckedChanged
        SetSlaveRuntimeLayoutOptionsInternal(
        SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem, "ShowShiftTargetProgressLine")
    End Sub

    Private Sub SlaveRuntimeShowHideOptionsMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeShowHideOptionsMenuItem.ItemClick
        Dim activeForm As frmSlaveRuntime = TryCast(Me.ActiveMdiChild, frmSlaveRuntime)
        If activeForm Is Nothing Then Return
        ' The caption is updated from the new visibility so the menu text always offers the
        ' opposite action.
        activeForm.FilterAreaVisible = Not activeForm.FilterAreaVisible
        SetSlaveRuntimeShowHideOptionsMenuItemText(activeForm.FilterAreaVisible)
    End Sub

    Private Sub SetSlaveRuntimeShowHideOptionsMenuItemText(ByVal visibility As Boolean)
        If visibility Then
            SlaveRuntimeShowHideOptionsMenuItem.Caption = Translate._T("Filter ausblenden")
        Else
            SlaveRuntimeShowHideOptionsMenuItem.Caption = Translate._T("Filter einblenden")
        End If
    End Sub


    Private Sub SlaveRuntimeMainViewMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeMainViewMenuItem.ItemClick
        If Not SlaveRuntimeRibbonPage.Visible Then Return
        ' Both menu items pass an empty filter. They differ only in the second argument, which is
        ' True for the open-new-window item.
        ShowSlaveRuntime("", False, False, Nothing)
    End Sub

    Private Sub SlaveRuntimeOpenNewWindowsMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeOpenNewWindowsMenuItem.ItemClick
        If Not SlaveRuntimeRibbonPage.Visible Then Return
        ShowSlaveRuntime("", True, False, Nothing)
    End Sub

    Private Sub SlaveRuntimeViewRuntimeStateMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeViewRuntimeStateMenuItem.ItemClick
        Dim activeForm As frmSlaveRuntime = TryCast(Me.ActiveMdiChild, frmSlaveRuntime)
        If activeForm Is Nothing Then Return
        activeForm.DisplayMode = SingleFloatBarDisplayMode.State
        ' The display mode is set on the active window first, then the ribbon is reloaded so the
        ' mode buttons match it.
        ReloadSlaveRuntimeDisplayMode()
    End Sub

    Private Sub SlaveRuntimeViewRuntimeCounterMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeViewRuntimeCounterMenuItem.ItemClick
        Dim activeForm As frmSlaveRuntime = TryCast(Me.ActiveMdiChild, frmSlaveRuntime)
        If activeForm Is Nothing Then Return
        activeForm.DisplayMode = SingleFloatBarDisplayMode.RunCounter
        ReloadSlaveRuntimeDisplayMode()
    End Sub

    Private Sub SlaveRuntimeViewRuntimeCombinedMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeViewRuntimeCombinedMenuItem.ItemClick
        Dim activeForm As frmSlaveRuntime = TryCast(Me.ActiveMdiChild, frmSlaveRuntime)
        If activeForm Is Nothing Then Return
        activeForm.DisplayMode = SingleFloatBarDisplayMode.Combined
        ReloadSlaveRuntimeDisplayMode()
    End Sub

    Private Sub SlaveRuntimeReportingMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles SlaveRuntimeReportingMenuItem.ItemClick
        Dim activeForm As frmSlaveRuntime = GetCurrentSlaveRuntimeForm()
        If Not activeForm Is Nothing Then activeForm.Print()
    End Sub

#End Region

#Region "Orders special methods and event handling"

    ' Ribbon orders page

    Private Sub OrdersMainViewMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles OrdersMainViewMenuItem.ItemClick
        If Not OrdersRibbonPage.Visible Then Return
        ShowOrder()
    End Sub

    Private Sub OrdersAddOrderMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles OrdersAddOrderMenuItem.ItemClick
        ShowAddOrderDialog()
    End Sub

    Private Sub OrdersImportOrderListMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles OrdersImportOrderListMenuItem.ItemClick
        ' CSV import, templates, and the two start variants below require the orders form to be
        ' the active MDI child. Start, edit and stop use mOrdersForm even when another window is
        ' active.
        Dim activeForm As OrdersForm = TryCast(Me.ActiveMdiChild, OrdersForm)
        If activeForm Is Nothing Then Return
        activeForm.RibbonCSVImportPressed()
    End Sub

    Private Sub OrdersShowAutoOrdersMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles OrdersShowAutoOrdersMenuItem.ItemClick
        Dim activeForm As OrdersForm = TryCast(Me.ActiveMdiChild, OrdersForm)
        If activeForm Is Nothing Then Return
        activeForm.RibbonShowTemplatesPressed()
    End Sub

    Private Sub OrdersStartOrderMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles OrdersStartOrderMenuItem.ItemClick
        ' The click is ignored while the orders form is closed.
        If mOrdersForm Is Nothing Then Return
        mOrdersForm.RibbonStartPressed()
    End Sub

    Private Sub OrdersQuickStartOrderMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles OrdersQuickStartOrderMenuItem.ItemClick
        ' Quick start opens the orders form itself if needed, so it is guarded by the ribbon page
        ' visibility rather than by mOrdersForm.
        If OrdersRibbonPage.Visible = False Then Return
        ShowQuickStartOrder()
    End Sub

    Private Sub OrdersStartWithFirstPieceMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles OrdersStartWithFirstPieceMenuItem.ItemClick
        Dim activeForm As OrdersForm = TryCast(Me.ActiveMdiChild, OrdersForm)
        If activeForm Is Nothing Then Return
        activeForm.RibbonStartOnCounterPressed()
    End Sub

    Private Sub OrdersStartWithOrderInputSignalMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles OrdersStartWithOrderInputSignalMenuItem.ItemClick
        Dim activeForm As OrdersForm = TryCast(Me.ActiveMdiChild, OrdersForm)
        If activeForm Is Nothing Then Return
        activeForm.RibbonStartOnOrderSignalPressed()
    End Sub

    Private Sub OrdersEditOrderMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles OrdersEditOrderMenuItem.ItemClick
        If mOrdersForm Is Nothing Then Return
        mOrdersForm.RibbonEditPressed()
    End Sub

    Private Sub OrdersStopOrderMenuItem_ItemClick(
    sender As Object, e As ItemClickEventArgs) _
    Handles OrdersStopOrderMenuItem.ItemClick
        If mOrdersForm Is Nothing Then Return
        mOrdersForm.RibbonStopPressed()

    End Sub

#End Region


End Class
