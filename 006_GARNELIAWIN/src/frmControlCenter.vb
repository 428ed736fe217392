' Shows a control-center view as a scrollable canvas of slave panels over an optional background
' image, and keeps it in step with the service. LoadView and ReloadSlaveStates read the view's
' slaves, states and shifts from MainModule.gService, then create or update one ControlPanel per
' slave id and drop panels that left the view. The service events subscribed in the constructor
' are moved onto the UI thread and feed that same reload path. Panels are stored in world
' coordinates but placed at world minus scroll offset, and PositionScrolledControls shifts them
' whenever a scrollbar value changes. Gripper drags move and save a panel, background drags pan,
' and permissions gate the context menu and full-screen mode.
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.DTO

Public Class frmControlCenter
	' 10 min
	Public Const NETWORK_TOLERANCE As Integer = 600000

	''' <summary>
	''' Panels on screen, keyed by slave id; every value is parented to panContent and has its event
	''' handlers wired once, when ReloadSlaveState first adds it.
	''' </summary>
	Private mcPanels As New Dictionary(Of Integer, ControlPanel)
	''' <summary>
	''' View 0 is the view that lists all slaves: its title says so, and adding or removing slaves
	''' through the context menu is disabled for it.
	''' </summary>
	Private mnViewId As Integer = 0
	''' <summary>
	''' False until the first LoadView, so that call has no earlier view whose scroll position needs
	''' storing.
	''' </summary>
	Private bViewLoaded As Boolean = False
	Private mFullscreenMode As Boolean = False

	''' <summary>
	''' Set by a gripper press and cleared on release; it tells the gripper move and up handlers
	''' that a panel drag is in progress.
	''' </summary>
	Private mbPanelMouseMoving As Boolean = False
	Private mbBackgroundMouseMoving As Boolean = False
	''' <summary>
	''' Mouse position at the start of a drag, shared by panel drags (gripper-relative) and
	''' background pans (panel-relative).
	''' </summary>
	Private mnMouseStartX As Integer = 0
	Private mnMouseStartY As Integer = 0

	''' <summary>
	''' Slave whose panel opened the context menu, or -1 when the menu was opened on the background.
	''' </summary>
	Private mnContextSlaveId As Integer

	Private mnConnectedMasterId As Integer = 0

	''' <summary>
	''' Scroll offsets that the panels' current Left/Top were last laid out for;
	''' PositionScrolledControls moves panels by the difference to the new offsets.
	''' </summary>
	Private mnLastPositionX As Integer = 0
	Private mnLastPositionY As Integer = 0

	Private mbBlinkHidden As Boolean = False
	Private msCurrentBackgroundImage As String = ""

	Private ReadOnly mBreakText As String

	Private Sub tmrBlink_Tick(sender As Object, e As EventArgs) Handles tmrBlink.Tick
		' One shared phase for all panels, so blinking tiers on every panel switch together; with
		' the 500 ms interval set in Load, one on/off cycle takes a second.
		mbBlinkHidden = Not mbBlinkHidden

		For Each panel As ControlPanel In mcPanels.Values
			panel.BlinkHidden = mbBlinkHidden
		Next
	End Sub

	Public ReadOnly Property ViewId As Integer
		Get
			Return mnViewId
		End Get
	End Property

	''' <summary>
	''' Switches the form to another view, or reloads the current one, and restores either a zero
	''' scroll or the position stored for that view.
	''' </summary>
	Public Sub LoadView(ByVal nViewId As Integer, ByVal bReset As Boolean)
		Cursor.Current = Cursors.WaitCursor

		If nViewId < 0 Then nViewId = 0

		If bViewLoaded Then
			' Saves the scroll position of the view being left, so coming back to it later with
			' bReset False restores it.
			MainModule.gfMain.StoreControlCenterScroll(mnViewId, HScrollBar.Value, VScrollBar.Value)
		End If

		bViewLoaded = True

		' Scrollposition zurücksetzen
		ScrollToOrigin()

		' ID neu setzen
		mnViewId = nViewId

		ReloadSlaveStates(Nothing)

		' Scrollbars berechnen
		RecalcScrollbars()


		If bReset Then
			HScrollBar.Value = 0
			VScrollBar.Value = 0
		Else
			' Scrollposition laden
			Dim pos As Point

			' The stored position can exceed the new range if panels were moved or the window
			' resized since it was saved. It is clamped so the ScrollBar.Value setter does not
			' throw. Example: Maximum 1500 and LargeChange 1000 cap X at 500.
			pos = MainModule.gfMain.GetControlCenterScroll(mnViewId)

			' Grenzen
			If pos.X > HScrollBar.Maximum - HScrollBar.LargeChange Then pos.X = HScrollBar.Maximum - HScrollBar.LargeChange
			If pos.X < HScrollBar.Minimum Then pos.X = HScrollBar.Minimum

			HScrollBar.Value = pos.X

			' Grenzen
			If pos.Y > VScrollBar.Maximum - VScrollBar.LargeChange Then pos.Y = VScrollBar.Maximum - VScrollBar.LargeChange
			If pos.Y < VScrollBar.Minimum Then pos.Y = VScrollBar.Minimum

			VScrollBar.Value = pos.Y
		End If

		' Setting Value to the number it already has raises no ValueChanged, so panels are
		' repositioned explicitly here.
		PositionScrolledControls()

		panContent.Invalidate()

		MainModule.gfMain.ReloadRibbonState()

		' Status setzen
		MainModule.gfMain.SetStatus("")

		Cursor.Current = Cursors.Default
	End Sub

	''' <summary>
	''' Finds the first grid slot where a box of the given size overlaps no placed panel. Candidates
	''' run in rows of three columns. Example with margin m, panel width w and height h: nCount 1
	''' gives (m+(m+w), m), nCount 2 gives (m+2(m+w), m), and nCount 3 wraps to (m, m+(m+h)). The
	''' first candidate tested is (m, m).
	''' </summary>
	Private Sub CalculateNextFreePosition(ByRef nX As Integer, ByRef nY As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer)
		Dim nCount As Integer = 1
		nX = ViewHandler.GetControlMarginWidth()
		nY = ViewHandler.GetControlMarginWidth()

		Do While IsAnyControlThere(nX, nY, nWidth, nHeight)
			nX = ViewHandler.GetControlMarginWidth() + (nCount Mod 3) * (ViewHandler.GetControlMarginWidth() + ViewHandler.GetControlPanelWidth())
			nY = ViewHandler.GetControlMarginWidth() + ((nCount - (nCount Mod 3)) \ 3) * (ViewHandler.GetControlMarginWidth() + ViewHandler.GetControlPanelHeight())

			nCount += 1
		Loop
	End Sub

	''' <summary>
	''' Only panels whose PositionCalculated is set take part. Rectangle.Intersect returns an empty
	''' rectangle for boxes that merely touch at an edge, so touching does not count as overlapping.
	''' </summary>
	Private Function IsAnyControlThere(ByVal nX As Integer, ByVal nY As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Boolean
		Dim rTest As New Rectangle(nX, nY, nWidth, nHeight)
		For Each panel As ControlPanel In mcPanels.Values
			Dim c As ControlPanel = panel
			If c.PositionCalculated Then
				Dim r As New Rectangle(c.Left, c.Top, c.Width, c.Height)
				Dim rOverlap As Rectangle = Rectangle.Intersect(rTest, r)

				If Not rOverlap.IsEmpty Then Return True
			End If
		Next

		Return False
	End Function

	Private Sub ControlPanel_GripperMouseDown(sender As Object, e As MouseEventArgs)
		' Without the position-edit permission the drag never starts, so the move and up handlers
		' do nothing.
		If Not Configuration.UserPermission.CanEditSlaveViewPositionConfig Then Exit Sub

		Dim c As ControlPanel = CType(sender, ControlPanel)

		' Raises the dragged panel above its neighbours, so it stays visible while it passes over
		' them.
		c.BringToFront()

		mbPanelMouseMoving = True
		mnMouseStartX = e.X
		mnMouseStartY = e.Y
	End Sub

	''' <summary>
	''' Smallest on-screen Left a dragged panel may take: the world margin converted to viewport
	''' coordinates. With margin 10 and horizontal scroll 200 this gives -190, which is world x 10.
	''' </summary>
	Private Function mnMinLeft() As Integer
		Return ViewHandler.GetControlMarginWidth() - HScrollBar.Value
	End Function

	Private Function mnMinTop() As Integer
		Return ViewHandler.GetControlMarginWidth() - VScrollBar.Value
	End Function

	''' <summary>
	''' e.X and e.Y are relative to the gripper, which moves with the panel, so each event adds only
	''' the movement since the previous event. The result is clamped so the panel never crosses the
	''' left or top margin.
	''' </summary>
	Private Sub ControlPanel_GripperMouseMove(sender As Object, e As MouseEventArgs)
		If mbPanelMouseMoving Then
			If sender.Left + e.X - mnMouseStartX > mnMinLeft() Then
				sender.Left = sender.Left + e.X - mnMouseStartX
			Else
				sender.Left = mnMinLeft()
			End If

			If sender.Top + e.Y - mnMouseStartY > mnMinTop() Then
				sender.Top = sender.Top + e.Y - mnMouseStartY
			Else
				sender.top = mnMinTop()
			End If
		End If
	End Sub

	''' <summary>
	''' Applies the last movement with the same clamp, then recomputes the scroll range for the new
	''' panel position and saves the position.
	''' </summary>
	Private Sub ControlPanel_GripperMouseUp(sender As Object, e As MouseEventArgs)
		If mbPanelMouseMoving Then
			Dim c As ControlPanel = CType(sender, ControlPanel)

			If c.Left + e.X - mnMouseStartX > mnMinLeft() Then
				c.Left = c.Left + e.X - mnMouseStartX
			Else
				c.Left = mnMinLeft()
			End If

			If c.Top + e.Y - mnMouseStartY > mnMinTop() Then
				c.Top = c.Top + e.Y - mnMouseStartY
			Else
				c.Top = mnMinTop()
			End If

			mbPanelMouseMoving = False

			RecalcScrollbars()

			SaveControlPanelPositions(c.SlaveId)
		End If
	End Sub

	Private Sub ControlPanel_EditClick(sender As Object, e As EventArgs)
		Dim c As ControlPanel = CType(sender, ControlPanel)

		' Editing slave config from a panel is blocked in full-screen mode.
		If mFullscreenMode Then
			Exit Sub
		End If

		ViewHandler.ShowSlaveConfig(c.SlaveId, mnViewId, Me, False)
	End Sub

	Private Sub ControlPanel_NotifyPopupClick(sender As Object, e As EventArgs)
		Dim ctl As ControlPanel = sender
		NotifyPopupClick(ctl)
	End Sub

	Private Sub NotifyPopupClick(ByVal ctl As ControlPanel)
		Dim d = New frmNotifySlavePopupSettings(MainModule.gService)
		' If the slave has no stored popup config yet, a new one for this slave id is shown
		' instead, so the dialog always gets an object to edit.
		Dim notifyConfig As DB.DTO.SlaveNotifyConfig = NotifyPopupHandler.GetSlaveNotifyConfig(ctl.SlaveId, True)

		If notifyConfig Is Nothing Then
			notifyConfig = New DB.DTO.SlaveNotifyConfig(ctl.SlaveId)
		End If

		' Only when the dialog is confirmed is the config stored, saved and reflected in the
		' panel's indicator.
		If d.ShowDialog(notifyConfig, Me) Then
			NotifyPopupHandler.SetSlaveNotifyConfig(notifyConfig)

			NotifyPopupHandler.SaveConfig()

			SetControlPanelNotifyConfig(ctl)
		End If
	End Sub

	''' <summary>
	''' Turns the panel's popup-notification indicator on when any of the four tiers has at least
	''' one state selected, and off when no config exists.
	''' </summary>
	Private Sub SetControlPanelNotifyConfig(ByVal ctl As ControlPanel)

		Dim notifyConfig As DB.DTO.SlaveNotifyConfig = NotifyPopupHandler.GetSlaveNotifyConfig(ctl.SlaveId, True)


		If notifyConfig Is Nothing Then
			ctl.NotifyChange = False
		Else
			ctl.NotifyChange = DTOToolBox.SlaveNotifyConfig.IsAnySet(notifyConfig.NotifyStateTier1) OrElse DTOToolBox.SlaveNotifyConfig.IsAnySet(notifyConfig.NotifyStateTier2) OrElse DTOToolBox.SlaveNotifyConfig.IsAnySet(notifyConfig.NotifyStateTier3) OrElse DTOToolBox.SlaveNotifyConfig.IsAnySet(notifyConfig.NotifyStateTier4)
		End If
	End Sub

	Private Sub ControlPanel_Resize(ByVal sender As Object, ByVal e As EventArgs)
		panBackgroundImage.Invalidate()
	End Sub

	Private Sub ControlPanel_JumpToOrder(sender As Object, ByVal slaveId As Integer)
		MainModule.gfMain.ShowProcessingOrders(slaveId)
	End Sub

	Private Sub ControlPanel_ResetCounter(sender As Object, ByVal slaveId As Integer)
		Dim slave As SlaveStateInfo = MainModule.gService.GetSlaveState(CType(slaveId, Int16))
		' A reset needs a live connection: with no known state, no signal state or a signal in an
		' error state, the user is told, and the name shown falls back to the id when the state is
		' unknown.
		If slave Is Nothing OrElse slave.SignalState Is Nothing OrElse slave.SignalState.IsErrorState() Then
			GlobalFunctions.MsgBox(Translate._T("Der Zählerstand von '%1' kann nicht zurückgesetzt werden, weil aktuell keine Funkverbindung zu diesem %performanceslave% besteht.", If(slave Is Nothing, CStr(slaveId), slave.Config.Name)), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
			Return

		Else
			' The confirmation defaults to the second button (No), so pressing Enter does not
			' reset the counter.
			If GlobalFunctions.MsgBox(Translate._T("Möchten Sie wirklich den Zählerstand von '%1' zurücksetzen?", slave.Config.Name), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me) <> DialogResult.Yes Then
				Return
			End If
		End If

		Try
			MainModule.gService.ResetCounter(slaveId)

		Catch ex As UserMessageException
			GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)

			Return
		End Try
	End Sub

	Private Sub ControlPanel_CreateOrder(sender As Object, ByVal slaveId As Integer)
		Dim ctl As ControlPanel = CType(sender, ControlPanel)

		If Not Configuration.UserPermission.CanAddOrder Then
			Return
		End If

		' Opens the order editor in create mode with this panel's slave preselected.
		Dim editForm As New Modules.OrderManagement.EditOrderForm
		Dim options As New Modules.OrderManagement.EditOrderOptions With {
			.Mode = Modules.OrderManagement.EditMode.CreateNewOrderOrOrderTemplate,
			.PresetSlaveId = ctl.SlaveId
		}

		editForm.ShowDialog(options, Me)
	End Sub

	Private Sub ControlPanel_NotifyMailClick(sender As Object, e As EventArgs)
		Dim ctl As ControlPanel = CType(sender, ControlPanel)

		NotifyMailClick(ctl)
	End Sub

	Private Sub NotifyMailClick(ByVal c As ControlPanel)
		Dim d = New frmNotifySlaveMailSettings(MainModule.gService)

		' When mail notification is not configured globally, the user is offered the settings
		' dialog instead of the per-slave mail dialog.
		If ConfigurationOld.IsNotifyMailEnabled(MainModule.gService) Then
			d.ShowConfigForSlave(c.SlaveId, Me)

			' Reloads just this slave's panel so its mail indicator reflects what was saved.
			ReloadSlaveStates(c.SlaveId)
		Else
			If GlobalFunctions.MsgBox(
				Translate._T("Sie haben die Zustandsübermittlung noch nicht konfiguriert." & vbNewLine & "Möchten Sie jetzt die Einstellungen öffnen?"),
				MsgBoxStyle.YesNo + MsgBoxStyle.Question,
				MainModule.gsAppTitle
				) = MsgBoxResult.Yes Then

				MainModule.gfMain.ShowSettingsDialog(True)
			End If
		End If
	End Sub


	Private Sub mnuContextNotifyPopup_Click(sender As Object, e As EventArgs) Handles mnuContextNotifyPopup.Click
		' This item is enabled only when ShowContextMenu stored a real slave id, so the lookup
		' expects a panel with that key.
		NotifyPopupClick(mcPanels.Item(mnContextSlaveId))
	End Sub

	Private Sub mnuContextNotifyMail_Click(sender As Object, e As EventArgs) Handles mnuContextNotifyMail.Click
		NotifyMailClick(mcPanels.Item(mnContextSlaveId))
	End Sub

	Private Sub ControlPanel_SwitchSlaveControlTier(sender As Object, e As SwitchSlaveControlTierEventArgs)
		' Queues a single tier change, at the tier position and state the panel reported, for that
		' slave.
		MainModule.gService.Control_QueueSlaveState(e.SlaveId,
			{New ControlTierState With {.Pos = e.TierPos, .State = e.TierState}})
	End Sub

	Private Sub ControlPanel_InvalidateBackground(sender As Object, e As EventArgs)
		panBackgroundImage.Invalidate()
	End Sub

	''' <summary>
	''' Writes the panel's display mode and world position into its viewSlaves row for the current
	''' view. If no row exists yet, one is created with default productive style and size. Nothing
	''' is written when the slave has no config.
	''' </summary>
	Private Sub SaveControlPanelPositions(ByVal nSlaveId As Integer)
		Dim ctl As ControlPanel = mcPanels.Item((nSlaveId))
		Dim da As System.Data.Common.DbDataAdapter = gDB.GetDataAdapter(Translate._C("SELECT * FROM [viewSlaves] WHERE [viewId]=? AND [slaveId]=?"), mnViewId, nSlaveId)
		Dim dt As New DataTable
		Dim dr As DataRow

		Dim viewSlaveConfig As SlaveInfo = MainModule.gService.GetSlaveConfigById(nSlaveId)
		If viewSlaveConfig Is Nothing Then
			Exit Sub
		End If

		gDB.FillDataTable(da, dt)

		If dt.Rows.Count = 0 Then
			dr = dt.NewRow
			dt.Rows.Add(dr)

			dr(Translate._C("viewId")) = mnViewId
			dr(Translate._C("slaveId")) = nSlaveId

			dr(Translate._C("productiveStyle")) = MainModule.gApp.BO.SlaveDevice.GetDefaultProductiveDisplayMode(viewSlaveConfig.DeviceType)
			dr(Translate._C("productiveSize")) = ProductivePanelSize.NormalSize
		Else
			dr = dt.Rows(0)
		End If

		dr(Translate._C("displayMode")) = ctl.DisplayMode

		' Adding the scroll offset converts the on-screen position into the world coordinate that
		' ReloadSlaveState later reverses. Example: Left 300 with horizontal scroll 200 saves x
		' 500.
		dr(Translate._C("x")) = ctl.Left + HScrollBar.Value
		dr(Translate._C("y")) = ctl.Top + VScrollBar.Value

		gDB.UpdateDataTable(da, dt)

		' Lets the main form spread the change to other open views or windows.
		MainModule.gfMain.NotifyViewChanged(mnViewId, nSlaveId)
	End Sub

	Private Sub frmControlCenter_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		Try
			' Window bounds are saved only outside full-screen mode.
			If Not mFullscreenMode Then
				Configuration.SaveWindowPos(Me)
			End If

			' Each subscription made in New is removed again. Delegates built from the same method
			' and instance compare equal, which lets a new delegate instance match the subscribed
			' one.
			gEventService.Unsubscribe(New ReconnectEvent(AddressOf ReconnectEvent))
			gEventService.Unsubscribe(New ViewChangedEvent(AddressOf ViewChangedEvent))
			gEventService.Unsubscribe(New NewSlaveEvent(AddressOf NewSlaveEvent))
			gEventService.Unsubscribe(New SlaveStateChangedEvent(AddressOf SlaveStateChanged))
			gEventService.Unsubscribe(New CurrentSlaveShiftChangedEvent(AddressOf CurrentSlaveShiftChanged))

			tmrBlink.Enabled = False

			' The scroll position is kept per view, so reopening the view restores it.
			MainModule.gfMain.StoreControlCenterScroll(mnViewId, HScrollBar.Value, VScrollBar.Value)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub EnterFullscreenMode()
		If mFullscreenMode Then
			Exit Sub
		End If

		' The main form is told first; after that the panels lose their notify and order buttons
		' and drag moving, and the logo and close image are shown above the panels.
		MainModule.gfMain.EnterFullscreenMode(Me)

		SuspendLayout()

		mFullscreenMode = True

		picGARNELIALogo.Visible = True
		picClose.Visible = True
		picGARNELIALogo.BringToFront()
		picClose.BringToFront()

		For Each ctl As ControlPanel In mcPanels.Values
			ctl.ShowNotifyIcon = False
			ctl.ShowOrderButton = False

			ctl.AllowDragMoving = False

			' The panel region is rebuilt because its visible buttons changed.
			ctl.SetFormRegion(True)
		Next

		ResumeLayout()
	End Sub

	''' <summary>
	''' Reverses EnterFullscreenMode on the panels and hides the logo and close image. The main form
	''' is told last, after layout is resumed.
	''' </summary>
	Private Sub ExitFullScreenMode()

		SuspendLayout()

		For Each ctl As ControlPanel In mcPanels.Values
			ctl.ShowNotifyIcon = True
			ctl.ShowOrderButton = True

			ctl.AllowDragMoving = True

			ctl.SetFormRegion(True)
		Next

		mFullscreenMode = False

		picGARNELIALogo.Visible = False
		picClose.Visible = False

		ResumeLayout()

		MainModule.gfMain.ExitFullscreenMode(Me)

	End Sub

	Private Sub panContent_MouseDown(sender As Object, e As MouseEventArgs) _
			Handles panContent.MouseDown, panBackgroundImage.MouseDown

		If e.Button = MouseButtons.Left Then
			' Background panning starts only when at least one scrollbar is active, which means
			' the content is larger than the viewport.
			If HScrollBar.Enabled Or VScrollBar.Enabled Then
				mbBackgroundMouseMoving = True

				mnMouseStartX = e.X
				mnMouseStartY = e.Y

				Cursor.Current = Cursors.SizeAll
			End If
		End If
	End Sub

	Private Sub panContent_MouseMove(sender As Object, e As MouseEventArgs) _
			Handles panContent.MouseMove, panBackgroundImage.MouseMove

		If mbBackgroundMouseMoving Then
			If HScrollBar.Enabled Then
				Dim nNewValue As Integer

				' New value is old value plus the pointer movement in the other direction, so the
				' content follows the hand. Dragging 50 px to the right lowers the scroll value by
				' 50.
				nNewValue = HScrollBar.Value + mnMouseStartX - e.X

				' Grenzen
				If nNewValue > HScrollBar.Maximum - HScrollBar.LargeChange Then nNewValue = HScrollBar.Maximum - HScrollBar.LargeChange
				If nNewValue < HScrollBar.Minimum Then nNewValue = HScrollBar.Minimum

				HScrollBar.Value = nNewValue
			End If

			If VScrollBar.Enabled Then
				Dim nNewValue As Integer

				nNewValue = VScrollBar.Value + mnMouseStartY - e.Y

				' Grenzen
				If nNewValue > VScrollBar.Maximum - VScrollBar.LargeChange Then nNewValue = VScrollBar.Maximum - VScrollBar.LargeChange
				If nNewValue < VScrollBar.Minimum Then nNewValue = VScrollBar.Minimum

				VScrollBar.Value = nNewValue
			End If

			' panBackgroundImage moves with the scroll, so its e.X already includes the new
			' offset. Keeping the original start point yields the total displacement since the
			' press. panContent does not move, so its start point is reset to measure each step.
			If sender Is panBackgroundImage Then

			Else
				mnMouseStartX = e.X
				mnMouseStartY = e.Y
			End If
		End If
	End Sub

	Private Sub panContent_MouseUp(sender As Object, e As MouseEventArgs) _
			Handles panContent.MouseUp, panBackgroundImage.MouseUp
		If mbBackgroundMouseMoving Then
			mbBackgroundMouseMoving = False
			Cursor.Current = Cursors.Default
		End If

		If e.Button = MouseButtons.Right Then
			' A right click on the background opens the menu with no slave (-1).
			ShowContextMenu(-1)
		End If
	End Sub

	Private Sub ControlPanel_ShowContextMenu(sender As Object, e As EventArgs)
		Dim c As ControlPanel = CType(sender, ControlPanel)

		ShowContextMenu(c.SlaveId)
	End Sub

	''' <summary>
	''' Enables each menu item from the view id, the clicked slave and the user's permissions, then
	''' remembers the slave for the item handlers. The menu is suppressed in full-screen mode.
	''' </summary>
	Private Sub ShowContextMenu(ByVal nSlaveId As Integer)
		If mFullscreenMode Then
			Exit Sub
		End If

		If mnViewId = 0 OrElse Not Configuration.UserPermission.CanEditSlaveViewConfig Then
			mnuContextAdd.Enabled = False
		Else
			mnuContextAdd.Enabled = True
		End If

		' Removing needs a real view, a clicked slave and edit permission.
		If mnViewId = 0 Or nSlaveId = -1 Or Not Configuration.UserPermission.CanEditSlaveViewConfig Then
			mnuContextRemove.Enabled = False
		Else
			mnuContextRemove.Enabled = True
		End If

		If nSlaveId = -1 Then
			mnuContextConfig.Enabled = False
			mnuContextNotifyMail.Enabled = False
			mnuContextNotifyPopup.Enabled = False
		Else
			mnuContextConfig.Enabled = Configuration.UserPermission.CanEditSlaveConfig
			mnuContextNotifyMail.Enabled = Configuration.UserPermission.CanEditSlaveMailNotifyConfig
			mnuContextNotifyPopup.Enabled = Configuration.UserPermission.CanEditSlavePopupNotifyConfig
		End If

		mnuContextDeleteBackground.Enabled = Configuration.UserPermission.CanConfigBackground
		mnuContextChooseBackground.Enabled = Configuration.UserPermission.CanConfigBackground

		mnuContextReset.Enabled = Configuration.UserPermission.CanEditSlaveViewPositionConfig

		mnContextSlaveId = nSlaveId

		mnuContext.Show(Cursor.Position)
	End Sub

	Private Sub mnuContextAdd_Click(sender As Object, e As EventArgs) Handles mnuContextAdd.Click
		' Uses where the mouse is when the item is clicked, in panContent coordinates, plus the
		' scroll offset, so the new slave is placed at that spot in world coordinates.
		Dim mnPoint As Point = panContent.PointToClient(MousePosition)

		ViewHandler.ShowAddSlaveDialog(mnViewId, mnPoint.X + HScrollBar.Value, mnPoint.Y + VScrollBar.Value, Me)

		panContent.Invalidate()

		RecalcScrollbars()
	End Sub

	Private Sub mnuContextReset_Click(sender As Object, e As EventArgs) Handles mnuContextReset.Click
		ViewHandler.ResetView(mnViewId)
	End Sub

	Private Sub mnuContextRemove_Click(sender As Object, e As EventArgs) Handles mnuContextRemove.Click
		ViewHandler.RemoveSlave(mnViewId, mnContextSlaveId, Me)
	End Sub

	Private Sub mnuContextDeleteBackground_Click(sender As Object, e As EventArgs) Handles mnuContextDeleteBackground.Click
		ViewHandler.DeleteBackground(MainModule.gService, mnViewId)
	End Sub

	Private Sub mnuContextChooseBackground_Click(sender As Object, e As EventArgs) Handles mnuContextChooseBackground.Click
		ShowChooseBackgroundDialog()
	End Sub

	Private Sub mnuContextConfig_Click(sender As Object, e As EventArgs) Handles mnuContextConfig.Click
		ViewHandler.ShowSlaveConfig(mnContextSlaveId, mnViewId, Me, False)
	End Sub

	''' <summary>
	''' Both parameters are ignored; every slave on the current view is reloaded.
	''' </summary>
	Public Sub NotifyViewChanged(Optional ByVal nViewId As Integer = -1, Optional ByVal nSlaveId As Integer = -1)
		' Alle Slaves, die auf der Ansicht liegen, neu anzeigen
		ReloadSlaveStates(Nothing)

	End Sub

	Public Sub ShowAddSlaveDialog()
		Dim nX, nY As Integer

		' The free slot is sized for the small counter display mode.
		Dim size As Size = ViewHandler.GetSlavePanelSize(SlaveDisplayMode.CounterSmallSize)

		CalculateNextFreePosition(nX, nY, size.Width, size.Height)

		ViewHandler.ShowAddSlaveDialog(mnViewId, nX, nY, Me)

		panContent.Invalidate()
	End Sub

    Public Sub ShowChooseBackgroundDialog()
        Dim d As New GARNELIA.WIN.frmConfigBackground

        d.ShowDialog(mnViewId, Me)
    End Sub

    Public Sub New()


		' Translated once here and reused as the shift text whenever a slave has shifts but none
		' is active.
		mBreakText = Translate._T("<Pause>")

		' This call is required by the  designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

		TranslateControls()

		' These five subscriptions are undone in FormClosed. Their handlers may run on non-UI
		' threads, so each one hands off to the UI thread.
		gEventService.Subscribe(New SlaveStateChangedEvent(AddressOf SlaveStateChanged))
		gEventService.Subscribe(New NewSlaveEvent(AddressOf NewSlaveEvent))
		gEventService.Subscribe(New ViewChangedEvent(AddressOf ViewChangedEvent))
		gEventService.Subscribe(New ReconnectEvent(AddressOf ReconnectEvent))

		gEventService.Subscribe(New CurrentSlaveShiftChangedEvent(AddressOf CurrentSlaveShiftChanged))
	End Sub

	''' <summary>
	''' Replaces the form title and every context-menu caption with its translation.
	''' </summary>
	Private Sub TranslateControls()
		Dim tr As String

		tr = Me.Text
		Translate.TranslateProperty(tr)
		Me.Text = tr

		tr = mnuContextAdd.Text
		Translate.TranslateProperty(tr)
		mnuContextAdd.Text = tr

		tr = mnuContextChooseBackground.Text
		Translate.TranslateProperty(tr)
		mnuContextChooseBackground.Text = tr

		tr = mnuContextConfig.Text
		Translate.TranslateProperty(tr)
		mnuContextConfig.Text = tr

		tr = mnuContextDeleteBackground.Text
		Translate.TranslateProperty(tr)
		mnuContextDeleteBackground.Text = tr

		tr = mnuContextRemove.Text
		Translate.TranslateProperty(tr)
		mnuContextRemove.Text = tr

		tr = mnuContextReset.Text
		Translate.TranslateProperty(tr)
		mnuContextReset.Text = tr

		tr = mnuContextNotifyMail.Text
		Translate.TranslateProperty(tr)
		mnuContextNotifyMail.Text = tr

		tr = mnuContextNotifyPopup.Text
		Translate.TranslateProperty(tr)
		mnuContextNotifyPopup.Text = tr
	End Sub

	Private Sub ReconnectEvent()
		' Called from another thread, the handler re-invokes itself on the UI thread. An
		' ObjectDisposedException means the form has already been disposed, and the event is then
		' dropped.
		If Me.InvokeRequired Then
			Try
				Me.Invoke(New Delegates.ReconnectEvent(AddressOf ReconnectEvent))
			Catch ex As ObjectDisposedException

			End Try
		Else
			NotifyViewChanged()
		End If
	End Sub

	Private Sub ViewChangedEvent(ByVal viewId As Int32, reloadData As Boolean)
		If Me.InvokeRequired Then
			Try
				Me.Invoke(New Delegates.ViewChanged(AddressOf Me.ViewChangedEvent), viewId, reloadData)
			Catch ex As ObjectDisposedException

			End Try
		Else
			' Events for other views are ignored. If the current view no longer exists, the form
			' falls back to view 0.
			If Me.mnViewId = viewId Then
				If gService.GetViewById(viewId) Is Nothing Then
					' view removed
					Me.LoadView(0, False)
				Else
					Me.NotifyViewChanged(viewId)
				End If
			End If
		End If
	End Sub

	Private Sub NewSlaveEvent(ByVal slaveId As Int16, ByVal masterMacId As String, ByVal slavesOnMasterCount As Integer)
		If Me.InvokeRequired Then
			Try
				Me.Invoke(New Delegates.NewSlaveEvent(AddressOf NewSlaveEvent), slaveId, masterMacId, slavesOnMasterCount)
			Catch ex As ObjectDisposedException

			End Try
		Else
			' Only the new slave's panel is created or updated, and only if the current view
			' contains it.
			Me.ReloadSlaveStates(slaveId)
		End If
	End Sub

	Private Sub SlaveStateChanged(ByVal slaveStateInfo As SlaveStateInfo)

		If Me.InvokeRequired Then
			Try
				Me.Invoke(New Delegates.SlaveStateChanged(AddressOf SlaveStateChanged), slaveStateInfo)
			Catch ex As ObjectDisposedException

			End Try
		Else

			' No view config and allowAdd False, so only an existing panel's state is refreshed;
			' its position and display mode stay as they are, and slaves without a panel are
			' skipped.
			Me.ReloadSlaveState(Nothing, slaveStateInfo, False, Nothing)
		End If
	End Sub

	''' <summary>
	''' Loads the background file only when the path differs from the one shown. The previous image
	''' is detached before it is disposed, so the picture panel never holds a disposed image.
	''' </summary>
	Private Sub ReloadBackgroundImage(ByVal viewInfo As ControlCenterViewInfo)
		If msCurrentBackgroundImage <> viewInfo.ViewInfo.BackgroundImage Then
			If panBackgroundImage.Image IsNot Nothing Then
				Dim oldImage As Image = panBackgroundImage.Image
				panBackgroundImage.Image = Nothing
				oldImage.Dispose()
			End If

			If viewInfo.ViewInfo.BackgroundImage <> "" Then
				Try
					' A file that cannot be loaded is reported and leaves no background.
					' msCurrentBackgroundImage still records the path, so the load is not retried
					' until the path changes.
					panBackgroundImage.Image = Image.FromFile(viewInfo.ViewInfo.BackgroundImage)
				Catch ex As Exception
					GlobalFunctions.MsgBox(Translate._T("Das Hintergrundbild %1 konnte nicht geladen werden.", viewInfo.ViewInfo.BackgroundImage), MsgBoxStyle.Exclamation, gsAppTitle)

					panBackgroundImage.Image = Nothing

				End Try

			Else
				panBackgroundImage.Image = Nothing
			End If

			msCurrentBackgroundImage = viewInfo.ViewInfo.BackgroundImage

			panContent.Invalidate()
		End If

		' Without an image the panel is hidden and shrunk. GetViewSize then ignores it for the
		' scroll range.
		If panBackgroundImage.Image Is Nothing Then
			panBackgroundImage.Visible = False

			panBackgroundImage.Image = Nothing
			panBackgroundImage.Height = 10
			panBackgroundImage.Width = 10
		Else
			' BackgroundImageScale is a percentage: a 1000x800 image at scale 50 is shown at
			' 500x400.
			Dim nHeight As Integer = CInt(panBackgroundImage.Image.Height * viewInfo.ViewInfo.BackgroundImageScale / 100)
			Dim nWidth As Integer = CInt(panBackgroundImage.Image.Width * viewInfo.ViewInfo.BackgroundImageScale / 100)

			If panBackgroundImage.Height <> nHeight Then
				panBackgroundImage.Height = nHeight
			End If

			If panBackgroundImage.Width <> nWidth Then
				panBackgroundImage.Width = nWidth
			End If

			If panBackgroundImage.Visible = False Then
				panBackgroundImage.Visible = True
			End If
		End If

	End Sub

	''' <summary>
	''' With filterSlaveId Nothing, every slave of the view is updated or added; with an id, only
	''' that one. Panels that are no longer in the view are removed in both cases.
	''' </summary>
	Private Sub ReloadSlaveStates(ByVal filterSlaveId As Int16?)
		' Alle Slaves, die auf der Ansicht liegen, neu anzeigen

		Dim viewInfo As ControlCenterViewInfo = MainModule.gService.GetControlCenterViewInfo(mnViewId)
		Dim activeShifts = MainModule.gService.GetControlCenterSlaveShiftInfo(mnViewId)

		' Alle Slaves entfernen, die angezeigt sind, aber nicht in der View drin sind
		For Each nSlaveId As Integer In mcPanels.Select(Function(qItem) qItem.Value.SlaveId).ToArray
			Dim nLocalSlaveId As Integer = nSlaveId

			If viewInfo.ViewInfo.ViewSlaves.Where(Function(qItem) qItem.SlaveId = nLocalSlaveId).Count = 0 Then
				' Slave ist nicht in der View drin

				' Panel freigeben
				Dim c As ControlPanel = mcPanels(nSlaveId)

				' The panel is detached from panContent before it is disposed, so the canvas stops
				' laying it out.
				c.Parent = Nothing

				mcPanels.Remove(nSlaveId)

				c.Dispose()

				panContent.Invalidate()
			End If
		Next

		If viewInfo.ViewInfo.Id = 0 Then
			Me.Text = Translate._T("Leitstand - Alle %slaves%")
		Else
			Me.Text = Translate._T("Leitstand - %1", viewInfo.ViewInfo.NameWithoutHotkey)
		End If

		ReloadBackgroundImage(viewInfo)

		For Each viewSlaveConfig In viewInfo.ViewInfo.ViewSlaves

			If filterSlaveId Is Nothing OrElse filterSlaveId = viewSlaveConfig.SlaveId Then
				' SingleOrDefault expects at most one state per slave id. View entries that have
				' no state get no panel.
				Dim s As SlaveStateInfo = viewInfo.SlaveStates.SingleOrDefault(Function(qItem) qItem.Config.Id = viewSlaveConfig.SlaveId)

				If s Is Nothing Then
					'res: configured slave could not be found
				Else
					ReloadSlaveState(viewSlaveConfig, s, True, activeShifts.FirstOrDefault(Function(x) x.SlaveId = viewSlaveConfig.SlaveId))
				End If
			End If

		Next

	End Sub

	''' <summary>
	''' Creates a panel when none exists for the slave and allowAdd is True, then copies name,
	''' device type, display mode, position, tier names and colours, counters, notification flags
	''' and signal states onto it. Handlers are wired only on first add, and the scroll range is
	''' recomputed only when size-relevant properties changed.
	''' </summary>
	Private Sub ReloadSlaveState(ByVal slaveViewConfig As ViewSlaveInfo, ByVal slaveState As SlaveStateInfo, ByVal allowAdd As Boolean, activeShiftInfo As ControlCenterSlaveShiftInfo)
		Dim c As ControlPanel

		Dim bJustAdded As Boolean = False
		Dim bChanged As Boolean = False

		If mcPanels.ContainsKey(slaveState.Config.Id) Then
			c = mcPanels.Item(slaveState.Config.Id)
		Else
			' neues Panel anlegen
			If Not allowAdd Then Exit Sub

			bJustAdded = True

			c = New ControlPanel
			c.SlaveId = slaveState.Config.Id
			c.Size = New Size(ViewHandler.GetControlPanelWidth, ViewHandler.GetControlPanelHeight)

			' Shift text is set here only when the panel is created; later changes arrive through
			' CurrentSlaveShiftChanged.
			If slaveViewConfig IsNot Nothing AndAlso activeShiftInfo IsNot Nothing Then
				If Not activeShiftInfo.HasShifts Then
					c.ShiftInfoDisplayText = String.Empty
				Else
					If Not activeShiftInfo.ActiveShiftId.HasValue Then
						c.ShiftInfoDisplayText = mBreakText
					Else
						c.ShiftInfoDisplayText = activeShiftInfo.ActiveShiftName
					End If
				End If
			End If

			bChanged = True
		End If

		c.SlaveName = slaveState.Config.Name

		c.DeviceType = slaveState.Config.DeviceType

		If slaveViewConfig IsNot Nothing Then
			If c.DisplayMode <> slaveViewConfig.DisplayMode Then
				c.DisplayMode = slaveViewConfig.DisplayMode

				bChanged = True
			End If


			' The stored world position minus the scroll offset gives the on-screen location.
			' Example: x 500 with horizontal scroll 200 puts Left at 300.
			If c.Left <> slaveViewConfig.X - HScrollBar.Value Or c.Top <> slaveViewConfig.Y - VScrollBar.Value Then
				c.Location = New Point(slaveViewConfig.X - HScrollBar.Value, slaveViewConfig.Y - VScrollBar.Value)

				bChanged = True
			End If

		End If

		' From now on IsAnyControlThere counts this panel when it looks for free slots.
		c.PositionCalculated = True

		SetSlaveStateProps(c, 1, slaveState.Config.Tier1Solid, slaveState.Config.Tier1Blink)
		SetSlaveStateProps(c, 2, slaveState.Config.Tier2Solid, slaveState.Config.Tier2Blink)
		SetSlaveStateProps(c, 3, slaveState.Config.Tier3Solid, slaveState.Config.Tier3Blink)
		SetSlaveStateProps(c, 4, slaveState.Config.Tier4Solid, slaveState.Config.Tier4Blink)

		' Zählerstände
		c.SetPerformanceInfo(slaveState.CounterInfo, slaveState.OrderInfo)

		If slaveState.OrderInfo Is Nothing Then
			c.CounterShowJumpToButton = False
		Else
			c.CounterShowJumpToButton = True
		End If

		' Benachrichtigung setzen/löschen
		Dim bNotify As Boolean

		If slaveState.Config.NotifyMailConfig IsNot Nothing Then
			' The mail indicator is shown when any tier has a state selected or an order amount or
			' order completion threshold is set.
			bNotify = DTOToolBox.SlaveNotifyConfig.IsAnySet(slaveState.Config.NotifyMailConfig.NotifyStatesTier1) OrElse DTOToolBox.SlaveNotifyConfig.IsAnySet(slaveState.Config.NotifyMailConfig.NotifyStatesTier2) OrElse DTOToolBox.SlaveNotifyConfig.IsAnySet(slaveState.Config.NotifyMailConfig.NotifyStatesTier3) OrElse DTOToolBox.SlaveNotifyConfig.IsAnySet(slaveState.Config.NotifyMailConfig.NotifyStatesTier4) OrElse slaveState.Config.NotifyMailConfig.OrderAmount.HasValue OrElse slaveState.Config.NotifyMailConfig.OrderCompletition.HasValue
		Else
			bNotify = False
		End If

		If bNotify Then
			c.NotifyMail = True
		Else
			c.NotifyMail = False
		End If

		If slaveState.SignalState IsNot Nothing Then
			c.SlaveStateErr = slaveState.SignalState.IsErrorState()

			' Both On and Blink light the tier; the separate Blink flag lets the shared blink
			' timer toggle it.
			c.SlaveState1 = (slaveState.SignalState.Tier1State = SlaveTierState.On Or slaveState.SignalState.Tier1State = SlaveTierState.Blink)
			c.SlaveState1Blink = (slaveState.SignalState.Tier1State = SlaveTierState.Blink)

			c.SlaveState2 = (slaveState.SignalState.Tier2State = SlaveTierState.On Or slaveState.SignalState.Tier2State = SlaveTierState.Blink)
			c.SlaveState2Blink = (slaveState.SignalState.Tier2State = SlaveTierState.Blink)

			c.SlaveState3 = (slaveState.SignalState.Tier3State = SlaveTierState.On Or slaveState.SignalState.Tier3State = SlaveTierState.Blink)
			c.SlaveState3Blink = (slaveState.SignalState.Tier3State = SlaveTierState.Blink)

			c.SlaveState4 = (slaveState.SignalState.Tier4State = SlaveTierState.On Or slaveState.SignalState.Tier4State = SlaveTierState.Blink)
			c.SlaveState4Blink = (slaveState.SignalState.Tier4State = SlaveTierState.Blink)
		Else
			' With no signal state at all, the panel shows the error look.
			c.SlaveStateErr = True
		End If

		If slaveState.ControlTargetState IsNot Nothing Then
			c.TargetSwitchStateTier1 = slaveState.ControlTargetState.Tier1State
			c.TargetSwitchStateTier2 = slaveState.ControlTargetState.Tier2State
			c.TargetSwitchStateTier3 = slaveState.ControlTargetState.Tier3State
			c.TargetSwitchStateTier4 = slaveState.ControlTargetState.Tier4State

			c.TierRuleSwitched1 = slaveState.ControlTargetState.Tier1RuleSwitched
			c.TierRuleSwitched2 = slaveState.ControlTargetState.Tier2RuleSwitched
			c.TierRuleSwitched3 = slaveState.ControlTargetState.Tier3RuleSwitched
			c.TierRuleSwitched4 = slaveState.ControlTargetState.Tier4RuleSwitched
		Else
			' Without a control target state, every tier's switch target is Unknown.
			c.TargetSwitchStateTier1 = SlaveControlTierState.Unknown
			c.TargetSwitchStateTier2 = SlaveControlTierState.Unknown
			c.TargetSwitchStateTier3 = SlaveControlTierState.Unknown
			c.TargetSwitchStateTier4 = SlaveControlTierState.Unknown
		End If

		c.SetFormRegion(True)

		' At this point the panel is in mcPanels only if it existed before this call, so parenting
		' and handler wiring happen exactly once per panel.
		If Not mcPanels.ContainsKey(slaveState.Config.Id) Then
			c.Parent = panContent

			AddHandler c.GripperMouseDown, AddressOf ControlPanel_GripperMouseDown
			AddHandler c.GripperMouseMove, AddressOf ControlPanel_GripperMouseMove
			AddHandler c.GripperMouseUp, AddressOf ControlPanel_GripperMouseUp

			AddHandler c.ShowContextMenu, AddressOf ControlPanel_ShowContextMenu

			AddHandler c.EditClick, AddressOf ControlPanel_EditClick
			AddHandler c.NotifyMailClick, AddressOf ControlPanel_NotifyMailClick
			AddHandler c.Resize, AddressOf ControlPanel_Resize

			AddHandler c.JumpToOrder, AddressOf ControlPanel_JumpToOrder
			AddHandler c.CreateOrder, AddressOf ControlPanel_CreateOrder
			AddHandler c.ResetCounter, AddressOf ControlPanel_ResetCounter

			AddHandler c.NotifyPopupClick, AddressOf ControlPanel_NotifyPopupClick

			AddHandler c.SwitchSlaveControlTier, AddressOf ControlPanel_SwitchSlaveControlTier
			AddHandler c.InvalidateBackground, AddressOf ControlPanel_InvalidateBackground

			mcPanels.Add(c.SlaveId, c)

			c.ClearHotState()

		End If

		SetControlPanelNotifyConfig(c)

		c.Visible = True

		' A newly added panel is raised above the existing ones.
		If bJustAdded Then c.BringToFront()

		If bChanged Then RecalcScrollbars()

		panContent.Invalidate()
	End Sub

	''' <summary>
	''' Passes the translated solid and blink state names and the solid colour to the panel for one
	''' tier. When no solid config exists, the name stays empty and the default Color value is
	''' passed.
	''' </summary>
	Private Sub SetSlaveStateProps(ByVal control As ControlPanel, ByVal tierNo As Integer, ByVal solidConfig As SlaveStateRef, ByVal blinkConfig As SlaveStateRef)
		Dim solidName As String = ""
		Dim blinkName As String = ""
		Dim rColor As Color

		If solidConfig IsNot Nothing Then
			solidName = Translate.TranslateString(solidConfig.Name)
			rColor = solidConfig.Color
		End If

		If blinkConfig IsNot Nothing Then
			blinkName = Translate.TranslateString(blinkConfig.Name)
		End If

		control.SetSlaveStateProps(tierNo, solidName, blinkName, rColor.ToArgb)
	End Sub

	Private Sub panContent_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles panContent.Paint
		' The "no slaves" message appears only when the canvas has neither panels nor a background
		' image.
		If mcPanels.Count = 0 And panBackgroundImage.Image Is Nothing Then
			' Message zeichnen
			ViewHandler.DrawNoSlaveMessage(e.Graphics, Me.Font, mnViewId, panContent.ClientRectangle.Width, panContent.ClientRectangle.Height)
		End If

	End Sub

	Private Sub panContent_Resize(sender As Object, e As EventArgs) Handles panContent.Resize
		panContent.Invalidate()
	End Sub

	Private Sub ScrollToOrigin()
		HScrollBar.Value = 0
		VScrollBar.Value = 0

		RecalcScrollbars()

	End Sub

	''' <summary>
	''' A scrollbar is enabled only when the content exceeds the viewport. Maximum is the content
	''' size and LargeChange the viewport size, so the reachable values span about the hidden part.
	''' Example: content 1500 and viewport 1000 allow scrolling to about 500. A disabled bar is
	''' reset to 0, which repositions the panels.
	''' </summary>
	Private Sub RecalcScrollbars()
		Dim sSize As Size

		sSize = GetViewSize()

		If sSize.Width > panContent.ClientRectangle.Width Then
			HScrollBar.Enabled = True

			HScrollBar.Maximum = sSize.Width
			HScrollBar.LargeChange = panContent.ClientRectangle.Width
		Else
			HScrollBar.Enabled = False
			HScrollBar.Value = 0
		End If

		If sSize.Height > panContent.ClientRectangle.Height Then
			VScrollBar.Enabled = True

			VScrollBar.Maximum = sSize.Height
			VScrollBar.LargeChange = panContent.ClientRectangle.Height
		Else
			VScrollBar.Enabled = False
			VScrollBar.Value = 0
		End If

	End Sub

	''' <summary>
	''' Returns the world-space size of the content: the right and bottom edges of the farthest
	''' panel plus a margin and room for the crossing scrollbar, or the background image's edges.
	''' Adding the scroll value turns the on-screen Right and Bottom into world coordinates. The
	''' size is never below one margin in either direction.
	''' </summary>
	Private Function GetViewSize() As Size
		Dim sSize As New Size(ViewHandler.GetControlMarginWidth, ViewHandler.GetControlMarginWidth)

		Dim ctl As Control

		For Each ctl In panContent.Controls
			If TypeOf (ctl) Is ControlPanel Then
				' Rechtester Punkt
				If ctl.Right + ViewHandler.GetControlMarginWidth + HScrollBar.Value > sSize.Width Then sSize.Width = ctl.Right + ViewHandler.GetControlMarginWidth + VScrollBar.Width + HScrollBar.Value
				' Untesrter Punkt
				If ctl.Bottom + ViewHandler.GetControlMarginWidth + VScrollBar.Value > sSize.Height Then sSize.Height = ctl.Bottom + ViewHandler.GetControlMarginWidth + HScrollBar.Height + VScrollBar.Value
			End If
		Next ctl

		If panBackgroundImage.Image IsNot Nothing Then
			' Bildgröße berechnen
			If panBackgroundImage.Right + HScrollBar.Value > sSize.Width Then sSize.Width = panBackgroundImage.Right + HScrollBar.Value
			If panBackgroundImage.Bottom + VScrollBar.Value > sSize.Height Then sSize.Height = panBackgroundImage.Bottom + VScrollBar.Value
		End If

		Return sSize
	End Function

	Private Sub frmControlCenter_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
		If e.KeyCode = Keys.Escape Then
			If mFullscreenMode Then
				ExitFullScreenMode()
			End If
		End If
	End Sub

	Private Sub frmControlCenter_Load(sender As Object, e As EventArgs) Handles Me.Load
		Try
			Configuration.LoadWindowPos(Me)

			' Puts the vertical bar along the right edge and the horizontal bar along the bottom,
			' with panScrollBox filling the corner between them. The anchors keep them there on
			' resize.
			VScrollBar.Top = 0
			VScrollBar.Left = Me.ClientRectangle.Width - VScrollBar.Width
			VScrollBar.Height = Me.ClientRectangle.Height - HScrollBar.Height
			VScrollBar.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right

			HScrollBar.Left = 0
			HScrollBar.Top = Me.ClientRectangle.Height - HScrollBar.Height
			HScrollBar.Width = Me.ClientRectangle.Width - VScrollBar.Width
			HScrollBar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

			panScrollBox.Left = VScrollBar.Left
			panScrollBox.Top = HScrollBar.Top
			panScrollBox.Height = HScrollBar.Height
			panScrollBox.Width = VScrollBar.Width
			panScrollBox.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

			' Half a second for each blink phase.
			tmrBlink.Interval = 500

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub frmControlCenter_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		Try
			RecalcScrollbars()

			' panContent fills the client area left free by the two scrollbars. The close image is
			' placed 5 px inside the top-right corner, and the logo in the bottom-right corner.
			panContent.Left = 0
			panContent.Top = 0
			panContent.Height = Me.ClientRectangle.Height - HScrollBar.Height
			panContent.Width = Me.ClientRectangle.Width - VScrollBar.Width

			picClose.Left = Me.ClientRectangle.Width - VScrollBar.Width - picClose.Width - 5
			picClose.Top = 5

			picGARNELIALogo.Left = Me.ClientRectangle.Width - VScrollBar.Width - picGARNELIALogo.Width
			picGARNELIALogo.Top = Me.ClientRectangle.Height - HScrollBar.Height - picGARNELIALogo.Height

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub frmControlCenter_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		Try
			RecalcScrollbars()
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Panels keep viewport coordinates, so each one moves by the change in scroll offset since the
	''' last call. Example: Left 300 with the old scroll 200 and the new scroll 250 becomes 250. The
	''' background is placed directly at minus the scroll offset.
	''' </summary>
	Private Sub PositionScrolledControls()
		panBackgroundImage.Left = 0 - HScrollBar.Value
		panBackgroundImage.Top = 0 - VScrollBar.Value

		For Each c As Control In panContent.Controls
			If Not c Is panBackgroundImage Then
				c.Left = c.Left + mnLastPositionX - HScrollBar.Value
				c.Top = c.Top + mnLastPositionY - VScrollBar.Value
			End If
		Next

		mnLastPositionX = HScrollBar.Value
		mnLastPositionY = VScrollBar.Value

	End Sub

	Private Sub VScrollBar_ValueChanged(sender As Object, e As EventArgs) Handles VScrollBar.ValueChanged
		PositionScrolledControls()
	End Sub

	Private Sub HScrollBar_ValueChanged(sender As Object, e As EventArgs) Handles HScrollBar.ValueChanged
		PositionScrolledControls()
	End Sub


	Private Sub picClose_Click(sender As Object, e As EventArgs) Handles picClose.Click
		ExitFullScreenMode()
	End Sub

	''' <summary>
	''' Opens the control-center report for the current view.
	''' </summary>
	Public Sub Print()
		Dim arg As New Reporting.ControlCenterDataSourceArgument

		arg.ViewId = mnViewId

		Reporting.Util.ShowReport(GetType(Reporting.IControlCenterReport), arg, Me)
	End Sub

	Private Sub CurrentSlaveShiftChanged(ByVal currentSlaveShiftInfo As ActiveSlaveShift)
		If InvokeRequired Then
			Try
				Invoke(Sub() CurrentSlaveShiftChanged(currentSlaveShiftInfo))

			Catch ex As ObjectDisposedException

			End Try

		Else
			Try
				' Shift changes for slaves without a panel in this view are ignored.
				If Not mcPanels.ContainsKey(currentSlaveShiftInfo.SlaveId) Then Return

				Dim text As String
				' Empty text when the slave has no shifts, the break text when it has shifts but
				' none is active, and the shift name otherwise.
				If Not currentSlaveShiftInfo.HasShifts Then
					text = String.Empty

				Else
					If currentSlaveShiftInfo.ActiveShift Is Nothing Then
						text = mBreakText

					Else
						text = currentSlaveShiftInfo.ActiveShift.Name
					End If
				End If


				mcPanels.Item(currentSlaveShiftInfo.SlaveId).ShiftInfoDisplayText = text

			Catch ex As Exception
				' Failures here are only logged, so a bad shift event cannot break the event
				' callback.
				Log.Error("frmControlCenter / CurrentSlaveShiftChanged: Fehler beim Setzen der aktuellen Schicht-Info im Leistand", ex)
			End Try
		End If
	End Sub

	Protected Overrides Function ProcessCmdKey(ByRef message As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
		' In full-screen mode Ctrl+F4 leaves full screen and is marked handled so it goes no
		' further. Outside full-screen mode the key takes its normal course.
		If (keyData And Keys.KeyCode) = Keys.F4 AndAlso (keyData And Keys.Control) = Keys.Control Then

			If mFullscreenMode Then
				ExitFullScreenMode()
				Return True
			End If
		End If

		Return MyBase.ProcessCmdKey(message, keyData)
	End Function
End Class
