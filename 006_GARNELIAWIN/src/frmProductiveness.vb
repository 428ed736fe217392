' Shows one productivity panel per slave device of the selected view on a scrollable canvas, lets
' the user drag, zoom and restyle those panels, and fills them with figures from a productivity
' calculation that runs as a server task. LoadView reads the view's slaves from the database and
' creates or reuses panels through AddSlave, keyed by slave id in mcPanels; it then restores the
' background image and scroll position and triggers a refresh. RefreshActionAsync is the
' auto-refresh callback. It builds options from the interval, shift and checkbox controls, polls
' the server task on a worker thread, and passes the results back through RefreshAction_UpdateUI
' to UpdatePanels and the total panel. Panel positions are stored in content coordinates, which
' are the on-screen position plus the scroll offset, and are written back by
' SaveProductivePanelPositions. Changing any option cancels the running calculation through the
' shared mCancelTokenSource and clears the panels.
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Common
Imports GARNELIA.WIN.Task
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraTab
Imports GARNELIA.WIN.Client.Events
Imports System.Threading
Imports GARNELIA.WIN.Interfaces
Imports GARNELIA.WIN.Exceptions
Imports GARNELIA.WIN.Helper
Imports GARNELIA.WIN.Reporting

''' <summary>
''' The form keeps its state in fields rather than a model. mcPanels holds the panels on the canvas,
''' mnViewId is the view on show, and the scroll bar values turn content coordinates into screen
''' coordinates and back.
''' </summary>
Public Class frmProductiveness

#Region "Overridden methods"

	''' <summary>
	''' Ctrl+F4 is consumed here only while the form is in fullscreen mode, where it leaves
	''' fullscreen. Every other key, and Ctrl+F4 outside fullscreen, goes to the base
	''' implementation.
	''' </summary>
	Protected Overrides Function ProcessCmdKey(ByRef message As Message, keyData As Keys) As Boolean
		If ((keyData And Keys.F4) = Keys.F4) AndAlso ((keyData And Keys.Control) = Keys.Control) AndAlso (mFullscreenMode) Then
			'KEY: Switch off full screen mode (ctrl + F4)
			ExitFullScreenMode()
			' Returning True marks the key as handled, so the base form never processes it.
			Return True
		Else
			Return MyBase.ProcessCmdKey(message, keyData)
		End If
	End Function

#End Region

#Region "Control properties"

	''' <summary>
	''' Maps the two radio buttons to the chart type enum, and reports None when neither is checked.
	''' The setter falls back to Bar for None or any unknown value, so after a set exactly one
	''' button is checked.
	''' </summary>
	Private Property SelectedChartType() As ProductivenessFormChartType
		Get
			If ChartTypeBarRadioButton.Checked Then
				Return ProductivenessFormChartType.Bar
			ElseIf ChartTypePieRadioButton.Checked Then
				Return ProductivenessFormChartType.Pie
			Else
				Return ProductivenessFormChartType.None
			End If
		End Get
		Set(value As ProductivenessFormChartType)
			Select Case value
				Case ProductivenessFormChartType.Bar
					ChartTypeBarRadioButton.Checked = True
				Case ProductivenessFormChartType.Pie
					ChartTypePieRadioButton.Checked = True
				Case Else
					ChartTypeBarRadioButton.Checked = True
			End Select
		End Set
	End Property

	Public ReadOnly Property ViewId() As Integer
		Get
			Return mnViewId
		End Get
	End Property

	''' <summary>
	''' Inverse of the splitter's Collapsed flag: the total-productivity area counts as shown when
	''' it is not collapsed. Print passes this value on to the report.
	''' </summary>
	Public Property ShowTotalProductivity() As Boolean
		Get
			Return Not splProductivenessDetail.Collapsed
		End Get
		Set(value As Boolean)
			splProductivenessDetail.Collapsed = Not value
		End Set
	End Property

#End Region

#Region "Variables"

	'A cancelation token source
	Private mCancelTokenSource As CancellationTokenSource = Nothing
	Private ReadOnly mStartRefreshLock As Object = New Object()

	''' <summary>
	''' Panels currently on the canvas, keyed by slave id. A slave leaves the canvas by being
	''' detached from its parent and removed from this dictionary together, as LoadView and
	''' NotifyViewChanged do.
	''' </summary>
	Private mcPanels As New Dictionary(Of Integer, ProductivePanel)
	''' <summary>
	''' View 0 is handled as the all-slaves view: LoadView then also loads slaves that are not
	''' assigned to it, and the context menu disables adding and removing.
	''' </summary>
	Private mnViewId As Integer = 0
	''' <summary>
	''' Stays False until the first LoadView, so the scroll position of a previous view is stored
	''' only when a view was actually shown before.
	''' </summary>
	Private bViewLoaded As Boolean = False

	Private mFullscreenMode As Boolean = False
	''' <summary>
	''' True between a gripper mouse-down and mouse-up on a panel; only then do gripper move events
	''' relocate the panel.
	''' </summary>
	Private IsPanelBeingMovedByMouse As Boolean = False
	''' <summary>
	''' True while the user drags the empty canvas or the background image to scroll.
	''' </summary>
	Private mbBackgroundMouseMoving As Boolean = False
	''' <summary>
	''' Start point of the current drag. Panel drags and background drags share it; it holds mouse
	''' coordinates relative to the control that raised the event.
	''' </summary>
	Private mnMouseStartX As Integer = 0
	Private mnMouseStartY As Integer = 0
	''' <summary>
	''' Slave id captured when the context menu opens, or -1 when it was opened on the background;
	''' the menu item handlers act on this id.
	''' </summary>
	Private mnContextSlaveId As Integer
	''' <summary>
	''' Scroll values last applied to the child controls. PositionScrolledControls moves the
	''' children by the difference between these and the current scroll values.
	''' </summary>
	Private mnLastPositionX As Integer = 0
	Private mnLastPositionY As Integer = 0
	''' <summary>
	''' Set at the start of FormClosing. UI update callbacks and the refresh loop check it so they
	''' stop touching controls of a closing form.
	''' </summary>
	Private mbClosing As Boolean = False
	''' <summary>
	''' While True, ZoomChanged events from panels are not saved. AddSlave sets it while assigning
	''' Zoomed from the database.
	''' </summary>
	Private mbIgnoreZoomChanged As Boolean
	''' <summary>
	''' Remembers a failed background image load, so the warning appears once per view and not on
	''' every reload.
	''' </summary>
	Private mBackgroundImageLoadFailed As Boolean
	Private mLastViewId As Integer
	''' <summary>
	''' One permit only, so at most one refresh loop runs at a time; later requests cancel the
	''' running pass instead of queueing.
	''' </summary>
	Private _RefreshSemaphore As New SemaphoreSlim(1)
	''' <summary>
	''' Number of refresh requests since the running loop last reset it. The loop runs again while
	''' it is above zero.
	''' </summary>
	Private _RefreshRequests As Integer = 0
	''' <summary>
	''' Shift entry that was selected before FillShiftSelectionComboBox cleared the items, used to
	''' restore the selection afterwards.
	''' </summary>
	Private mSelectedShiftBeforeReload As ShiftSelectionComboBoxEntry

#End Region

#Region "LoadView"

	''' <summary>
	''' Selecting the manual interval entry first keeps the preset handler from overwriting the
	''' values. SetDateTimeEditControlValues only changes the edits for indexes 0 to 7, and the
	''' manual entry is the last item. The date edits get the date part; the time edits get the full
	''' DateTime and show its time.
	''' </summary>
	Public Sub SetCustomTimeRange(dBegin As DateTime, dEnd As DateTime)
		SelectManualIntervalComboBoxEntry()
		IntervalStartDateEdit.DateTime = dBegin.Date
		IntervalEndDateEdit.DateTime = dEnd.Date
		IntervalStartTimeEdit.Time = dBegin
		IntervalEndTimeEdit.Time = dEnd
	End Sub

	Public Sub SelectTimeInterval(ByVal timeSelection As String)
		' Val parses the leading numeric part of the text, so "3" gives 3 and non-numeric text
		' gives 0. An index outside the combo's item range also falls back to 0.
		Dim index As Integer = CInt(Val(timeSelection))
		If (index < 0) OrElse (index >= IntervalSelectionComboBox.Properties.Items.Count) Then index = 0
		IntervalSelectionComboBox.SelectedIndex = index
		RefreshUserControl.AutoRefreshEnabled = True
	End Sub

	''' <summary>
	''' Rebuilds the canvas for a view. It stores the old scroll, drops panels that left the view,
	''' reads the slave rows, positions each panel, updates the background image, restores the
	''' scroll, refills the shift list and, optionally, starts a data refresh. bReset ignores the
	''' stored positions, styles and sizes and writes freshly computed ones back.
	''' </summary>
	Public Sub LoadView(nViewId As Integer, bReset As Boolean, suppressBackgroundImageLoadFailureMessage As Boolean, Optional reloadData As Boolean = True)
		Dim dt As DataTable, sBgImage As String, nBgImageScale As Integer, bNewPosition As Boolean,
			lastScroll As Point, nCountAllStates As Integer, nCountNotProductiveStates As Integer, nCountNotProductiveCounter As Integer,
			sSqlTopFiveNull As String, nX As Integer, nY As Integer
		' Stores the scroll of the outgoing view before mnViewId is replaced; skipped on the very
		' first load, when no view was shown.
		If bViewLoaded Then gfMain.StoreProductivenessScroll(mnViewId, HScrollBar.Value, VScrollBar.Value)
		bViewLoaded = True
		' Negative ids are clamped to 0, the all-slaves view.
		If nViewId < 0 Then nViewId = 0

		Dim view As ViewInfo = gService.GetViewById(nViewId)

		' Only the name of view 0 goes through translation; the names of other views are used as
		' they are stored.
		panTotalProductivtiy.SlaveName = Translate._T("%1 - Gesamtproduktivität", If(view.Id = 0, Translate.TranslateString(view.NameWithoutHotkey), view.NameWithoutHotkey))
		panTotalProductivtiy.IsTotalProductivityChart = True

		'Scroll to origin to prevent wrong placing of new control
		'because from new control there is used the scroll value
		ScrollToOrigin()
		' ViewId still returns the old mnViewId here, so this captures the previous view before it
		' is overwritten. The background image logic compares against it.
		mLastViewId = ViewId
		mnViewId = nViewId

		' Removal is done in two passes because removing entries from mcPanels while enumerating
		' its Keys would throw. Ids with no viewSlaves row for this view are collected first, then
		' detached and removed.
		If nViewId <> 0 Then
			'Remove slaves
			Dim lDel As New List(Of Integer)
			For Each nStaId As Integer In mcPanels.Keys
				If gDB.GetSqlResult(Translate._C("SELECT COUNT(*) FROM [viewSlaves] WHERE [viewId]=? AND [slaveId]=?"), 0, nViewId, nStaId) = 0 Then lDel.Add(nStaId)
			Next
			For Each nStaId As Integer In lDel
				Dim pan As ProductivePanel = mcPanels(nStaId)
				pan.Parent = Nothing
				mcPanels.Remove(nStaId)
			Next
		End If

		' Clears the placement flag on all remaining panels. IsAnyControlThere only counts flagged
		' panels, and AddSlave flags each panel again as its row is processed, so free slots are
		' searched only among the panels placed so far in this load.
		For Each pan As ProductivePanel In mcPanels.Values
			pan.PositionCalculated = False
		Next

		If nViewId = 0 Then
			' In the all-slaves view, unassigned slaves come back with x and y of -1, so sorting x
			' and y descending handles the positioned slaves first. Their cells are occupied
			' before the unpositioned ones look for a free slot. A reset sorts by name only.
			sSqlTopFiveNull = Translate._C("ORDER BY [x] DESC, [y] DESC, [name] ASC")
			If bReset Then sSqlTopFiveNull = Translate._C("ORDER BY [name] ASC")
			' same sql as below but for all controls which are not in the view so -1,-1 position
			dt = gDB.GetDataTable(Translate._C("SELECT [slaveDevice].[id], [slaveDevice].[name], [slaveDevice].[type], [slaveDevice].[macId], [viewSlaves].[x], [viewSlaves].[y], [viewSlaves].[productiveStyle], [viewSlaves].[productiveSize] FROM [slaveDevice] INNER JOIN [viewSlaves] ON [slaveDevice].[id]=[viewSlaves].[slaveId] WHERE [viewSlaves].[viewId]=? UNION SELECT [slaveDevice].[id], [slaveDevice].[name], [slaveDevice].[type], [slaveDevice].[macId], -1 AS [x], -1 AS [y], NULL AS [productiveStyle], 0 AS [productiveSize] FROM [slaveDevice] WHERE (SELECT COUNT(*) FROM [viewSlaves] WHERE [viewSlaves].[viewId]=? AND [viewSlaves].[slaveId]=[slaveDevice].[id])=0 ") & sSqlTopFiveNull, 0, 0)
		Else
			dt = gDB.GetDataTable(Translate._C("SELECT [slaveDevice].[id], [slaveDevice].[name], [slaveDevice].[type], [slaveDevice].[macId], [viewSlaves].[x], [viewSlaves].[y], [viewSlaves].[productiveStyle], [viewSlaves].[productiveSize] FROM [viewSlaves] INNER JOIN [slaveDevice] ON [viewSlaves].[slaveId]=[slaveDevice].[id] WHERE [viewSlaves].[viewId]=? ORDER BY [name] ASC"), nViewId)
		End If

		For Each dtr As DataRow In dt.Rows
			' A coordinate below the margin, including the -1 from the union above, or a reset
			' gets a computed free slot. Otherwise the stored content coordinates are used.
			If (dtr(Translate._C("x")) < ViewHandler.GetControlMarginWidth()) Or (dtr(Translate._C("y")) < ViewHandler.GetControlMarginWidth()) Or (bReset = True) Then
				'Invalid position -> Recalc
				CalculateNextFreePosition(nX, nY)
				bNewPosition = True
			Else
				bNewPosition = False
				nX = dtr(Translate._C("x"))
				nY = dtr(Translate._C("y"))
			End If
			Dim productiveStyle As ProductiveDisplayStyle
			' A missing style or a reset falls back to the device type's default display mode.
			If ((dtr(Translate._C("productiveStyle")) Is DBNull.Value) Or (bReset = True)) Then
				'Get default productive style for the device type
				productiveStyle = gApp.BO.SlaveDevice.GetDefaultProductiveDisplayMode(CType(CByte(dtr(Translate._C("type"))), DeviceTypeEnum))
			Else
				'Get the productive style from the config
				productiveStyle = dtr(Translate._C("productiveStyle"))
			End If

			Dim slaveSize As ProductivePanelSize
			' A reset always shows the panel at normal size, whatever size was stored.
			If bReset Then
				slaveSize = ProductivePanelSize.NormalSize
			Else
				slaveSize = CType(dtr(Translate._C("productiveSize")), ProductivePanelSize)
			End If
			AddSlave(dtr(Translate._C("id")), dtr(Translate._C("name")), dtr(Translate._C("type")), dtr(Translate._C("macId")), nX, nY, productiveStyle, slaveSize)

			' Writes computed positions back right away, so the next load finds valid coordinates
			' and does not recalculate them.
			If (bReset = True) Or (bNewPosition = True) Then SaveProductivePanelPositions(dtr(Translate._C("id")))
		Next

		nCountAllStates = gDB.GetSqlResult(Translate._C("SELECT COUNT(*) FROM [slaveStateRef]"), 0, "")
		nCountNotProductiveStates = gDB.GetSqlResult(Translate._C("SELECT COUNT(*) FROM [slaveStateRef] WHERE [productive]=3"), 0, "")
		nCountNotProductiveCounter = gDB.GetSqlResult(Translate._C("SELECT COUNT(*) FROM [slaveDevice] WHERE [productiveOffState]=3"), 0, "")
		' Adding the counter count to both sides cancels out, so the checkbox is disabled exactly
		' when every slaveStateRef row has productive=3. That includes an empty table, where 0
		' equals 0. Example: 5 state rows, 5 of them with that value, gives disabled; 5 and 4
		' gives enabled.
		CalculateProductiveStatesCheckBox.Enabled = Not ((nCountNotProductiveStates + nCountNotProductiveCounter) = (nCountAllStates + nCountNotProductiveCounter))

		sBgImage = view.BackgroundImage
		nBgImageScale = view.BackgroundImageScale
		'Load background image
		panBackgroundImage.Left = 0
		panBackgroundImage.Top = 0
		' An empty path skips loading; a failure also clears sBgImage, so the block below hides
		' the image in both cases.
		If sBgImage <> "" Then
			' A view switch clears the failure flag, so a broken image of the new view reports its
			' own warning once.
			If ViewId <> mLastViewId Then
				'it is a new view, we should load possible backgroundimage
				mBackgroundImageLoadFailed = False
			End If
			Try
				panBackgroundImage.Image = System.Drawing.Image.FromFile(sBgImage)
				' The scale is a percentage. An 800 x 600 image at scale 50 becomes 400 x 300.
				panBackgroundImage.Height = panBackgroundImage.Image.Height * nBgImageScale / 100
				panBackgroundImage.Width = panBackgroundImage.Image.Width * nBgImageScale / 100
				panBackgroundImage.Visible = True
				mBackgroundImageLoadFailed = False
			Catch ex As Exception
				' The warning appears only for the first failure of a view, never in fullscreen,
				' and not when the caller asked to suppress it.
				If (Not mBackgroundImageLoadFailed) AndAlso (Not mFullscreenMode) AndAlso (Not suppressBackgroundImageLoadFailureMessage) Then
					MsgBox(Translate._T("Das Hintergrundbild %1 konnte nicht geladen werden.", sBgImage), MsgBoxStyle.Exclamation,
						gsAppTitle)
				End If
				sBgImage = ""
				mBackgroundImageLoadFailed = True
			End Try
		End If
		' With no usable image the panel is hidden and shrunk. GetViewSize ignores it because
		' Image is Nothing.
		If sBgImage = "" Then
			panBackgroundImage.Visible = False
			panBackgroundImage.Image = Nothing
			panBackgroundImage.Height = 10
			panBackgroundImage.Width = 10
		End If

		' The scroll bars are recalculated before the stored position is restored, so Maximum and
		' LargeChange already match the new content.
		RecalcScrollbars()
		If bReset Then
			HScrollBar.Value = 0
			VScrollBar.Value = 0
		Else
			lastScroll = gfMain.GetProductivenessScroll(mnViewId)
			' Clamps the stored value into the range the bar can reach, Minimum to Maximum minus
			' LargeChange. Example: Maximum 2000, LargeChange 800 and a stored X of 1500 gives
			' 1200.
			If lastScroll.X > (HScrollBar.Maximum - HScrollBar.LargeChange) Then lastScroll.X = (HScrollBar.Maximum - HScrollBar.LargeChange)
			If lastScroll.X < HScrollBar.Minimum Then lastScroll.X = HScrollBar.Minimum
			HScrollBar.Value = lastScroll.X
			If lastScroll.Y > (VScrollBar.Maximum - VScrollBar.LargeChange) Then lastScroll.Y = (VScrollBar.Maximum - VScrollBar.LargeChange)
			If lastScroll.Y < VScrollBar.Minimum Then lastScroll.Y = VScrollBar.Minimum
			VScrollBar.Value = lastScroll.Y
		End If

		If mnViewId = 0 Then
			Me.Text = Translate._T("Produktivität - Alle %slaves%")
		Else
			Me.Text = Translate._T("Produktivität") & Translate._C(" - ") & view.NameWithoutHotkey
		End If

		' The shift list depends on the slaves now in mcPanels, so it is refilled after the panels
		' are built.
		FillShiftSelectionComboBox()
		' With reloadData False the layout is rebuilt without starting a new calculation.
		If reloadData = True Then
			RefreshData()
		End If

		panContentTop.Invalidate()
		gfMain.ReloadRibbonState()
	End Sub

#End Region

#Region "Place new controls"

	''' <summary>
	''' Walks a three-column grid of panel-sized cells, starting at the margin, until
	''' IsAnyControlThere finds a cell with no overlap. With margin 10 and panel width 200, iCount 1
	''' gives x = 10 + 1*210 = 220 in row 0, and iCount 3 wraps to column 0 of row 1.
	''' </summary>
	Private Sub CalculateNextFreePosition(ByRef nX As Integer, ByRef nY As Integer)
		'Calculate next free position
		Dim iCount As Integer = 1

		nX = ViewHandler.GetControlMarginWidth()
		nY = ViewHandler.GetControlMarginWidth()
		While IsAnyControlThere(nX, nY)
			nX = ViewHandler.GetControlMarginWidth() + (iCount Mod 3) * (ViewHandler.GetControlMarginWidth() + ViewHandler.GetControlPanelWidth())
			' (iCount - iCount Mod 3) \ 3 is the row index. Example: iCount 4 gives (4 - 1) \ 3 =
			' 1.
			nY = ViewHandler.GetControlMarginWidth() + ((iCount - (iCount Mod 3)) \ 3) * (ViewHandler.GetControlMarginWidth() + ViewHandler.GetControlPanelHeight())
			iCount += 1
		End While
	End Sub

	''' <summary>
	''' Tests the candidate cell at normal panel size against every panel already flagged as placed.
	''' Panel Left and Top are screen coordinates while nX and nY are content coordinates. The two
	''' match only while the scroll is at zero, which LoadView ensures before it places panels.
	''' </summary>
	Private Function IsAnyControlThere(nX As Integer, nY As Integer) As Boolean
		Dim rectNewProductivePanel As New Rectangle(nX, nY, ViewHandler.GetControlPanelWidth(), ViewHandler.GetControlPanelHeight())

		For Each pan As ProductivePanel In mcPanels.Values
			If pan.PositionCalculated Then
				Dim r2, r3 As Rectangle

				r2 = New Rectangle(pan.Left, pan.Top, pan.Width, pan.Height)
				r3 = Rectangle.Intersect(rectNewProductivePanel, r2)
				' Rectangle.Intersect yields an empty rectangle when the panels only touch edges,
				' so directly adjacent cells count as free.
				If Not r3.IsEmpty Then
					Return True
				End If
			End If
		Next
		Return False
	End Function

	''' <summary>
	''' Suggests the next free grid cell as the default position for the slave being added to the
	''' current view.
	''' </summary>
	Public Sub ShowAddSlaveDialog()
		Dim nX As Integer, nY As Integer
		CalculateNextFreePosition(nX, nY)
		ViewHandler.ShowAddSlaveDialog(mnViewId, nX, nY, Me)
		panContentTop.Invalidate()
	End Sub

	Public Sub ShowChooseBackgroundDialog()
		Dim dlg As frmConfigBackground = New frmConfigBackground()
		dlg.ShowDialog(mnViewId, Me)
	End Sub

#End Region

#Region "Handling of ProductivePanel"

	''' <summary>
	''' Dragging needs the position-edit permission. e.X and e.Y are relative to the panel, so the
	''' start point is the grab offset inside it. BringToFront keeps the dragged panel above the
	''' others.
	''' </summary>
	Private Sub ProductivePanel_GripperMouseDown(sender As Object, e As MouseEventArgs)
		Dim pan As ProductivePanel

		If Not Configuration.UserPermission.CanEditSlaveViewPositionConfig Then Exit Sub

		pan = DirectCast(sender, ProductivePanel)
		pan.BringToFront()

		IsPanelBeingMovedByMouse = True
		mnMouseStartX = e.X
		mnMouseStartY = e.Y
	End Sub

	''' <summary>
	''' Smallest screen Left that still puts the panel at the margin in content coordinates.
	''' Example: margin 10 and horizontal scroll 100 give -90, and -90 + 100 = 10 in the content.
	''' </summary>
	Private Function mnMinLeft() As Integer
		Return ViewHandler.GetControlMarginWidth() - HScrollBar.Value
	End Function

	Private Function mnMinTop() As Integer
		Return ViewHandler.GetControlMarginWidth() - VScrollBar.Value
	End Function

	''' <summary>
	''' Because e.X stays relative to the panel, shifting the panel by e.X minus the start offset
	''' keeps the grab point under the cursor. Positions left of or above the margin are clamped to
	''' it. sender is used late-bound here.
	''' </summary>
	Private Sub ProductivePanel_GripperMouseMove(sender As Object, e As MouseEventArgs)
		If IsPanelBeingMovedByMouse Then
			If (sender.Left + e.X - mnMouseStartX) > mnMinLeft() Then
				sender.Left = sender.Left + e.X - mnMouseStartX
			Else
				sender.Left = mnMinLeft()
			End If
			If (sender.Top + e.Y - mnMouseStartY) > mnMinTop() Then
				sender.Top = sender.Top + e.Y - mnMouseStartY
			Else
				sender.top = mnMinTop()
			End If
		End If
	End Sub

	''' <summary>
	''' Applies the final move the same way as MouseMove, ends the drag, grows the scroll range if
	''' the panel now extends the content, and saves without requesting a reload.
	''' </summary>
	Private Sub ProductivePanel_GripperMouseUp(sender As Object, e As MouseEventArgs)
		If IsPanelBeingMovedByMouse Then
			Dim pan As ProductivePanel = DirectCast(sender, ProductivePanel)

			If (pan.Left + e.X - mnMouseStartX) > mnMinLeft() Then
				pan.Left = pan.Left + e.X - mnMouseStartX
			Else
				pan.Left = mnMinLeft()
			End If
			If (pan.Top + e.Y - mnMouseStartY) > mnMinTop() Then
				pan.Top = pan.Top + e.Y - mnMouseStartY
			Else
				pan.Top = mnMinTop()
			End If
			IsPanelBeingMovedByMouse = False

			RecalcScrollbars()
			SaveProductivePanelPositions(pan.SlaveId, False)
		End If
	End Sub

	Private Sub ProductivePanel_DoubleClick(sender As Object, e As EventArgs)
		Dim pan As ProductivePanel = DirectCast(sender, ProductivePanel)
		ShowSlaveConfig(pan.SlaveId)
	End Sub

	''' <summary>
	''' Slave configuration is not available in fullscreen mode.
	''' </summary>
	Private Sub ShowSlaveConfig(slaveId As Integer)
		If mFullscreenMode Then Exit Sub
		ViewHandler.ShowSlaveConfig(slaveId, mnViewId, Me, True)
	End Sub

	''' <summary>
	''' Asks AutoRefreshHandler for an immediate refresh; the constructor sets the handler's
	''' RefreshAction to RefreshActionAsync.
	''' </summary>
	Private Sub RefreshData()
		Try
			AutoRefreshHandler.ForceRefresh()
		Finally
		End Try
	End Sub

	Private Sub ProductivePanel_ZoomChanged(sender As Object, e As EventArgs)
		Dim pan As ProductivePanel = DirectCast(sender, ProductivePanel)

		' Zoom changes made by AddSlave while it applies stored sizes are neither saved nor used
		' to recalculate the scroll bars.
		If mbIgnoreZoomChanged Then Exit Sub

		RecalcScrollbars()
		SaveProductivePanelPositions(pan.SlaveId, False)
	End Sub

	Private Sub ProductivePanel_DisplayStyleChanged(sender As Object, e As EventArgs)
		Dim pan As ProductivePanel = DirectCast(sender, ProductivePanel)

		SaveProductivePanelPositions(pan.SlaveId, False)
	End Sub

	''' <summary>
	''' Upserts this slave's entry in the view DTO from the panel's current state and saves the
	''' view. A slave not yet in the view gets a new entry whose display mode depends on the device
	''' type. An existing entry is cloned first so an unchanged state can be detected. mcPanels must
	''' contain slaveId.
	''' </summary>
	Private Sub SaveProductivePanelPositions(slaveId As Integer, Optional isReloadNeeded As Boolean = True)
		Dim pan As ProductivePanel
		Dim view As ViewInfo
		Dim dtoOld As ViewSlaveInfo = Nothing
		Dim slaveInfo As ViewSlaveInfo

		pan = mcPanels(slaveId)
		view = gService.GetViewById(mnViewId)

		slaveInfo = view.ViewSlaves.FirstOrDefault(Function(s) s.SlaveId = slaveId)
		'If the slave is not in the view yet create a new DTO
		If slaveInfo Is Nothing Then
			slaveInfo = New ViewSlaveInfo()
			slaveInfo.SlaveId = CShort(slaveId)
			If pan.SlaveDeviceType = DeviceTypeEnum.PerformanceSlave Then
				slaveInfo.DisplayMode = SlaveDisplayMode.CounterSmallSize
			Else
				slaveInfo.DisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels
			End If
			view.ViewSlaves.Add(slaveInfo)
		Else
			dtoOld = DirectCast(slaveInfo.Clone(), ViewSlaveInfo)
		End If

		' Converts screen to content coordinates by adding the scroll, the reverse of AddSlave.
		' Example: Left 50 with horizontal scroll 300 stores X 350.
		slaveInfo.X = pan.Left + HScrollBar.Value
		slaveInfo.Y = pan.Top + VScrollBar.Value
		slaveInfo.ProductiveStyle = pan.DisplayStyle
		slaveInfo.ProductiveSize = If(pan.Zoomed, ProductivePanelSize.ZoomedSize, ProductivePanelSize.NormalSize)

		' Nothing is saved or announced when the entry matches the clone taken before the update,
		' so dropping a panel where it was causes no write.
		If Util.CompareDTOs(dtoOld, slaveInfo) Then Exit Sub
		gService.SaveView(view, SaveDTOMode.Update, isReloadNeeded)
		' Tells the main form which view and slave changed, so other windows can update.
		gfMain.NotifyViewChanged(mnViewId, slaveId)
	End Sub
#End Region

#Region "frmProductiveness_FormClosed"

	Private Sub frmProductiveness_FormClosed(sender As Object, e As FormClosedEventArgs) _
		Handles Me.FormClosed
		' Auto refresh is stopped first, so no new calculation starts while the form is torn down.
		AutoRefreshHandler.AutoRefreshAllowed = False

		' Removes the subscriptions made in the constructor, so the event service stops calling
		' into the closed form.
		gEventService.Unsubscribe(New ViewChangedEvent(AddressOf ViewChangedEvent))
		gEventService.Unsubscribe(New NewSlaveEvent(AddressOf NewSlaveEvent))

		' The window position is not saved in fullscreen mode, so the fullscreen bounds never
		' become the stored window size.
		If Not mFullscreenMode Then Configuration.SaveWindowPos(Me)

		'Save settings
		Configuration.Productiveness.ShowValuesInPercent = ShowValuesInPercentCheckBox.Checked
		Configuration.Productiveness.IgnoreNotEvaluated = IgnoreNotEvaluatedCheckBox.Checked
		Configuration.Productiveness.CalculateOrderProductivity = CalculateOrderProductivityCheckBox.Checked
		Configuration.Productiveness.CalculateProductiveStates = CalculateProductiveStatesCheckBox.Checked
		Configuration.Productiveness.ShowTotalProductivityPanelZoomed = panTotalProductivtiy.Zoomed
		Configuration.Productiveness.ChartType = Me.SelectedChartType
		' The splitter position is saved only while expanded, so the last expanded value survives
		' when the form closes collapsed.
		If Not splProductivenessDetail.Collapsed Then Configuration.Productiveness.SplitterPosition = splProductivenessDetail.SplitterPosition
		Configuration.Productiveness.ShowTotalProductivityPanel = Not splProductivenessDetail.Collapsed
		Configuration.Productiveness.AutoRefreshEnabled = RefreshUserControl.AutoRefreshEnabled
		Configuration.Productiveness.AutoRefreshInterval = CInt(RefreshUserControl.AutoRefreshInterval.TotalSeconds)

		gfMain.StoreProductivenessScroll(mnViewId, HScrollBar.Value, VScrollBar.Value)
	End Sub

#End Region

#Region "Scroll Background Image"

	Private Sub panContent_MouseDown(sender As Object, e As MouseEventArgs) _
		Handles panContentTop.MouseDown, panBackgroundImage.MouseDown
		' Starts a background drag only with the left button and only when there is something to
		' scroll.
		If e.Button = Windows.Forms.MouseButtons.Left Then
			If (HScrollBar.Enabled = True) Or (VScrollBar.Enabled = True) Then
				mbBackgroundMouseMoving = True
				mnMouseStartX = e.X
				mnMouseStartY = e.Y
				Cursor.Current = Cursors.SizeAll
			End If
		End If
	End Sub

	Private Sub panContent_MouseMove(sender As Object, e As MouseEventArgs) _
		Handles panContentTop.MouseMove, panBackgroundImage.MouseMove
		Dim nTmp As Integer

		If mbBackgroundMouseMoving Then
			If HScrollBar.Enabled Then
				' Dragging moves the content with the mouse, so the scroll value changes opposite
				' to the mouse. Example: value 200, start X 100, current X 130 gives 170. The
				' result is clamped to the reachable range.
				nTmp = HScrollBar.Value + mnMouseStartX - e.X
				If nTmp > (HScrollBar.Maximum - HScrollBar.LargeChange) Then nTmp = (HScrollBar.Maximum - HScrollBar.LargeChange)
				If nTmp < HScrollBar.Minimum Then nTmp = HScrollBar.Minimum
				If HScrollBar.Value <> nTmp Then HScrollBar.Value = nTmp
			End If

			If VScrollBar.Enabled Then
				nTmp = VScrollBar.Value + mnMouseStartY - e.Y
				If nTmp > (VScrollBar.Maximum - VScrollBar.LargeChange) Then nTmp = (VScrollBar.Maximum - VScrollBar.LargeChange)
				If nTmp < VScrollBar.Minimum Then nTmp = VScrollBar.Minimum
				If VScrollBar.Value <> nTmp Then VScrollBar.Value = nTmp
			End If
			' panBackgroundImage moves with the scroll, so its mouse coordinates already include
			' the scroll change. With a fixed start point the new value works out to the scroll at
			' drag start plus the total screen movement. panContentTop does not move, so its start
			' point advances on each move and each step applies only the increment.
			If sender IsNot panBackgroundImage Then
				mnMouseStartX = e.X
				mnMouseStartY = e.Y
			End If
		End If
	End Sub

	Private Sub panContent_MouseUp(sender As Object, e As MouseEventArgs) _
		Handles panContentTop.MouseUp, panBackgroundImage.MouseUp
		' The cursor is reset only if a drag was actually running.
		If mbBackgroundMouseMoving Then
			mbBackgroundMouseMoving = False
			Cursor.Current = Cursors.Default
		End If

		'Show context menu
		If e.Button = MouseButtons.Right Then ShowContextMenu(-1)
	End Sub

	Private Sub ProductivePanel_ShowContextMenu(sender As Object, e As EventArgs)
		Dim pan As ProductivePanel = DirectCast(sender, ProductivePanel)

		ShowContextMenu(pan.SlaveId)
	End Sub

	Private Sub ProductivePanel_EditClick(sender As Object, e As EventArgs)
		Dim pan As ProductivePanel = DirectCast(sender, ProductivePanel)

		ShowSlaveConfig(pan.SlaveId)
	End Sub

#End Region

#Region "Context Menu Strip"

	''' <summary>
	''' Enables the menu items from the current view, the clicked slave and the user's permissions.
	''' Adding is blocked in view 0, removing needs a real slave outside view 0, and configuring
	''' needs a slave and the slave-config permission. Nothing opens in fullscreen mode.
	''' </summary>
	Private Sub ShowContextMenu(nSlaveId As Integer)
		If mFullscreenMode Then Exit Sub

		If (mnViewId = 0) OrElse (Not Configuration.UserPermission.CanEditSlaveViewConfig) Then
			mnuContextAdd.Enabled = False
		Else
			mnuContextAdd.Enabled = True
		End If
		If (mnViewId = 0) Or (nSlaveId = -1) Or (Not Configuration.UserPermission.CanEditSlaveViewConfig) Then
			mnuContextRemove.Enabled = False
		Else
			mnuContextRemove.Enabled = True
		End If
		If nSlaveId = -1 Then
			mnuContextConfig.Enabled = False
		Else
			mnuContextConfig.Enabled = Configuration.UserPermission.CanEditSlaveConfig
		End If
		mnuContextDeleteBackground.Enabled = Configuration.UserPermission.CanConfigBackground
		mnuContextChooseBackground.Enabled = Configuration.UserPermission.CanConfigBackground
		mnuContextReset.Enabled = Configuration.UserPermission.CanEditSlaveViewPositionConfig

		mnContextSlaveId = nSlaveId
		mnuContext.Show(Cursor.Position)
	End Sub

	''' <summary>
	''' Creates the panel, or updates it if one exists for this slave, from one slave row. Stored
	''' content coordinates are turned into screen coordinates by subtracting the scroll. Parenting,
	''' event wiring and registration happen only for new panels, so handlers are never attached
	''' twice.
	''' </summary>
	Private Sub AddSlave(nSlaveId As Integer, slaveName As String, slaveDeviceType As DeviceTypeEnum, macId As String, x As Integer, y As Integer,
						 productiveStyle As ProductiveDisplayStyle, productiveSize As ProductivePanelSize)
		Dim pan As ProductivePanel

		' Setting Zoomed below raises ZoomChanged, and that must not be saved back while panels
		' are loading.
		mbIgnoreZoomChanged = True
		If mcPanels.ContainsKey(nSlaveId) Then
			pan = mcPanels(nSlaveId)
		Else
			pan = New ProductivePanel

			pan.SlaveId = nSlaveId
			pan.ClearData(False)
		End If

		pan.SlaveName = slaveName
		pan.SlaveDeviceType = slaveDeviceType
		pan.MacId = macId
		pan.DisplayStyle = productiveStyle
		pan.IsCounter = slaveDeviceType = DeviceTypeEnum.PerformanceSlave
		pan.Zoomed = productiveSize = ProductivePanelSize.ZoomedSize

		' Location is assigned only when it differs, to avoid needless moves of existing panels.
		If (pan.Left <> (x - HScrollBar.Value)) Or (pan.Top <> (y - VScrollBar.Value)) Then
			pan.Location = New Point(x - HScrollBar.Value, y - VScrollBar.Value)
		End If
		' Marks the panel as occupied for later CalculateNextFreePosition calls during the same
		' load.
		pan.PositionCalculated = True

		If Not mcPanels.ContainsKey(nSlaveId) Then
			pan.Parent = panContentTop

			AddHandler pan.GripperMouseDown, AddressOf ProductivePanel_GripperMouseDown
			AddHandler pan.GripperMouseMove, AddressOf ProductivePanel_GripperMouseMove
			AddHandler pan.GripperMouseUp, AddressOf ProductivePanel_GripperMouseUp
			AddHandler pan.ShowContextMenu, AddressOf ProductivePanel_ShowContextMenu
			AddHandler pan.EditClick, AddressOf ProductivePanel_EditClick
			AddHandler pan.DoubleClick, AddressOf ProductivePanel_DoubleClick
			AddHandler pan.ZoomChanged, AddressOf ProductivePanel_ZoomChanged
			AddHandler pan.DisplayStyleChanged, AddressOf ProductivePanel_DisplayStyleChanged

			mcPanels.Add(pan.SlaveId, pan)
			pan.Visible = True
		End If
		mbIgnoreZoomChanged = False
		pan.BringToFront()
	End Sub

	Private Sub mnuContextAdd_Click(sender As Object, e As EventArgs) Handles mnuContextAdd.Click
		' The click point is turned into content coordinates by adding the scroll, so the new
		' slave appears where the menu was opened.
		Dim p As Point = panContentTop.PointToClient(MousePosition)
		ViewHandler.ShowAddSlaveDialog(mnViewId, p.X + HScrollBar.Value, p.Y + VScrollBar.Value, Me)
		panContentTop.Invalidate()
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
		ShowSlaveConfig(mnContextSlaveId)
	End Sub

#End Region

#Region "Public Sub/Function NotifyViewChanged"

	''' <summary>
	''' Handles three cases. A call for this view with a slave id updates just that panel. A call
	''' for this view without a slave id reloads the whole view. A call for another view is ignored,
	''' except that the default id -1 also reloads the current view.
	''' </summary>
	Public Sub NotifyViewChanged(Optional nViewId As Integer = -1, Optional nSlaveId As Integer = -1, Optional reloadData As Boolean = True)
		Dim dt As DataTable, pan As ProductivePanel

		If (mnViewId = nViewId) Then
			If nSlaveId <> -1 Then
				'Add/Update single slave
				dt = gDB.GetDataTable(Translate._C("SELECT [viewSlaves].[x], [viewSlaves].[y], [viewSlaves].[productiveStyle], [viewSlaves].[productiveSize], [slaveDevice].[name], [slaveDevice].[type], [slaveDevice].[macId] FROM [viewSlaves] INNER JOIN [slaveDevice] ON [viewSlaves].[slaveId]=[slaveDevice].[id] WHERE [viewId]=? AND [slaveId]=?"),
									  nViewId, nSlaveId)
				' When the join still returns a row, the slave is in the view and its panel is
				' created or updated.
				If dt.Rows.Count > 0 Then
					AddSlave(nSlaveId, dt.Rows(0)(Translate._C("name")), dt.Rows(0)(Translate._C("type")), dt.Rows(0)(Translate._C("macId")),
							 dt.Rows(0)(Translate._C("x")), dt.Rows(0)(Translate._C("y")), dt.Rows(0)(Translate._C("productiveStyle")), CType(dt.Rows(0)(Translate._C("productiveSize")), ProductivePanelSize))
				Else
					' slave might no longer be in the view so we need to remove it
					pan = mcPanels(nSlaveId)
					' Detaches the panel and drops it. When the canvas becomes empty, Refresh
					' repaints it so the no-slave message can appear.
					pan.Parent = Nothing
					mcPanels.Remove(nSlaveId)
					If mcPanels.Count = 0 Then Refresh()
				End If
				RecalcScrollbars()
			Else
				'Reload view
				LoadView(mnViewId, False, False, reloadData)
			End If
		Else
			If nViewId = -1 Then LoadView(mnViewId, False, False, reloadData)
		End If
	End Sub

#End Region

#Region "Calculations and update the panels"

	''' <summary>
	''' Builds calculation options from the controls. The date edits supply the date and the time
	''' edits supply hours, minutes and seconds. Returns Nothing after a warning when the start is
	''' not before the end; Print and RefreshAction_CalculateValues stop in that case.
	''' </summary>
	Private Function GetCalculationOptions() As CalculateSlaveProductivityOptions
		Dim calculationOptions As New CalculateSlaveProductivityOptions

		Dim shiftEntry As ShiftSelectionComboBoxEntry = Nothing

		Dim dateStart As Date = IntervalStartDateEdit.DateTime.Date
		Dim dateStartSpan As New TimeSpan(IntervalStartTimeEdit.Time.Hour, IntervalStartTimeEdit.Time.Minute, IntervalStartTimeEdit.Time.Second)
		dateStart = dateStart.Add(dateStartSpan)

		Dim dateEnd As Date = IntervalEndDateEdit.DateTime.Date
		Dim dateEndSpan As New TimeSpan(IntervalEndTimeEdit.Time.Hour, IntervalEndTimeEdit.Time.Minute, IntervalEndTimeEdit.Time.Second)
		dateEnd = dateEnd.Add(dateEndSpan)

		If dateStart >= dateEnd Then
			MsgBox(Translate._T("Ungültiger Zeitraum ausgewählt. Das 'von Datum' muss vor dem 'bis Datum' liegen!"), MsgBoxStyle.Exclamation, gsAppTitle)
			Return Nothing
		End If

		' Orders the slaves by row band and then from left to right. Top \ Height * Height snaps
		' Top down to a multiple of the panel height. Example: with height 100, Tops of 130 and
		' 170 both become 100 and are then sorted by Left.
		calculationOptions.SelectedSlaves = (From qItem In mcPanels.Values
											 Order By (qItem.Top \ qItem.Height) * qItem.Height, qItem.Left
											 Select New SlaveSelection() With
												 {.Selected = True,
												  .SlaveId = qItem.SlaveId,
												  .SlaveName = qItem.SlaveName,
												  .DeviceType = qItem.SlaveDeviceType,
												  .MacId = qItem.MacId}).ToList

		calculationOptions.StartDate = dateStart
		calculationOptions.EndDate = dateEnd

		' Calculating productive states forces not-evaluated states to be ignored, whatever the
		' separate checkbox says.
		calculationOptions.IgnoreNotEvaluated = IgnoreNotEvaluatedCheckBox.Checked Or
											CalculateProductiveStatesCheckBox.Checked

		calculationOptions.IgnoreRestPeriod = CalculateOrderProductivityCheckBox.Checked
		calculationOptions.CalcTotalProductivity = CalculateProductiveStatesCheckBox.Checked
		calculationOptions.DisplayTimeInPercent = ShowValuesInPercentCheckBox.Checked
		calculationOptions.ShowOnlyProductivity = CalculateProductiveStatesCheckBox.Checked

		calculationOptions.ChartType = Me.SelectedChartType

		' No entry, which happens when the combo is disabled, and the apply-all entry both resolve
		' all shifts. The apply-none entry disables shift resolution. Any other entry selects that
		' single shift by its id.
		shiftEntry = GetSelectedShiftSelectionComboBoxEntry()
		If (shiftEntry Is Nothing) Then
			calculationOptions.SlaveShiftResolveMode = ShiftResolveMode.ResolveAll
		ElseIf ReferenceEquals(shiftEntry, ShiftSelectionComboBoxEntry.ApplyAllEntry) Then
			calculationOptions.SlaveShiftResolveMode = ShiftResolveMode.ResolveAll
		ElseIf ReferenceEquals(shiftEntry, ShiftSelectionComboBoxEntry.ApplyNoneEntry) Then
			calculationOptions.SlaveShiftResolveMode = ShiftResolveMode.DoeNotResolve
		Else
			calculationOptions.SlaveShiftResolveMode = ShiftResolveMode.ResolveSingle
			calculationOptions.ShiftId = DirectCast(ShiftSelectionComboBox.SelectedItem, ShiftSelectionComboBoxEntry).ShiftInfo?.ShiftId
		End If

		Return calculationOptions
	End Function

	''' <summary>
	''' A disabled combo returns Nothing, so its placeholder entry is never reported as a selection.
	''' </summary>
	Private Function GetSelectedShiftSelectionComboBoxEntry() As ShiftSelectionComboBoxEntry
		If ShiftSelectionComboBox.Enabled = False Then
			Return Nothing
		End If

		If ShiftSelectionComboBox.SelectedItem Is Nothing Then
			Return Nothing
		Else
			Return TryCast(ShiftSelectionComboBox.SelectedItem, ShiftSelectionComboBoxEntry)
		End If
	End Function

	''' <summary>
	''' May be called from any thread. BeginInvoke queues the call on the UI thread without waiting.
	''' One display mask is computed across all results and applied to every panel. Results for
	''' slaves no longer on the canvas are skipped.
	''' </summary>
	Private Sub UpdatePanels(infos As List(Of ProductivityPanelInfo))
		Dim result As StateDisplayMask = StateDisplayMask.None

		If mbClosing Then Exit Sub
		If InvokeRequired Then
			BeginInvoke(New CalculateValuesResultDelegate(AddressOf UpdatePanels), infos)
		Else
			result = ProductivenessToolbox.GetStateDisplayMask(infos, IgnoreNotEvaluatedCheckBox.Checked)

			For Each info In infos
				If Not mcPanels.ContainsKey(info.SlaveId) Then
					Continue For
				End If

				Dim pan As ProductivePanel = mcPanels(info.SlaveId)

				pan.IgnoreNotEvaluated = IgnoreNotEvaluatedCheckBox.Checked Or CalculateProductiveStatesCheckBox.Checked
				pan.ShowPercentage = ShowValuesInPercentCheckBox.Checked
				pan.ShowProductivity = CalculateProductiveStatesCheckBox.Checked
				pan.ChartType = Me.SelectedChartType

				' Clears the previous figures before the new ones are assigned.
				pan.ClearData(True)
				pan.AssignInfo(info, result)
			Next
		End If
	End Sub

	''' <summary>
	''' Same thread handling as UpdatePanels for the total panel. A Nothing result leaves the panel
	''' cleared.
	''' </summary>
	Private Sub CalculateTotalProductivityValuesResult(ByVal info As TotalProductivityPanelInfo)
		If mbClosing Then Exit Sub

		If panTotalProductivtiy.InvokeRequired Then
			panTotalProductivtiy.BeginInvoke(New CalculateTotalProductivityValuesResultDelegate(AddressOf CalculateTotalProductivityValuesResult), info)
		Else
			panTotalProductivtiy.IgnoreNotEvaluated = IgnoreNotEvaluatedCheckBox.Checked Or CalculateProductiveStatesCheckBox.Checked
			panTotalProductivtiy.ShowPercentage = ShowValuesInPercentCheckBox.Checked
			panTotalProductivtiy.ShowProductivity = CalculateProductiveStatesCheckBox.Checked
			panTotalProductivtiy.ChartType = Me.SelectedChartType

			panTotalProductivtiy.ClearData(True)
			If info IsNot Nothing Then
				panTotalProductivtiy.AssignInfo(info)
			End If
		End If
	End Sub

	''' <summary>
	''' Clears every slave panel and the total panel on the UI thread, switching threads with
	''' BeginInvoke if needed; skipped once closing has started.
	''' </summary>
	Private Sub ResetValues(forRefresh As Boolean)
		If mbClosing Then Exit Sub
		If InvokeRequired Then
			BeginInvoke(New ResetValuesDelegate(AddressOf ResetValues), forRefresh)
		Else
			For Each pan In mcPanels.Values
				pan.ClearData(forRefresh)
			Next

			panTotalProductivtiy.ClearData(forRefresh)
		End If
	End Sub

#End Region

#Region "Productivness eXtraTabPages are shown"

	''' <summary>
	''' Immutable carrier that moves the per-slave results and the total result from the worker task
	''' to the UI thread.
	''' </summary>
	Private Class CalculationsResult
		Public ReadOnly Property Infos As IEnumerable(Of ProductivityPanelInfo)
		Public ReadOnly Property InfoTotal As TotalProductivityPanelInfo

		Public Sub New(infos As IEnumerable(Of ProductivityPanelInfo),
					   infoTotal As TotalProductivityPanelInfo)
			Me.Infos = infos
			Me.InfoTotal = infoTotal
		End Sub
	End Class

	''' <summary>
	''' Delegate types matching the methods above, for their BeginInvoke calls.
	''' </summary>
	Private Delegate Sub ResetValuesDelegate(forRefresh As Boolean)
	Private Delegate Sub CalculateValuesResultDelegate(infos As List(Of ProductivityPanelInfo))
	Private Delegate Sub CalculateTotalProductivityValuesResultDelegate(info As TotalProductivityPanelInfo)
#End Region

	''' <summary>
	''' The order matters. Combos and checkboxes are restored from the configuration before
	''' SetDialogState reads them, and RefreshActionAsync is set as the refresh callback before auto
	''' refresh may be switched on. The event subscriptions made here are removed again in
	''' FormClosed.
	''' </summary>
	Public Sub New()

		' Dieser Aufruf ist für den Designer erforderlich.
		InitializeComponent()

		' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
		Translate.TranslateProperty(mnuContextAdd.Text)
		RefreshUserControl.ToolTip = Translate._T("Ansicht aktualisieren")
		Translate.TranslateProperty(RefreshUserControl.ToolTip)

		HelperUtil.FillIntervalSelectionComboBox(IntervalSelectionComboBox)
		' mcPanels is still empty here, so the shift list reflects no slaves until LoadView fills
		' it again.
		FillShiftSelectionComboBox()

		ShowValuesInPercentCheckBox.Checked = Configuration.Productiveness.ShowValuesInPercent
		IgnoreNotEvaluatedCheckBox.Checked = Configuration.Productiveness.IgnoreNotEvaluated
		CalculateOrderProductivityCheckBox.Checked = Configuration.Productiveness.CalculateOrderProductivity
		CalculateProductiveStatesCheckBox.Checked = Configuration.Productiveness.CalculateProductiveStates

		InitChartTypeRadioGroup()

		RefreshUserControl.AutoRefreshInterval = TimeSpan.FromSeconds(Configuration.Productiveness.AutoRefreshInterval)

		'Set Callback methode
		AutoRefreshHandler.RefreshAction = AddressOf RefreshActionAsync
		'If  autostart is wanted then do it
		If Not RefreshUserControl.AutoRefreshEnabled Then
			RefreshUserControl.AutoRefreshEnabled = Configuration.Productiveness.AutoRefreshEnabled
		End If

		SetDialogState()
		SetProductivenessCalculationProgressPanelState(False)

		'Events abonieren
		gEventService.Subscribe(New NewSlaveEvent(AddressOf NewSlaveEvent))
		gEventService.Subscribe(New ViewChangedEvent(AddressOf ViewChangedEvent))

		DateEditControlHelper.RegisterDateEditControlForAutoCloseOnClickToday(IntervalEndDateEdit)
		DateEditControlHelper.RegisterDateEditControlForAutoCloseOnClickToday(IntervalStartDateEdit)
	End Sub

	''' <summary>
	''' The progress panel overlays the splitter area. Layout is suspended while it is positioned
	''' and shown or hidden, so the form lays out once.
	''' </summary>
	Private Sub SetProductivenessCalculationProgressPanelState(enabled As Boolean)
		Me.SuspendLayout()
		ProductivenessCalculationProgressPanel.Location = Me.splProductivenessDetail.Location
		ProductivenessCalculationProgressPanel.Visible = enabled
		If enabled Then
			ProductivenessCalculationProgressPanel.BringToFront()
		Else
			ProductivenessCalculationProgressPanel.SendToBack()
		End If
		Me.ResumeLayout()
	End Sub

	''' <summary>
	''' Rebuilds the shift list for the slaves on the canvas. With more than one item the list is
	''' enabled and the configured default is preselected, falling back to index 0 with a warning.
	''' Otherwise only the placeholder entry is shown and the combo is disabled.
	''' </summary>
	Private Sub FillShiftSelectionComboBox()
		Dim itemList As ICollection
		Dim slaveIds As Integer()
		Dim idx As Integer = 0

		'Save current selection because it will be reseted when the items are cleared
		mSelectedShiftBeforeReload = GetSelectedShiftSelectionComboBoxEntry()

		ShiftSelectionComboBox.Properties.Items.Clear()
		slaveIds = (From qItem In mcPanels.Values Select qItem.SlaveId).ToArray()
		itemList = ShiftSelectionComboToolbox.GetShiftFilterItemsForProductivenessModule(MainModule.gService, slaveIds)

		If itemList.Count > 1 Then
			ShiftSelectionComboBox.Properties.Items.AddRange(itemList)
			ShiftSelectionComboBox.Enabled = True
			idx = ShiftSelectionComboBox.Properties.Items.IndexOf(ShiftSelectionComboBoxEntry.GetDefault())
			If idx = -1 Then
				idx = 0
				Log.Warning(Translate._C("Konnte Konfigurationsdefault in der Liste der möglichen Items nicht finden."))
			End If
		Else
			'Create an empty "Keine Schicht" entry
			ShiftSelectionComboBox.Properties.Items.Add(ShiftSelectionComboBoxEntry.NoneExistingEntry)
			ShiftSelectionComboBox.Enabled = False
			'Reset the saved value because there was no selection
			mSelectedShiftBeforeReload = Nothing
			ShiftSelectionComboBox.SelectedItem = ShiftSelectionComboBoxEntry.NoneExistingEntry
			Return
		End If

		' Restores the previous selection if an equal entry is still in the list; otherwise the
		' default index is used.
		If mSelectedShiftBeforeReload IsNot Nothing Then
			Dim idxSaved As Integer = ShiftSelectionComboBox.Properties.Items.IndexOf(mSelectedShiftBeforeReload)

			If idxSaved >= 0 Then
				ShiftSelectionComboBox.SelectedIndex = idxSaved
			Else
				ShiftSelectionComboBox.SelectedIndex = idx
			End If
		Else
			ShiftSelectionComboBox.SelectedIndex = idx
		End If
	End Sub

	''' <summary>
	''' Same mapping as the SelectedChartType setter: unknown values fall back to Bar.
	''' </summary>
	Private Sub InitChartTypeRadioGroup()
		Select Case Configuration.Productiveness.ChartType
			Case ProductivenessFormChartType.Bar
				ChartTypeBarRadioButton.Checked = True
			Case ProductivenessFormChartType.Pie
				ChartTypePieRadioButton.Checked = True
			Case Else
				ChartTypeBarRadioButton.Checked = True
		End Select
	End Sub

	''' <summary>
	''' May be raised on another thread. Invoke runs the handler on the UI thread and waits for it,
	''' and an ObjectDisposedException from a form that is already gone is swallowed. When the
	''' current view no longer exists the form falls back to view 0; changes to other views are
	''' ignored.
	''' </summary>
	Private Sub ViewChangedEvent(viewId As Integer, reloadData As Boolean)
		If InvokeRequired Then
			Try
				Invoke(New Client.Events.Delegates.ViewChanged(AddressOf ViewChangedEvent), viewId, reloadData)
			Catch  ex As ObjectDisposedException
				'Ignore if disposed
			End Try
		Else
			If mnViewId = viewId Then
				If gService.GetViewById(viewId) Is Nothing Then
					LoadView(0, False, False)
				Else
					NotifyViewChanged(viewId, reloadData:=reloadData)
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Any new slave reloads the whole current view with the same thread handling as
	''' ViewChangedEvent, so the all-slaves view picks it up.
	''' </summary>
	Private Sub NewSlaveEvent(slaveId As Short, masterMacId As String, slavesOnMasterCount As Integer)
		If InvokeRequired Then
			Try
				Invoke(New Client.Events.Delegates.NewSlaveEvent(AddressOf NewSlaveEvent), slaveId, masterMacId, slavesOnMasterCount)
			Catch  ex As ObjectDisposedException
				'Ignore if disposed
			End Try
		Else
			LoadView(mnViewId, False, False)
		End If
	End Sub

	''' <summary>
	''' Turns the preset interval into concrete edit values. The end is one minute before now with
	''' milliseconds cut off. Example: now 10:15:30.250 gives an end of 10:14:30, and index 1 gives
	''' a start of 06:14:30. Indexes outside 0 to 7, including the manual entry, return without
	''' changes, so values the user typed stay as they are.
	''' </summary>
	Private Sub SetDateTimeEditControlValues()
		Dim dNow As Date = Now.AddMinutes(-1)

		dNow = dNow.AddMilliseconds(-CInt(dNow.Millisecond))
		Dim dEnd As Date = dNow
		Dim dBegin As Date
		Select Case IntervalSelectionComboBox.SelectedIndex
			Case 0
				dBegin = dEnd.AddHours(-1)
			Case 1
				dBegin = dEnd.AddHours(-4)
			Case 2
				dBegin = dEnd.AddHours(-8)
			Case 3
				dBegin = dEnd.AddDays(-1)
			Case 4
				dBegin = dEnd.AddDays(-7)
			Case 5
				dBegin = dEnd.AddMonths(-1)
			Case 6
				dBegin = dEnd.AddYears(-1)
			Case 7
				dBegin = dEnd.Date
				' The end equals its own date only at exactly 00:00:00; the start then moves to
				' the previous midnight so the interval is not empty.
				If dBegin = dEnd Then
					dBegin = dEnd.Date.AddDays(-1)
				End If
			Case Else
				Return
		End Select

		IntervalStartDateEdit.DateTime = dBegin.Date
		IntervalEndDateEdit.DateTime = dEnd.Date
		IntervalStartTimeEdit.Time = dBegin
		IntervalEndTimeEdit.Time = dEnd
	End Sub

#Region "frmProductivness_Paint + Resize"
	''' <summary>
	''' The placeholder message is drawn only when there are neither panels nor a background image.
	''' </summary>
	Private Sub panContent_Paint(sender As Object, e As PaintEventArgs) Handles panContentTop.Paint
		' Nun aber eigentlich nur panContent, da die anderen Panel empty sind. Trotzdem noch einige Sachen doppelt, mal überarbeiten...
		If (mcPanels.Count = 0) And (panBackgroundImage.Image Is Nothing) Then ViewHandler.DrawNoSlaveMessage(e.Graphics, Me.Font, mnViewId, panContentTop.ClientRectangle.Width, panContentTop.ClientRectangle.Height)
	End Sub

	Private Sub frmProductiveness_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
		Try
			e.Graphics.DrawLine(Pens.Navy, 0, panScrollContainer.Top - 1, Me.ClientRectangle.Width, panScrollContainer.Top - 1)
		Catch ex As Exception
			'Hier nichts tun
			Throw
		End Try
	End Sub

	Private Sub panContent_Resize(sender As Object, e As EventArgs) Handles panContentTop.Resize
		panContentTop.Invalidate()
	End Sub

	''' <summary>
	''' Setting the values raises ValueChanged, which shifts the children back by the old scroll
	''' before the range is recalculated.
	''' </summary>
	Private Sub ScrollToOrigin()
		HScrollBar.Value = 0
		VScrollBar.Value = 0
		RecalcScrollbars()
	End Sub

	''' <summary>
	''' A bar is enabled only when the content is larger than the viewport. Maximum is the content
	''' size and LargeChange the viewport size, so the highest reachable value is their difference.
	''' A disabled bar is reset to 0, and its ValueChanged moves the children back.
	''' </summary>
	Private Sub RecalcScrollbars()
		Dim vs As Size = GetViewSize()

		If vs.Width > panScrollContainer.ClientRectangle.Width Then
			HScrollBar.Enabled = True
			HScrollBar.Maximum = vs.Width
			HScrollBar.LargeChange = panScrollContainer.ClientRectangle.Width
		Else
			HScrollBar.Enabled = False
			HScrollBar.Value = 0
		End If

		If vs.Height > panScrollContainer.ClientRectangle.Height Then
			VScrollBar.Enabled = True
			VScrollBar.Maximum = vs.Height
			VScrollBar.LargeChange = panScrollContainer.ClientRectangle.Height
		Else
			VScrollBar.Enabled = False
			VScrollBar.Value = 0
		End If
	End Sub

	' Funktion ermittelt die Fläche, auf der sich die Slave befinden
	Private Function GetViewSize() As Size
		' Computes the content size in content coordinates: each panel's screen edge plus the
		' scroll, plus a margin and room for the opposite scroll bar. The background image also
		' counts when it is set. Starting from the margin means an empty canvas yields margin by
		' margin.
		Dim nMaxC As Integer, nMaxR As Integer

		nMaxC = ViewHandler.GetControlMarginWidth()
		nMaxR = ViewHandler.GetControlMarginWidth()
		For Each ctlChild As Control In panContentTop.Controls
			If TypeOf ctlChild Is ProductivePanel Then
				If ctlChild.Right + ViewHandler.GetControlMarginWidth + HScrollBar.Value > nMaxC Then nMaxC = ctlChild.Right + ViewHandler.GetControlMarginWidth + VScrollBar.Width + HScrollBar.Value
				If ctlChild.Bottom + ViewHandler.GetControlMarginWidth + VScrollBar.Value > nMaxR Then nMaxR = ctlChild.Bottom + ViewHandler.GetControlMarginWidth + HScrollBar.Height + VScrollBar.Value
			End If
		Next
		If panBackgroundImage.Image IsNot Nothing Then
			If panBackgroundImage.Right > nMaxC Then nMaxC = panBackgroundImage.Right + HScrollBar.Value
			If panBackgroundImage.Bottom > nMaxR Then nMaxR = panBackgroundImage.Bottom + VScrollBar.Value
		End If

		Return New Size(nMaxC, nMaxR)
	End Function

	Private Sub frmProductiveness_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		Try
			RecalcScrollbars()
			panContentTop.Left = 0
			panContentTop.Top = 0
			' The content panel leaves room for both scroll bars inside the container.
			panContentTop.Height = panScrollContainer.ClientRectangle.Height - HScrollBar.Height
			panContentTop.Width = panScrollContainer.ClientRectangle.Width - VScrollBar.Width

			picClose.Left = Me.ClientRectangle.Width - picClose.Width - 5
			picClose.Top = 5

			picGARNELIALogo.Left = Me.ClientRectangle.Width - VScrollBar.Width - picGARNELIALogo.Width + 1
			' Keeps the logo above the horizontal scroll bar and the splitter in the lower right
			' corner.
			picGARNELIALogo.Top = Me.ClientRectangle.Height - HScrollBar.Height - picGARNELIALogo.Height - splProductivenessDetail.SplitterBounds.Height

			ProductivenessCalculationProgressPanel.Width = Me.ClientRectangle.Width
			ProductivenessCalculationProgressPanel.Height = Me.ClientRectangle.Height - Me.splProductivenessDetail.Top
			ProductivenessCalculationProgressPanel.Location = Me.splProductivenessDetail.Location
		Catch ex As Exception
			'Hier nichts tun
			Throw
		End Try
	End Sub
#End Region

	Private Sub frmProductiveness_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
		' Auto refresh is paused while the user drags the window border and resumes when the drag
		' ends.
		AutoRefreshHandler.AutoRefreshAllowed = True
	End Sub

	Private Sub frmProductiveness_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
		AutoRefreshHandler.AutoRefreshAllowed = False
	End Sub

	Private Sub frmProductiveness_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
		' Auto refresh is also paused while the window is minimized.
		AutoRefreshHandler.AutoRefreshAllowed = Me.WindowState <> FormWindowState.Minimized
	End Sub

	Private Sub frmProductiveness_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		Try
			Dim value As Integer

			' A stored position of 0 means none was saved; the default then leaves room for the
			' total panel plus 15 pixels. A value within 75 pixels of the bottom is replaced by
			' half the available height. Example: client height 800 and splitter top 100 give a
			' limit of 625, so a stored 700 becomes 350.
			value = Configuration.Productiveness.SplitterPosition
			If value = 0 Then value = Me.ClientRectangle.Height - Me.panTotalProductivtiy.Height - Me.splProductivenessDetail.Top - 15
			If value <> 0 Then
				If value > (Me.ClientRectangle.Height - Me.splProductivenessDetail.Top - 75) Then value = (Me.ClientRectangle.Height - Me.splProductivenessDetail.Top) / 2
				Me.splProductivenessDetail.SplitterPosition = value
			End If

			splProductivenessDetail.Collapsed = Not Configuration.Productiveness.ShowTotalProductivityPanel
			panTotalProductivtiy.Zoomed = Configuration.Productiveness.ShowTotalProductivityPanelZoomed

			RecalcScrollbars()
		Catch ex As Exception
			'Hier nichts tun
			Throw
		End Try
	End Sub

	''' <summary>
	''' The background image is placed absolutely at minus the scroll. Every other child is shifted
	''' by the difference between the last and the current scroll. Example: last 0, now 120 moves
	''' each panel 120 pixels left. The stored last values must then advance, or the next change
	''' would shift the children twice.
	''' </summary>
	Private Sub PositionScrolledControls()
		panBackgroundImage.Left = -HScrollBar.Value
		panBackgroundImage.Top = -VScrollBar.Value

		For Each ctlChild As Control In panContentTop.Controls
			If Not ReferenceEquals(ctlChild, panBackgroundImage) Then
				ctlChild.Left = ctlChild.Left + mnLastPositionX - HScrollBar.Value
				ctlChild.Top = ctlChild.Top + mnLastPositionY - VScrollBar.Value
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

#Region "Load + Closing + Set stored position"
	''' <summary>
	''' Lays out both scroll bars and the corner box from the container's client area. The anchors
	''' keep them docked when the form is resized.
	''' </summary>
	Private Sub frmProductiveness_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Try
			Configuration.LoadWindowPos(Me)

			VScrollBar.Top = 0
			VScrollBar.Left = panScrollContainer.ClientRectangle.Width - VScrollBar.Width
			VScrollBar.Height = panScrollContainer.ClientRectangle.Height - HScrollBar.Height
			VScrollBar.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right

			HScrollBar.Left = 0
			HScrollBar.Top = panScrollContainer.ClientRectangle.Height - HScrollBar.Height - 1
			HScrollBar.Width = panScrollContainer.ClientRectangle.Width - VScrollBar.Width
			HScrollBar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

			panScrollBox.Left = VScrollBar.Left
			panScrollBox.Top = HScrollBar.Top
			panScrollBox.Height = HScrollBar.Height
			panScrollBox.Width = HScrollBar.Width
			panScrollBox.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

		Catch ex As Exception
			'Hier nichts tun
			Throw
		End Try
	End Sub
#End Region

#Region "Fullscreen mode"

	''' <summary>
	''' Runs only once per fullscreen session. Fullscreen also disables panel dragging, which
	''' ExitFullScreenMode turns back on.
	''' </summary>
	Public Sub EnterFullscreenMode()
		If mFullscreenMode Then Exit Sub
		mFullscreenMode = True

		'KEY: Switch on full screen mode (alt + F11)
		gfMain.EnterFullscreenMode(Me)

		picGARNELIALogo.Visible = True
		picClose.Visible = True
		picGARNELIALogo.BringToFront()
		picClose.BringToFront()

		For Each pan As ProductivePanel In mcPanels.Values
			pan.AllowDragMoving = False
		Next
	End Sub

	''' <summary>
	''' Not guarded by the flag. The Esc key and the close picture call it only while fullscreen,
	''' and the Ctrl+F4 path in ProcessCmdKey also requires it.
	''' </summary>
	Private Sub ExitFullScreenMode()
		For Each pan As ProductivePanel In mcPanels.Values
			pan.AllowDragMoving = True
		Next

		picGARNELIALogo.Visible = False
		picClose.Visible = False

		gfMain.ExitFullscreenMode(Me)
		mFullscreenMode = False
	End Sub

	Private Sub frmProductiveness_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
		If e.KeyCode = Keys.Escape Then
			If mFullscreenMode Then
				'KEY: Switch off full screen mode (esc)
				ExitFullScreenMode()
			End If
		End If
	End Sub

	Private Sub picClose_Click(sender As Object, e As EventArgs) Handles picClose.Click
		ExitFullScreenMode()
	End Sub
#End Region

	Private Sub frmProductiveness_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		Try
			' Set first so queued BeginInvoke callbacks and the refresh loop stop touching
			' controls. Cancelling the token also makes the worker ask the server to abort its
			' task.
			mbClosing = True
			AutoRefreshHandler.AutoRefreshAllowed = False
			If mCancelTokenSource IsNot Nothing Then
				mCancelTokenSource.Cancel()
				'No disposing of cancellationtokensource needed
			End If

			'Clear last status message if existing from backgroundworker
			gfMain.SetStatus("")
		Catch ex As Exception
			'Hier nichts tun
			Throw
		End Try
	End Sub

#Region "Circle/fullpage button"

	''' <summary>
	''' Collapsing or expanding the detail area changes the viewport height, so the scroll range is
	''' recalculated.
	''' </summary>
	Private Sub splProductivenessDetail_SplitGroupPanelCollapsed(sender As Object, e As SplitGroupPanelCollapsedEventArgs) Handles splProductivenessDetail.SplitGroupPanelCollapsed
		gfMain.ReloadRibbonState()

		RecalcScrollbars()
	End Sub
#End Region

	''' <summary>
	''' The pie chart is offered only while productive states are calculated; otherwise Bar is
	''' forced. The not-evaluated checkbox is hidden in that mode because the option is forced on
	''' anyway.
	''' </summary>
	Private Sub SetDialogState()
		If CalculateProductiveStatesCheckBox.Checked Then
			SetRadioButtonState(ChartTypeBarRadioButton, True)
			SetRadioButtonState(ChartTypePieRadioButton, True)
		Else
			SetRadioButtonState(ChartTypeBarRadioButton, True)
			SetRadioButtonState(ChartTypePieRadioButton, False)
			If Not ChartTypeBarRadioButton.Checked Then
				ChartTypeBarRadioButton.Checked = True
			End If
		End If

		IgnoreNotEvaluatedCheckBox.Visible = Not CalculateProductiveStatesCheckBox.Checked

	End Sub

#Region "Chart type radio button group"

	Private Sub SetRadioButtonState(radioBtn As RadioButton, enabled As Boolean)
		' Enabled is assigned only when it differs from the wanted state.
		If radioBtn.Enabled <> enabled Then
			radioBtn.Enabled = enabled
		End If
	End Sub

#End Region

	Private Sub IntervalStartDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles IntervalStartDateEdit.EditValueChanged
		HandleDateEditValueChanged(IntervalStartDateEdit)
	End Sub

	Private Sub IntervalEndDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles IntervalEndDateEdit.EditValueChanged
		HandleDateEditValueChanged(IntervalEndDateEdit)
	End Sub

	''' <summary>
	''' A chart type change clears the shown values but, unlike the other option handlers, does not
	''' cancel a running calculation.
	''' </summary>
	Private Sub SelectedChartTypeChanged()
		SetDialogState()
		Me.ResetValues(False)
	End Sub

	Private Sub ChartTypeBarRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles ChartTypeBarRadioButton.CheckedChanged
		SelectedChartTypeChanged()
	End Sub

	Private Sub ChartTypePieRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles ChartTypePieRadioButton.CheckedChanged
		SelectedChartTypeChanged()
	End Sub

	Private Sub ShowValuesInPercentCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ShowValuesInPercentCheckBox.CheckedChanged
		HandleCheckEditChanged(ShowValuesInPercentCheckBox)
	End Sub

	Private Sub IgnoreNotEvaluatedCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles IgnoreNotEvaluatedCheckBox.CheckedChanged
		HandleCheckEditChanged(IgnoreNotEvaluatedCheckBox)
	End Sub

	Private Sub CalculateOrderProductivityCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CalculateOrderProductivityCheckBox.CheckedChanged
		HandleCheckEditChanged(CalculateOrderProductivityCheckBox)
	End Sub

	Private Sub CalculateProductiveStatesCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CalculateProductiveStatesCheckBox.CheckedChanged
		' The new productivity display mode is pushed to all panels at once, before the values are
		' cleared.
		SetDialogState()
		For Each pan In mcPanels.Values
			pan.ShowProductivity = CalculateProductiveStatesCheckBox.Checked
		Next
		panTotalProductivtiy.ShowProductivity = CalculateProductiveStatesCheckBox.Checked
		HandleCheckEditChanged(CalculateProductiveStatesCheckBox)
	End Sub

	Private Sub HandleCheckEditChanged(ctrl As CheckEdit)
		' Acts only when the editor reports IsModified; otherwise the running calculation and the
		' shown values are left alone.
		If ctrl.IsModified Then
			CancelRefresh()
			ResetValues(False)
		End If
	End Sub

	Private Sub IntervalStartTimeEdit_EditValueChanged(sender As Object, e As EventArgs) Handles IntervalStartTimeEdit.EditValueChanged
		HandleTimeEditValueChanged(IntervalStartTimeEdit)
	End Sub

	Private Sub IntervalEndTimeEdit_EditValueChanged(sender As Object, e As EventArgs) Handles IntervalEndTimeEdit.EditValueChanged
		HandleTimeEditValueChanged(IntervalEndTimeEdit)
	End Sub

	Private Sub HandleTimeEditValueChanged(ctrl As TimeEdit)
		' A typed time switches the interval combo to the manual entry, so the next refresh keeps
		' the user's times instead of applying a preset.
		If ctrl.IsModified Then
			CancelRefresh()
			SelectManualIntervalComboBoxEntry()
			ResetValues(False)
		End If
	End Sub

	Private Sub HandleDateEditValueChanged(ctrl As DateEdit)
		If ctrl.IsModified Then
			CancelRefresh()
			SelectManualIntervalComboBoxEntry()
			ResetValues(False)
		End If
	End Sub

	Private Sub IntervalSelectionComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles IntervalSelectionComboBox.SelectedIndexChanged
		' The edits are recalculated for every index change, but a user change also cancels the
		' running calculation and clears the panels.
		If IntervalSelectionComboBox.IsModified Then
			CancelRefresh()
			SetDateTimeEditControlValues()
			ResetValues(False)
		Else
			SetDateTimeEditControlValues()
		End If
	End Sub

	Private Sub ShiftSelectionComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ShiftSelectionComboBox.SelectedIndexChanged
		If ShiftSelectionComboBox.IsModified Then
			CancelRefresh()
			ResetValues(False)
		End If
	End Sub

	Private Sub Properties_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles ShiftSelectionComboBox.EditValueChanging
		' The separator entry can never become the selected value.
		If e.NewValue IsNot Nothing AndAlso ReferenceEquals(e.NewValue, ShiftSelectionComboBoxEntry.SeparatorEntry) Then
			e.Cancel = True
		End If
	End Sub

	Sub ShiftSelectionCombo_DrawItem(sender As Object, e As ListBoxDrawItemEventArgs) Handles ShiftSelectionComboBox.DrawItem
		If ReferenceEquals(e.Item, ShiftSelectionComboBoxEntry.SeparatorEntry) Then
			' Draws the separator as a horizontal line at mid height, inset 2 pixels; Handled
			' stops the default item drawing.
			e.Graphics.DrawLine(Pens.Black, e.Bounds.X + 2, e.Bounds.Y + CInt(e.Bounds.Height / 2), e.Bounds.X + e.Bounds.Width - 2,
								e.Bounds.Y + CInt(e.Bounds.Height / 2))
			e.Handled = True
		End If
	End Sub

	Private Sub ReportProgress(progressMessage As String)
		' The message goes both to the main form's status bar and to the overlay progress panel.
		gfMain.SetStatus(progressMessage)
		Me.ProductivenessCalculationProgressPanel.SetProgressMessageText(progressMessage)
	End Sub

	Private Sub ShowShiftNoLongerAvailableUserMessage()
		MsgBox(Translate._T("Die ausgewählte Schicht steht nicht mehr zur Verfügung!") & vbCrLf & Translate._T("Auswahl wird zurückgesetzt."), MsgBoxStyle.Exclamation, gsAppTitle)
	End Sub

	''' <summary>
	''' The special entries and Nothing are always valid. A real shift must still exist, must not be
	''' deleted, and must still be associated with the slaves on the canvas. Any exception is logged
	''' and counts as invalid.
	''' </summary>
	Private Function IsSelectionValid(shiftSelection As ShiftSelectionComboBoxEntry) As Boolean
		Dim shift As GARNELIA.WIN.DTO.Shift
		Dim slaveIds As Integer()

		If shiftSelection Is Nothing Then
			Return True

		ElseIf shiftSelection Is ShiftSelectionComboBoxEntry.DisabledEntry Then
			Return True

		ElseIf shiftSelection Is ShiftSelectionComboBoxEntry.ApplyAllEntry Then
			Return True

		ElseIf shiftSelection Is ShiftSelectionComboBoxEntry.ApplyNoneEntry Then
			Return True

		ElseIf shiftSelection Is ShiftSelectionComboBoxEntry.NoneExistingEntry Then
			Return True

		Else
			Try
				shift = gService.GetShiftById(shiftSelection.ShiftInfo.ShiftId)
				If shift Is Nothing OrElse shift.IsDeleted Then
					Return False
				End If
				slaveIds = (From qItem In Me.mcPanels.Values Select qItem.SlaveId).ToArray()
				Return gService.VerifyCurrentAssociatedShiftsContainShift(slaveIds, shift.Id)
			Catch ex As Exception
				Log.Error("Fehler beim Prüfen, ob Schicht existiert", ex)
				Return False
			End Try
		End If
	End Function

	Private Sub RefreshAction_UpdateUI(calculations As CalculationsResult, cancel As CancellationToken)
		' A Nothing result, as from an invalid date range, leaves the panels untouched.
		If calculations Is Nothing Then
			Return
		End If
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(Sub()
											RefreshAction_UpdateUI(calculations, cancel)
										End Sub))
		Else
			Me.UpdatePanels(calculations.Infos.ToList())
			' Checked between the slave panels and the total panel, so a cancellation in between
			' leaves the total unchanged. The OperationCanceledException is handled by the refresh
			' loop.
			cancel.ThrowIfCancellationRequested()
			CalculateTotalProductivityValuesResult(calculations.InfoTotal)
		End If
	End Sub

	''' <summary>
	''' Cancels the running calculation. The refresh loop clears the field itself in its Finally
	''' block.
	''' </summary>
	Private Sub CancelRefresh()
		If mCancelTokenSource IsNot Nothing Then
			mCancelTokenSource.Cancel()
			'Do not dispose see above
		End If
	End Sub

#Region "Interval selection"

	Private Sub SelectManualIntervalComboBoxEntry()
		' The manual entry is always the last item of the interval combo.
		IntervalSelectionComboBox.SelectedIndex = IntervalSelectionComboBox.Properties.Items.Count - 1
	End Sub
#End Region

#Region "Print functionality"

	Public Sub Print()
		Dim dataSourceArgument As New ProductivenessDataSourceArgument
		Dim reportTradeMarkInterface As Type

		' The report type follows the productive-states checkbox, mirroring what the panels show.
		If Not Me.CalculateProductiveStatesCheckBox.Checked Then
			reportTradeMarkInterface = GetType(IProductivenessDetailReport)
		Else
			reportTradeMarkInterface = GetType(IProductivenessTotalReport)
		End If

		dataSourceArgument.Options = Me.GetCalculationOptions()
		' An invalid date range has already shown its warning in GetCalculationOptions; no report
		' is shown.
		If dataSourceArgument.Options Is Nothing Then
			Exit Sub
		End If
		dataSourceArgument.ViewId = mnViewId
		dataSourceArgument.ShowTotalProductivity = Me.ShowTotalProductivity

		' The shift caption is left empty when the combo is disabled, since it then holds only a
		' placeholder.
		dataSourceArgument.Options.ShiftDisplayText = If(Not Me.ShiftSelectionComboBox.Enabled,
														 String.Empty,
														 Translate._T("Schicht: %1", Me.ShiftSelectionComboBox.SelectedItem.DisplayText))

		Reporting.Util.ShowReport(reportTradeMarkInterface, dataSourceArgument, Me)
	End Sub

#End Region

	Private Sub splProductivenessDetail_SplitterMoved(sender As Object, e As EventArgs) Handles splProductivenessDetail.SplitterMoved
		Me.RecalcScrollbars()
	End Sub

#Region "RefreshTypes"

	''' <summary>
	''' Runs on the UI thread and rejects a shift selection that became invalid. A request arriving
	''' while a pass is running cancels that pass and leaves it to the loop. Example: the running
	''' pass sees the count at 1; a new call raises it to 2 and cancels; the cancelled pass
	''' decrements to 1 and loops again with the current settings. A cancellation with no new
	''' request decrements to 0 and ends the loop.
	''' </summary>
	Public Async Sub RefreshActionAsync()
		Dim selection As ShiftSelectionComboBoxEntry
		Dim refreshId As Integer
		Dim progress As IProgress(Of String)
		Dim calculationResult As CalculationsResult

		If Me.InvokeRequired Then
			Me.Invoke(Sub() RefreshActionAsync())
			Exit Sub
		End If

		selection = Me.GetSelectedShiftSelectionComboBoxEntry()
		' An invalid shift shows a message, and the list is refilled to drop it; the user's next
		' refresh uses the new selection.
		If Not Me.IsSelectionValid(selection) Then
			Me.ShowShiftNoLongerAvailableUserMessage()
			Me.FillShiftSelectionComboBox()
			Exit Sub
		End If

		refreshId = Interlocked.Increment(_RefreshRequests)

		' The count check and WaitAsync run on the UI thread with no Await between them, so two
		' calls cannot both pass the check.
		If _RefreshSemaphore.CurrentCount <= 0 Then
			mCancelTokenSource?.Cancel()
			Exit Sub
		End If

		Await _RefreshSemaphore.WaitAsync()
		Try
			Do While Interlocked.Read(_RefreshRequests) > 0
				Dim cancelTokenSourceCurrent As CancellationTokenSource = Nothing
				Try
					If Me.mbClosing Then
						Exit Do
					End If

					If Not IsDbAndServiceConnected() Then
						Exit Do
					End If

					' Progress is created on the UI thread, so reports from the worker are
					' delivered back on it.
					progress = New Progress(Of String)(Sub(info) ReportProgress(info))
					RefreshUserControl.Enabled = False
					SetProductivenessCalculationProgressPanelState(True)
					progress.Report(Translate._T("Berechne Produktivität..."))
					' Any earlier source is cancelled and replaced. A local copy is kept because
					' mCancelTokenSource is cleared in Finally and may be replaced by later
					' passes.
					If mCancelTokenSource IsNot Nothing Then
						mCancelTokenSource.Cancel()
						'DONOT DISPOSE
						mCancelTokenSource = Nothing
					End If
					mCancelTokenSource = New CancellationTokenSource()
					cancelTokenSourceCurrent = mCancelTokenSource

					' Preset intervals are recomputed on every pass, so auto refresh moves the
					' window forward while a manual range stays fixed.
					Me.SetDateTimeEditControlValues()

					calculationResult = Await RefreshAction_CalculateValues(progress, cancelTokenSourceCurrent.Token)
					' A calculation cancelled after it finished does not update the panels.
					If Not cancelTokenSourceCurrent.IsCancellationRequested Then
						Me.RefreshAction_UpdateUI(calculationResult, cancelTokenSourceCurrent.Token)
					End If
					progress.Report("")
				Catch e As OperationCanceledException
					' The count drops by one for the cancelled pass. If requests remain, the loop
					' restarts at once and skips the reset below.
					If Interlocked.Decrement(_RefreshRequests) > 0 Then
						Continue Do
					End If
				Catch e As DbConnectLostException
					Log.Error("Berechnung des Produktivitätsmoduls wird wegen einer DbConnectLostException abgebrochen", e)
					' A lost database connection clears the panels. The loop then resets the count
					' and ends.
					Me.ResetValues(False)
				Finally
					'No disposing of cancellationtokensource needed
					mCancelTokenSource = Nothing
				End Try
				' A pass that was not cancelled had no newer request, because new requests cancel
				' the running pass. Resetting to 0 ends the loop.
				Interlocked.Exchange(_RefreshRequests, 0)
			Loop
		Finally
			' Runs even when the loop ends early because of closing or a missing connection. The
			' refresh button comes back, the overlay hides and the single permit is released.
			RefreshUserControl.Enabled = True
			SetProductivenessCalculationProgressPanelState(False)
			_RefreshSemaphore.Release()
		End Try
	End Sub

	''' <summary>
	''' Options are read here on the UI thread, before Task.Run, because they come from controls.
	''' The worker starts the server task and polls its state every 2 seconds, asking the server to
	''' abort when cancelled. It then converts each selected slave's result in canvas order,
	''' skipping slaves without a result, and builds the total. The service client is closed and
	''' disposed in every case.
	''' </summary>
	Private Async Function RefreshAction_CalculateValues(progress As IProgress(Of String), cancel As CancellationToken) As System.Threading.Tasks.Task(Of CalculationsResult)
		Dim options As CalculateSlaveProductivityOptions = Me.GetCalculationOptions()

		If options Is Nothing Then
			Return Nothing
		End If

		' ConfigureAwait(False) keeps the inner continuation off the UI thread; the caller's own
		' Await still resumes on it. The token passed to Task.Run only stops the work from
		' starting if it is already cancelled.
		Return Await System.Threading.Tasks.Task.Run(Of CalculationsResult)(
			Async Function()
				' The worker thread gets the configured language so texts translated there match
				' the UI.
				Translation.SetThreadLanguage(Configuration.Language)

				Dim serviceClient As Client.WinServiceClient = Nothing
				Dim panelInfos As New List(Of ProductivityPanelInfo)
				Dim taskStateCheckDelay = TimeSpan.FromSeconds(2)
				Dim taskResult As SlaveProductivityCalculationResult = Nothing
				Dim calculationOptions As SlaveProductivityCalculationOptions
				Dim serverTaskInfo As TaskInfo
				Dim totalProductivityInfo As TotalProductivityPanelInfo

				Try
					calculationOptions = New SlaveProductivityCalculationOptions()
					calculationOptions.CalculationEndTimestamp = options.EndDate
					calculationOptions.CalculationStartTimestamp = options.StartDate
					calculationOptions.SlaveIds = options.SelectedSlaves.Select(Function(qItem) qItem.SlaveId).ToList()
					calculationOptions.ShiftId = options.ShiftId
					calculationOptions.SlaveShiftResolveMode = options.SlaveShiftResolveMode
					calculationOptions.IgnoreDoNotEvaluateStates = options.IgnoreNotEvaluated

					serviceClient = New Client.WinServiceClient(Configuration.Language, New SilentServiceExceptionHandler(Translate._T("Serverdienst")))
					serverTaskInfo = serviceClient.CalculateSlaveProductivityBegin(calculationOptions)

					' Polls until the server reports Finished. Cancellation is checked before each
					' wait, so it takes effect within one polling interval.
					While serverTaskInfo.State <> TaskStateEnum.Finished
						progress?.Report(serverTaskInfo.Progress?.Info)
						If cancel.IsCancellationRequested Then
							' Abbrechaufforderung an Server senden
							serviceClient.AbortTask(serverTaskInfo.Id)
							cancel.ThrowIfCancellationRequested()
						End If
						Await System.Threading.Tasks.Task.Delay(taskStateCheckDelay)
						serverTaskInfo = serviceClient.GetTaskInfo(serverTaskInfo.Id)
					End While

					progress?.Report(serverTaskInfo.Progress?.Info)
					' After the loop the state is always Finished, so the result is fetched from
					' the server here.
					If serverTaskInfo.State = TaskStateEnum.Finished Then
						taskResult = serviceClient.CalculateSlaveProductivityEnd(serverTaskInfo.Id)
					End If

					' Results are matched to slaves by id. Slaves the server returned nothing for
					' get no panel info and keep their cleared display.
					For Each selectedSlave In options.SelectedSlaves
						cancel.ThrowIfCancellationRequested()
						Dim singleResult = taskResult.SlaveProductivityList.FirstOrDefault(Function(x) x.SlaveId = selectedSlave.SlaveId)
						If singleResult Is Nothing Then
							Continue For
						End If
						Dim panelInfoForSingleResult = ProductivenessToolbox.GetSlavePanelInfoFromCalculationResult(singleResult, options.IgnoreRestPeriod)
						panelInfos.Add(panelInfoForSingleResult)
					Next

					cancel.ThrowIfCancellationRequested()
					progress?.Report(Translate._T("Berechne Gesamtproduktivität..."))
					totalProductivityInfo = ProductivenessToolbox.GetTotalPanelInfoFromCalculationResult(taskResult)
				Finally
					' Clears the progress text and releases the service client whether the
					' calculation succeeded, failed or was cancelled.
					progress?.Report(Translate._C(""))
					If serviceClient IsNot Nothing Then
						serviceClient.Close()
						serviceClient.Dispose()
						serviceClient = Nothing
					End If
				End Try
				Return New CalculationsResult(panelInfos, totalProductivityInfo)
			End Function, cancel).ConfigureAwait(False)
	End Function

#End Region

End Class
