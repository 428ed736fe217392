Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils.Menu

Imports System.Diagnostics
Imports GARNELIA.WIN.Messaging
Imports GARNELIA.WIN.CI
Imports GARNELIA.WIN.USB
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.Service
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.Client.EventArgs
Imports GARNELIA.WIN.Connector
Imports GARNELIA.WIN.Connector.Master2Slave
Imports GARNELIA.WIN.Modules.ControlCenter
Imports GARNELIA.WIN.Modules.Productiveness
Imports GARNELIA.WIN.Modules.SlaveRuntime
Imports GARNELIA.WIN.Modules.OrderManagement
Imports GARNELIA.WIN.Windows.ControlRules
Imports GARNELIA.WIN.Modules.Routing

Partial Public Class MainForm
	Inherits RibbonForm
	Implements IConnectorEventCallback

#Region "Functions"

	Public Sub ReloadSlaveRuntimeDisplayMode()
		Dim ActiveSlaveRuntimeForm As frmSlaveRuntime = TryCast(ActiveMdiChild, frmSlaveRuntime)

		If ActiveSlaveRuntimeForm Is Nothing OrElse ActiveSlaveRuntimeForm.IsFormClosed Then
			' With no slave runtime window active, or with the active one already closed, all
			' three display mode buttons are disabled and no highlighting is applied.
			SlaveRuntimeViewRuntimeStateMenuItem.Enabled = False
			SlaveRuntimeViewRuntimeCounterMenuItem.Enabled = False
			SlaveRuntimeViewRuntimeCombinedMenuItem.Enabled = False
			Return
		End If

		Dim ActiveSlaveDeviceType As DeviceTypeEnum
		' A window with no selection is treated as a plain Slave below, so it gets the restricted
		' state-only layout.
		Dim ActiveSlaveProperties As SlaveSelection = ActiveSlaveRuntimeForm.GetSelectedSlaveProperties

		If ActiveSlaveProperties Is Nothing Then
			ActiveSlaveDeviceType = DeviceTypeEnum.Slave
		Else
			ActiveSlaveDeviceType = ActiveSlaveProperties.DeviceType
		End If

		' All three modes are allowed only for a PerformanceSlave shown as a single float bar. For
		' example, a PerformanceSlave with multiple float bars active falls into the Else branch
		' and only the State button stays enabled.
		If ActiveSlaveDeviceType = DeviceTypeEnum.PerformanceSlave _
			AndAlso Not ActiveSlaveRuntimeForm.IsMultipleFloatBarActive Then
			SlaveRuntimeViewRuntimeStateMenuItem.Enabled = True
			SlaveRuntimeViewRuntimeCounterMenuItem.Enabled = True
			SlaveRuntimeViewRuntimeCombinedMenuItem.Enabled = True
		Else
			SlaveRuntimeViewRuntimeStateMenuItem.Enabled = True
			SlaveRuntimeViewRuntimeCounterMenuItem.Enabled = False
			SlaveRuntimeViewRuntimeCombinedMenuItem.Enabled = False

			' Counter and Combined cannot be chosen in this branch, so the window is forced back
			' to State. This keeps the highlighted button consistent with an enabled one.
			If ActiveSlaveRuntimeForm.DisplayMode <> SingleFloatBarDisplayMode.State Then ActiveSlaveRuntimeForm.DisplayMode = SingleFloatBarDisplayMode.State
		End If

		' Styling runs after any forced mode change above, so the highlight reflects the final
		' DisplayMode.
		SetSlaveRuntimeDisplayModeMenuItemStyles(ActiveSlaveRuntimeForm)
	End Sub

	Private Sub SetSlaveRuntimeDisplayModeMenuItemStyles(ByVal activeSlaveRuntimeForm As frmSlaveRuntime)
		' All three buttons are cleared first so that exactly the buttons matching the current
		' mode end up highlighted.
		ResetSlaveRuntimeDisplayModeMenuItemStyle(SlaveRuntimeViewRuntimeStateMenuItem)
		ResetSlaveRuntimeDisplayModeMenuItemStyle(SlaveRuntimeViewRuntimeCounterMenuItem)
		ResetSlaveRuntimeDisplayModeMenuItemStyle(SlaveRuntimeViewRuntimeCombinedMenuItem)

		' State is also highlighted whenever multiple float bars are active, whatever DisplayMode
		' holds.
		If activeSlaveRuntimeForm.DisplayMode = SingleFloatBarDisplayMode.State _
			Or activeSlaveRuntimeForm.IsMultipleFloatBarActive _
			Then SetActiveSlaveRuntimeDisplayModeMenuItemStyle(SlaveRuntimeViewRuntimeStateMenuItem)

		If activeSlaveRuntimeForm.DisplayMode = SingleFloatBarDisplayMode.RunCounter Then SetActiveSlaveRuntimeDisplayModeMenuItemStyle(SlaveRuntimeViewRuntimeCounterMenuItem)
		If activeSlaveRuntimeForm.DisplayMode = SingleFloatBarDisplayMode.Combined Then SetActiveSlaveRuntimeDisplayModeMenuItemStyle(SlaveRuntimeViewRuntimeCombinedMenuItem)
	End Sub

	Private Sub ResetSlaveRuntimeDisplayModeMenuItemStyle(ByVal menuItemButton As BarButtonItem)
		' Each colour is written only when it differs, so repeated reloads leave unchanged items
		' untouched. Both the ribbon appearance and the in-menu appearance are handled.
		If menuItemButton.ItemAppearance.Normal.BackColor <> Color.Empty Then
			menuItemButton.ItemAppearance.Normal.BackColor = Color.Empty
		End If

		If menuItemButton.ItemInMenuAppearance.Normal.BackColor <> Color.Empty Then
			menuItemButton.ItemInMenuAppearance.Normal.BackColor = Color.Empty
		End If
	End Sub

	Private Sub SetActiveSlaveRuntimeDisplayModeMenuItemStyle(ByVal menuItemButton As BarButtonItem)
		' Same compare-then-set pattern as the reset above, using the configured selection colour
		' for both appearances.
		If menuItemButton.ItemAppearance.Normal.BackColor <> Configuration.Colors.RibbonButtonSelectedColor Then
			menuItemButton.ItemAppearance.Normal.BackColor = Configuration.Colors.RibbonButtonSelectedColor
		End If

		If menuItemButton.ItemInMenuAppearance.Normal.BackColor <> Configuration.Colors.RibbonButtonSelectedColor Then
			menuItemButton.ItemInMenuAppearance.Normal.BackColor = Configuration.Colors.RibbonButtonSelectedColor
		End If
	End Sub

	Private Sub ShowRules()
		' Only one rules window exists at a time. The field is cleared by its FormClosed handler,
		' so after closing, the next call builds a new form.
		If mControlRulesForm Is Nothing Then
			mControlRulesForm = New ControlRulesForm
			AddFormToMdiContainer(mControlRulesForm)
			mControlRulesForm.Show()
		Else
			' An existing window is restored from minimized before BringToFront, otherwise it
			' would stay as an icon.
			If mControlRulesForm.WindowState = FormWindowState.Minimized Then mControlRulesForm.WindowState = FormWindowState.Normal
		End If

		mControlRulesForm.BringToFront()
	End Sub

	Private Sub ReloadOrderButtonState()
		Dim ActualOrdersForm As OrdersForm = TryCast(ActiveMdiChild, OrdersForm)

		Dim ActualOrder As OrderProperties
		Dim ActualOrderTemplate As OrderTemplateProperties

		' Buttons are disabled unless the active MDI child is an orders form and the tracked
		' orders form is open. Both operands of Or are evaluated.
		If ActualOrdersForm Is Nothing Or mOrdersForm Is Nothing Then
			OrdersAddOrderMenuItem.Enabled = False
			OrdersStartOrderMenuItem.Enabled = False
			OrdersStopOrderMenuItem.Enabled = False
			OrdersEditOrderMenuItem.Enabled = False
			OrdersDeleteOrderMenuItem.Enabled = False
			OrdersShowAutoOrdersMenuItem.Enabled = False
			OrdersImportOrderListMenuItem.Enabled = False

			' Captions are reset to their default wording so a stale stop text or hide-templates
			' text from the last selection does not remain.
			OrdersStopOrderMenuItem.Caption = Translate._T("Auftrag beenden")
			OrdersShowAutoOrdersMenuItem.Caption = Translate._T("Serienaufträge anzeigen")
			OrdersStopOrderMenuItem.Hint = OrdersStopOrderMenuItem.Caption

			OrdersStartWithFirstPieceMenuItem.Enabled = False
			OrdersStartWithFirstPieceMenuItem.Checked = False
			OrdersStartWithOrderInputSignalMenuItem.Enabled = False
			OrdersStartWithOrderInputSignalMenuItem.Checked = False
		Else
			ActualOrder = ActualOrdersForm.GetSelectedOrder
			ActualOrderTemplate = ActualOrdersForm.GetSelectedOrderTemplate

			' Each action requires both the form's state check for the selected order and the
			' user's permission.
			OrdersAddOrderMenuItem.Enabled = Configuration.UserPermission.CanAddOrder
			OrdersShowAutoOrdersMenuItem.Enabled = True

			OrdersStartOrderMenuItem.Enabled = _
				ActualOrdersForm.CanStart(ActualOrder) AndAlso Configuration.UserPermission.CanStartOrder
			OrdersStopOrderMenuItem.Enabled = _
				ActualOrdersForm.CanStop(ActualOrder) AndAlso Configuration.UserPermission.CanStopOrder
			' The stop caption comes from the form for the selected order, and the hint mirrors
			' it.
			OrdersStopOrderMenuItem.Caption = ActualOrdersForm.GetStopText(ActualOrder)
			OrdersStopOrderMenuItem.Hint = OrdersStopOrderMenuItem.Caption

			OrdersEditOrderMenuItem.Enabled = _
				ActualOrdersForm.CanEdit(ActualOrder, ActualOrderTemplate) AndAlso Configuration.UserPermission.CanEditOrder
			OrdersDeleteOrderMenuItem.Enabled = _
				ActualOrdersForm.CanDelete(ActualOrder, ActualOrderTemplate) AndAlso Configuration.UserPermission.CanDeleteOrder

			' CSV import needs both the import permission and the add-or-edit permission.
			OrdersImportOrderListMenuItem.Enabled = Configuration.UserPermission.CanImportCSVOrder AndAlso _
				Configuration.UserPermission.CanAddOrEditOrder

			' Checked marks reflect the order's current wait-for-start setting, while Enabled says
			' whether that setting can be changed.
			OrdersStartWithFirstPieceMenuItem.Checked = ActualOrdersForm.IsWaitForStartOnCounter(ActualOrder)
			OrdersStartWithOrderInputSignalMenuItem.Checked = ActualOrdersForm.IsWaitForStartOnSignal(ActualOrder)

			OrdersStartWithFirstPieceMenuItem.Enabled = ActualOrdersForm.CanWaitForStartOnCounter(ActualOrder)
			OrdersStartWithOrderInputSignalMenuItem.Enabled = ActualOrdersForm.CanWaitForStartOnOrderSignal(ActualOrder)

			' The caption offers the opposite of the current template visibility.
			If ActualOrdersForm.ShowOrderTemplates Then
				OrdersShowAutoOrdersMenuItem.Caption = Translate._T("Serienaufträge ausblenden")
			Else
				OrdersShowAutoOrdersMenuItem.Caption = Translate._T("Serienaufträge anzeigen")
			End If
		End If

		' The ribbon is invalidated so the changed captions and states are repainted.
		MainFormRibbonControl.Invalidate()
	End Sub

	Public Sub UnloadModuleForms()
		' Closing triggers each form's FormClosed handler, which sets its field to Nothing.
		If mControlCenterForm IsNot Nothing Then mControlCenterForm.Close()
		If mProductivenessForm IsNot Nothing Then mProductivenessForm.Close()

		' The loop always closes the first entry. It ends only because each slave runtime form's
		' FormClosed handler removes the form from mcfSlaveRuntime.
		While mcfSlaveRuntime.Count > 0
			mcfSlaveRuntime(0).Close()
		End While

		If mRoutingForm IsNot Nothing Then mRoutingForm.Close()
		If mOrdersForm IsNot Nothing Then mOrdersForm.Close()
		If mControlRulesForm IsNot Nothing Then mControlRulesForm.Close()

		' Ribbon state is reloaded after all module windows are gone.
		ReloadRibbonState()
	End Sub

#End Region

#Region "Events"

	Public Sub SplashClosed()
		' The poll timer is switched off in Load while the splash is shown. Closing the splash
		' turns it back on.
		USBDevicePollTimer.Enabled = True
	End Sub

	Public Sub RefreshMasterPollingState()
		' The refresh is marshalled synchronously onto the UI thread. An ObjectDisposedException
		' during shutdown is swallowed and the call is dropped.
		If InvokeRequired Then
			Dim d As New RefreshMasterPollingStateDelegate(AddressOf RefreshMasterPollingState)
			Try
				Invoke(d)
			Catch ex As ObjectDisposedException
				'Application is currently disposing
			End Try
			Return
		End If

		' Falls noch nicht connected, KeepAlive überspringen
		If gDB Is Nothing Then
			HideCommLabel()
			Exit Sub
		End If

		' While the reconnect dialog is open, no keep-alive or database query is sent and the
		' label is hidden.
		If ServiceExceptionHandler.ReconnectDialogVisible Then
			HideCommLabel()
			Exit Sub
		End If

		' Keep-alive and the database query both run before the focus and connector checks. They
		' therefore happen on every tick once gDB exists, even when the label is then hidden.
		gService.KeepAlive()

		' DB immer wieder neu initialisieren, falls Connection verloren geht
		gDB.Execute(Translate._C("SELECT 1"))

		' Wir wollen die Master Message nurmehr dann anzeigen, wenn das Fenster aktiv ist
		If Not Me.CanFocus Then
			HideCommLabel()
			Exit Sub
		End If

		' Ohne Server-Verbindung kann ich den Master-Status nicht anzeigen
		If mConnectorClient Is Nothing Then
			HideCommLabel()
			Exit Sub
		End If

		' 1. Check Masters for FirmwareUpdate
		Dim mwrMasterToDatUpdate As MasterDevice() = MainModule.gService.GetFWUpdateRequiredMasters
		' A pending firmware update takes precedence over the connected-master text. Only the
		' first master's name is shown, and the method stops here.
		If mwrMasterToDatUpdate.Count > 0 Then
			MainFormStatusBarCommStatusItem.Caption = Translate._C(" ") &
			Translate._P(msMasterFWUpdateRequired, mwrMasterToDatUpdate.First.Name) & Translate._C(" ")

			MainFormStatusBarMasterStatusItem.ItemAppearance.Normal.BackColor = Color.LightGreen

			Exit Sub
		End If

		' 2. Check showable, connected masters
		' get all local connected masters
		Dim mwrConnectedConfigs As List(Of MasterConfig) = mConnectorClient.GetConnectedMasters.Where(Function(qItem) _
			qItem.DeviceType = DeviceTypeEnum.CENTRAL).ToList

		If mwrConnectedConfigs.Count = 0 Then
			HideCommLabel()
			Exit Sub
		End If

		' Get all known Masters to WIN
		Dim mwrShowable As List(Of MasterDevice) = _
			MainModule.gService.GetAllMasterDevices.Where(Function(qItem) qItem.DeviceType = DeviceTypeEnum.CENTRAL).ToList

		' Filter Masters for shown in Tooltips
		mwrShowable = (From qItem As MasterDevice In mwrShowable
					   Where mwrConnectedConfigs.Any(Function(qItem2) qItem2.MacId = qItem.MacId)
					   Select qItem).ToList

		If mwrShowable.Count = 0 Then
			HideCommLabel()
			Exit Sub
		End If

		' One master shows its name. Two or more show only the count, for example three connected
		' masters give the count-based message with 3.
		If mwrShowable.Count = 1 Then
			MainFormStatusBarCommStatusItem.Caption = Translate._C(" ") &
			Translate._P(msMasterConnectedOne, mwrShowable.Single.Name) & Translate._C(" ")
		Else
			MainFormStatusBarCommStatusItem.Caption = Translate._C(" ") &
			Translate._P(msMasterConnectedMany, mwrShowable.Count) & Translate._C(" ")
		End If

		MainFormStatusBarMasterStatusItem.ItemAppearance.Normal.BackColor = Color.LightGreen
	End Sub

	Private Sub CheckWindowStateAndHide()
		If WindowState = FormWindowState.Minimized Then
			' Minimizing hides the window only when the ShowOnlyTray entry in the user config is
			' non-zero. A missing entry reads as 0.
			If INI.GetValue(Configuration.UserConfigPath, Translate._C("Settings"), Translate._C("ShowOnlyTray"), 0) <> 0 Then
				Hide()
			End If
		End If
	End Sub

	' Wird ausgelöst, wenn ein neuer Slave am System angemeldet wird
	Private Sub NewSlaveEvent(ByVal slaveId As Short, ByVal masterMacId As String, ByVal slavesOnMasterCount As Integer)
		If InvokeRequired Then
			Try
				' Events from other threads are re-invoked synchronously on the UI thread with the
				' same arguments. If the form is already disposed, the event is dropped.
				Invoke(New Client.Events.Delegates.NewSlaveEvent(AddressOf NewSlaveEvent), slaveId, masterMacId, slavesOnMasterCount)
			Catch ex As ObjectDisposedException
				'Application is currently disposing
			End Try

		Else

			' Wir wollen den Hinweis zum Überschreschreiten der Grenze nurmehr dann anzeigen, wenn das Fenster aktiv ist
			If Not Me.CanFocus Then Exit Sub

			' Ohne Server-Verbindung kann ich den Master-Status nicht anzeigen
			If mConnectorClient Is Nothing Then Exit Sub

			' Wir nehmen Verbindung mit der DB auf, um die Infos aus der DB zu lesen
			' Der Masterinfo-Request an den Server ist nicht zuverlässig, weil der Slave
			' frühestens bei der nächsten Synchronisation aufscheint
			If Not mConnectorClient.IsMasterConnected(masterMacId) Then Exit Sub

			Dim mwrCurrentMaster As MasterDevice = gService.GetMasterInfoByMacId(masterMacId)

			' The warning fires only above 50 slaves. For example, 51 slaves on one master unload
			' the module forms and show the message, while exactly 50 does nothing.
			If slavesOnMasterCount > 50 Then

				' Module windows are closed before the modal message is shown.
				UnloadModuleForms()

				MsgBox(Translate._T("Es sind nun %1 %slaves% für diesen %master% konfiguriert. Wir empfehlen Ihnen nicht mehr als %2 %slaves% je %master% zu betreiben, da dies abhängig von ihrer Umgebung (z.B. wegen schlechten Funkbedingungen, der PC-Geschwindigkeit usw.) zu vermehrten Störungen des Systems führen kann.", slavesOnMasterCount, 50), MsgBoxStyle.Exclamation, gsAppTitle)
			End If
		End If
	End Sub

	Private Sub ViewChangedEvent(ByVal viewId As Int32, ByVal reloadData As Boolean)
		If InvokeRequired Then
			Try
				' viewId and reloadData are not used. Every change reloads all ribbon views.
				Invoke(New Client.Events.Delegates.ViewChanged(AddressOf ViewChangedEvent), viewId, reloadData)
			Catch ex As ObjectDisposedException
				'Application is currently disposing
			End Try
		Else
			ReloadRibbonViews()
		End If
	End Sub

	Private Sub ShowAddOrderDialog()

		' Adding an order only works while the orders form is open. Otherwise the call does
		' nothing.
		If mOrdersForm Is Nothing Then Exit Sub

		mOrdersForm.RibbonAddNewPressed()
	End Sub

	''' <summary>
	''' Informs the Form that a master was connected to the system
	''' </summary>
	Private Sub NewMasterConnected(master As MasterConfig) Implements IConnectorEventCallback.NewMasterConnected
		If InvokeRequired Then
			Try
				' Marshalled with a lambda so the same master is handled on the UI thread.
				Invoke(Sub() NewMasterConnected(master))
			Catch ex As ObjectDisposedException
				'Application is currently disposing
			End Try
			Exit Sub
		Else
			' Nothing happens while the form cannot take focus, for example when it is hidden in
			' the tray.
			If Not Me.CanFocus Then Exit Sub

			' bring window to front
			Me.ActivateApp()

			Dim sua As New frmSetupAssistent

			' A replacement device starts the replacement wizard only if at least one master of
			' the same device type is stored. Otherwise a warning specific to CENTRAL or GATEWAY
			' is shown.
			If UtilOld.IsReplacementMaster(master.MacId) Then
				' Nur anzeigen, wenn wir einen Master zum tauschen haben
				' Zähle die momentan verwalteten Master
				Dim mCountUsbMaster As Integer = gService.GetAllMasterDevices.Where(Function(qItem) _
					qItem.DeviceType = master.DeviceType).Count

				If mCountUsbMaster > 0 Then
					' über den Setup Assitent den Master-Tausch starten
					sua.StartMasterReplacement(Me)
				ElseIf master.DeviceType = DeviceTypeEnum.CENTRAL Then
					MsgBox(Translate._T("Der angeschlossene %master% ist ein Austauschgerät. Für den Austausch ist jedoch kein kompatibler %master% im System konfiguriert."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me)
				ElseIf master.DeviceType = DeviceTypeEnum.GATEWAY Then
					MsgBox(Translate._T("Der angeschlossene %ethernetmaster% ist ein Austauschgerät. Für den Austausch ist jedoch kein kompatibler %ethernetmaster% im System konfiguriert."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me)
				Else
					' Replacement devices of any other type raise an ArgumentException.
					Throw New ArgumentException
				End If
			Else
				' über den Setup Assitent den Master konfigurieren
				sua.StartMasterConfig(Me)
			End If

			' Connection-State aktualisieren
			ShowControlCenterView(0)
		End If
	End Sub

	Public Sub UpdateSlaveRuntimeFormZOrder(ByVal form As frmSlaveRuntime)
		' Remove and then Add moves the form to the end of the list, so the list order follows
		' activation, with the most recently activated form last.
		mcfSlaveRuntime.Remove(form)
		mcfSlaveRuntime.Add(form)
	End Sub

#End Region

#Region "Dialoge aufrufen"

	Public Sub ShowSettingsDialog(ByVal bShowNotifyConfig As Boolean)
		Dim fSettings As New frmSettings
		Dim fVerify As New frmVerifyPassword
		' An empty configuration password skips the verification dialog. A cancelled or failed
		' verification aborts before anything is unloaded.
		Dim sPassword As String = ConfigurationOld.GetConfigPassword(gDB)

		' Falls es ein Passwort gibt
		' nachfragen, ob es abgefragt werden soll
		If sPassword <> "" Then
			If fVerify.ShowDialog(sPassword, Me) = False Then
				Exit Sub
			End If
		End If

		' bei einigen Einstellungen Reload ausführen (Listen neu laden usw.)
		UnloadModuleForms()

		' Falls bShowNotifyConfig = True ist, wird die Seite mit den Benachrichtigungs-Einstellungen angezeigt
		If bShowNotifyConfig Then
			fSettings.tabSettings.SelectedTab = fSettings.tabNotifies
		Else
			' ansonsten die normale Seite verwenden
			fSettings.tabSettings.SelectedTab = fSettings.tabCommon
		End If

		' show the settings dialog
		fSettings.ShowDialog(Me)

		' reload menu
		ReloadMenuConfig()

		' Falls auf Wunsch des Users ein Neustart der Applikation erforderlich ist:
		If fSettings.RequireRestart Then
			Dim opt As New StartupOptions()
			' The new instance receives this process id through StartupOptions, and this form
			' closes right after launching it.
			opt.WaitForProcess = Process.GetCurrentProcess.Id

			Process.Start(Process.GetCurrentProcess.MainModule.FileName, opt.ToString)
			Me.Close()

		ElseIf fSettings.RequireExit Then
			Me.Close()
		End If
	End Sub

#End Region

#Region "Extern aufrufen"

	Private Sub DoSoftwareUpdate()
		' The URL is opened through the shell. Any failure is caught and the link is shown in a
		' warning instead.
		Dim sLink As String = Configuration.GetUpdateWebsiteUrl

		Try
			Process.Start(sLink)
		Catch ex As Exception
			MsgBox(Translate._T("", sLink), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me)
		End Try
	End Sub

	Private Sub DoOpenContact()
		' Same pattern as the update link, using the contact URL.
		Dim sLink As String = Configuration.GetContactWebsiteURL

		Try
			Process.Start(sLink)
		Catch ex As Exception
			MsgBox(Translate._T("", sLink), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me)
		End Try
	End Sub

#End Region

	Private Sub ShowInfoDialog()
		frmInfo.ShowDialog()
	End Sub

	Private Sub ShowConfigWizzard()
		' The setup wizard starts only when the connector service is running. Otherwise a warning
		' is shown and nothing else happens.
		If Not mConnectorClient.ServiceRunning Then
			MsgBox(Translate._T("Der Windows Dienst 'GARNELIA-WIN Connector' ist nicht erreichbar." & vbNewLine & vbNewLine &
				"Bitte kontrollieren Sie, ob der Dienst gestartet ist."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me)
			Exit Sub
		End If

		Dim fc As New GARNELIA.WIN.frmSetupAssistent
		fc.StartInitialConfig(Me)
		' The control center is refreshed only when the user may see its page.
		If ControlCenterRibbonPage.Visible Then
			ShowControlCenterView(0)
		End If
	End Sub

	Private Sub ShowRouting()
		If mRoutingForm Is Nothing Then
			'create a new form
			mRoutingForm = New WIN.frmRouting
			AddFormToMdiContainer(mRoutingForm)
			mRoutingForm.Show()
		Else
			If mRoutingForm.WindowState = FormWindowState.Minimized Then mRoutingForm.WindowState = FormWindowState.Normal
		End If

		' bring to front
		mRoutingForm.BringToFront()
	End Sub

	Private Sub HideCommLabel()
		' Clears both the status colour and the text.
		MainFormStatusBarMasterStatusItem.ItemAppearance.Normal.BackColor = Color.Transparent
		MainFormStatusBarMasterStatusItem.Border = BorderStyles.NoBorder
		MainFormStatusBarCommStatusItem.Caption = ""
	End Sub

	Private Sub FocusedFormChanged()
		' The ribbon page follows the active child window. A slave runtime window selects its page
		' only if it is tracked in mcfSlaveRuntime. The ribbon is refreshed even with no active
		' child.
		If ActiveMdiChild IsNot Nothing Then
			If ActiveMdiChild Is mControlCenterForm Then
				MainFormRibbonControl.SelectedPage = ControlCenterRibbonPage
			ElseIf ActiveMdiChild Is mProductivenessForm Then
				MainFormRibbonControl.SelectedPage = ProductivenessRibbonPage
			ElseIf ActiveMdiChild Is mRoutingForm Then
				MainFormRibbonControl.SelectedPage = RoutingRibbonPage
			ElseIf TypeOf ActiveMdiChild Is frmSlaveRuntime AndAlso mcfSlaveRuntime.Contains(ActiveMdiChild) Then
				MainFormRibbonControl.SelectedPage = SlaveRuntimeRibbonPage

			ElseIf ActiveMdiChild Is mOrdersForm Then
				MainFormRibbonControl.SelectedPage = OrdersRibbonPage

			ElseIf ActiveMdiChild Is mControlRulesForm Then
				MainFormRibbonControl.SelectedPage = RulesRibbonPage
			End If

			InvalidateSlaveRuntimeChildren()
		End If
		MainFormRibbonControl.Refresh()
	End Sub

	Private Sub ShowSlaveRuntimeF12Shortcut()
		Dim slaveruntimeform As frmSlaveRuntime = GetCurrentSlaveRuntimeForm()

		If slaveruntimeform Is Nothing Then
			' With no slave runtime window, the first slave ordered by name is opened. Otherwise
			' the active runtime window handles the shortcut itself.
			Dim id As String = gDB.GetSqlResult(Translate._C("SELECT TOP 1 [id] FROM [slaveDevice] ORDER BY [name] ASC"), "")
			ShowSlaveRuntimeInternal(id, False, False, Nothing, False, CStr(2), Nothing, Nothing, Nothing)
		Else
			slaveruntimeform.ProcessF12Shortcut()
		End If
	End Sub

	Private Sub ReloadMenuConfig()
		' Each ribbon page is shown only if the user may open that module.
		ControlCenterRibbonPage.Visible = Configuration.UserPermission.CanOpenControlCenterModul
		ProductivenessRibbonPage.Visible = Configuration.UserPermission.CanOpenProductivenessModul
		SlaveRuntimeRibbonPage.Visible = Configuration.UserPermission.CanOpenSlaveRuntimeModul
		OrdersRibbonPage.Visible = Configuration.UserPermission.CanOpenOrderModul
		RulesRibbonPage.Visible = Configuration.UserPermission.CanOpenControlRulesModul
		RoutingRibbonPage.Visible = Configuration.UserPermission.CanOpenRoutingModul

		DeviceSetupMenuItem.Enabled = Configuration.UserPermission.CanAddOrEditDeviceConfig

		' Change to Controlcenter when the actual page isn't visible
		If MainFormRibbonControl.SelectedPage Is Nothing OrElse Not MainFormRibbonControl.SelectedPage.Visible Then
			If MainFormRibbonControl.TotalPageCategory.GetVisiblePages.Count > 0 Then
				MainFormRibbonControl.SelectedPage = MainFormRibbonControl.TotalPageCategory.GetVisiblePages.Item(0)
			End If
		End If
		ReloadRibbonState()


		MainFormRibbonControl.Refresh()
	End Sub

	Public Sub ShowOrder()
		' Single orders window. The field is set back to Nothing by its FormClosed handler, so a
		' new form is created after a close.
		If mOrdersForm Is Nothing Then
			'create a new form
			mOrdersForm = New OrdersForm
			AddFormToMdiContainer(mOrdersForm)
			mOrdersForm.Show()
		Else
			If mOrdersForm.WindowState = FormWindowState.Minimized Then mOrdersForm.WindowState = FormWindowState.Normal
		End If

		' bring to front
		mOrdersForm.BringToFront()
	End Sub

	Private Sub OpenAutostartForm()

		Dim nViewID As Int32 = 0

		' Startup options must be set before this runs. A missing Startup throws, and None opens
		' nothing.
		If Startup Is Nothing Then Throw New InvalidOperationException(Translate._NT("Startup Property has no value"))
		If Startup.AutostartModule = StartupOptions.AutostartModules.None Then Exit Sub

		If Not String.IsNullOrEmpty(Startup.AutostartView) Then
			' Val reads the leading number, for example "7x" gives 7. An id the service does not
			' know falls back to view 0.
			nViewID = Val(Startup.AutostartView)

			If gService.GetViewById(nViewID) Is Nothing Then nViewID = 0
		End If

		' Each module opens its own view. Productiveness also receives the fullscreen flag and
		' autostart time. An unhandled module value throws InvalidEnumException.
		Select Case Startup.AutostartModule

			Case StartupOptions.AutostartModules.ControlCenter
				ShowControlCenterView(nViewID)
				If Startup.AutostartFullscreen Then SwitchFullscreenControlCenter()

			Case StartupOptions.AutostartModules.Productiveness
				ShowProductivenessView(nViewID, Startup.AutostartTime, Nothing, Nothing, Startup.AutostartFullscreen)
				If Startup.AutostartFullscreen Then SwitchFullscreenProductiveness()

			Case StartupOptions.AutostartModules.SlaveRuntime
				ShowSlaveRuntimeStartup(nViewID)

			Case StartupOptions.AutostartModules.Orders
				ShowOrder()
			Case StartupOptions.AutostartModules.Routing
				ShowRouting()
			Case StartupOptions.AutostartModules.ControlRules
				ShowRules()

			Case Else
				Throw New InvalidEnumException(Translate._NT("No implementation for '%1'", Startup.AutostartModule))
		End Select
	End Sub

	Private Sub SwitchFullscreenControlCenter()
		' Fullscreen is requested only when the form exists. ShowControlCenterView is called first
		' in OpenAutostartForm for that reason.
		If mControlCenterForm Is Nothing Then Exit Sub

		mControlCenterForm.EnterFullscreenMode()
	End Sub

	Private Sub SwitchFullscreenProductiveness()

		' Same guard as for the control center: fullscreen applies only to an open productiveness
		' form.
		If mProductivenessForm Is Nothing Then Exit Sub

		mProductivenessForm.EnterFullscreenMode()
	End Sub

End Class
