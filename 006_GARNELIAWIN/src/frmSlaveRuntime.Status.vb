' Handles the selection and status side of the slave runtime window. It reads which grid rows are
' ticked and shows one of three things: a status panel, a float bar chart for a single slave, or a
' float bar chart for several slaves. It keeps the select-all box, the navigation buttons, the
' window title and the ribbon in line with that choice. A background calculation reports progress
' through Progress, which moves onto the UI thread and feeds ShowStatusPanel; when the multi-slave
' chart finishes painting, the panel is hidden and the inputs are enabled again. Changing the
' interval, a time or the selection cancels any running refresh, clears the values and asks the
' user to refresh. For printing, the form builds a report argument from the selection, dates and
' shift filter, and acts as the graph generator so the report can fetch chart images.
Imports DevExpress.XtraEditors
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors.Repository
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Modules.SlaveRuntime
Imports GARNELIA.WIN.Reporting
Imports GARNELIA.WIN.Roles

''' <summary>
''' Slave Laufzeitanzeige
''' </summary>
Partial Public Class frmSlaveRuntime
    Inherits System.Windows.Forms.Form
    Implements ISlaveRuntimeGraphGenerator, IProgress

    ''' <summary>
    ''' Returns the first selected row in data source order, but only if its SlaveId is non-zero. It
    ''' returns Nothing when no row is selected or the first selected row has id 0.
    ''' </summary>
    Public Function GetSelectedSlaveProperties() As SlaveSelection
        Dim slaves = GetSelectedSlaves()

        If slaves.Any AndAlso slaves(0).SlaveId <> 0 Then
            Return slaves(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the position in the bound list of the first selected row, or -1 when nothing is
    ''' ticked. Example: rows A, B, C with only B and C ticked gives 1.
    ''' </summary>
    Public Function GetSelectedSlaveIndex() As Integer
        Dim dataSource As List(Of SlaveSelection) = grdSlaves.DataSource
        Dim selected = dataSource.Where(Function(slave) slave.Selected).Select(Function(slave) slave).ToList()
        If selected.Count() = 0 Then Return -1
        Return dataSource.IndexOf(selected.First())
    End Function

    ''' <summary>
    ''' The grid must be bound to a List(Of SlaveSelection). Each call builds a new list holding the
    ''' rows whose Selected flag is set, in grid order.
    ''' </summary>
    Public Function GetSelectedSlaves() As List(Of SlaveSelection)
        Dim dataSource As List(Of SlaveSelection) = grdSlaves.DataSource
        Return dataSource.Where(Function(slave) slave.Selected).Select(Function(slave) slave).ToList()
    End Function

    ''' <summary>
    ''' Returns True only when exactly one slave is selected and its DeviceType matches. No
    ''' selection or several selected slaves give False.
    ''' </summary>
    Private Function IsSingleSelectedSlaveFromType(ByVal deviceType As DeviceTypeEnum) As Boolean
        Dim slaves = GetSelectedSlaves()
        If slaves.Count <> 1 Then
            Return False
        End If
        Return slaves.Single.DeviceType = deviceType
    End Function

    ''' <summary>
    ''' Picks the display from the number of ticked rows: none shows the prompt panel, one shows the
    ''' single chart and more show the multi chart. callRefreshData is overridden to True when the
    ''' last result holds nothing for that chart kind. Example: two rows ticked and no earlier multi
    ''' result means ShowMultipleFloatBar(True), whatever the caller passed.
    ''' </summary>
    Private Sub UpdateSelectSlavesCheckState(callRefreshData As Boolean)
        Dim dataSource As List(Of SlaveSelection) = grdSlaves.DataSource
        Dim selected = dataSource.Where(Function(slave) slave.Selected).Select(Function(slave) slave).ToList()
        If selected.Count = 0 Then
            ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.PleaseSelectSlaveToDisplay))
        ElseIf selected.Count = 1 Then
            ShowSingleFloatBar((If(mLastCalculationResult?.SingleFloatBarResult Is Nothing, True, callRefreshData)))
        Else
            ShowMultipleFloatBar((If(mLastCalculationResult?.MultipleFloatBarResult Is Nothing, True, callRefreshData)))
        End If

        ' Maps the selection onto the three-state box. With 3 rows: 2 ticked gives Indeterminate,
        ' 3 gives Checked and 0 gives Unchecked. An empty grid ends up Checked, because 0 equals
        ' 0.
        If selected.Count <> 0 AndAlso Not selected.Count = dataSource.Count Then
            SelectAllSlavesCheckBox.CheckState = CheckState.Indeterminate
        ElseIf selected.Count = dataSource.Count Then
            SelectAllSlavesCheckBox.CheckState = CheckState.Checked
        Else
            SelectAllSlavesCheckBox.CheckState = CheckState.Unchecked
        End If

        ' This only asks for the buttons to be enabled; SetFloatBarNavigationControlsState still
        ' turns them off if no visible chart has data.
        If selected.Count = 0 Then
            SetFloatBarNavigationControlsState(False)
        Else
            SetFloatBarNavigationControlsState(True)
        End If

        ' The current view id is passed as the preferred one, so SetViewName keeps the active view
        ' when it still fits the new selection.
        Dim viewId = CurrentView?.Id

        SetViewName(viewId)
    End Sub

    ''' <summary>
    ''' Can be called from the calculation thread. BeginInvoke posts the call without waiting, so
    ''' the worker is never blocked by the UI. The closing and disposed checks stop posts to a form
    ''' that is going away.
    ''' </summary>
    Public Sub Progress(pos As Long, count As Long, tag As Object, info As String, ByRef cancel As Boolean) Implements IProgress.Progress
        If (mbClosing) Then Return
        If Me.IsDisposed Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ProgressDelegate(AddressOf Progress), pos, count, tag, info, cancel)
            ' The re-posted call cannot return its ByRef value, so the cancel request is
            ' passed back to the worker here.
            cancel = mbIsThreadCancelled
        Else
            cancel = mbIsThreadCancelled
            ' A message posted late must not cover the chart of a calculation that has ended.
            If mCancelTokenSource Is Nothing Then Return

            ' info becomes the panel text and overrides the default text for the type whenever it
            ' is not blank; pos is handed on as the progress position.
            Me.ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.LoadingVisibleSlaves, info, pos))
        End If
    End Sub

    ''' <summary>
    ''' Uses a blocking Invoke, so a caller on another thread waits until the panel is updated.
    ''' Showing the panel always hides both charts, so the panel and the charts never appear
    ''' together.
    ''' </summary>
    Private Sub ShowStatusPanel(options As SlaveRuntimeDisplayStatusOptions)
        If Me.InvokeRequired Then
            Me.Invoke(New ShowStatusPanelDelegate(AddressOf ShowStatusPanel), options)
        Else
            Try
                ' Layout is suspended while the labels and visibility change, and resumed in
                ' Finally so it also resumes when an unknown status type throws.
                panSlavesStatus.SuspendLayout()

                Dim isProgressStatusMessage As Boolean
                Select Case options.DisplayStatusType
                    Case SlaveRuntimeDisplayStatusType.LoadingVisibleSlaves
                        isProgressStatusMessage = True
                    ' This range depends on the numeric order of the enum. Only
                    ' LoadingVisibleSlaves counts as a progress message, every value after it up
                    ' to CalculationError is a plain message, and anything else throws.
                    Case SlaveRuntimeDisplayStatusType.LoadingVisibleSlaves + 1 To SlaveRuntimeDisplayStatusType.CalculationError
                        isProgressStatusMessage = False
                    Case Else
                        Throw New InvalidEnumException()
                End Select

                Dim statusText As String
                ' Text given in the options wins. Blank text falls back to the mapped text for the
                ' type. If the type has no mapping, the blank text is shown as it is.
                If String.IsNullOrWhiteSpace(options.Text) AndAlso mDisplayStatusTypeToTextMapping.ContainsKey(options.DisplayStatusType) Then
                    statusText = mDisplayStatusTypeToTextMapping(options.DisplayStatusType)
                Else
                    statusText = options.Text
                End If

                ' Only a progress message shows the progress bar and the cancel button.
                RefreshProgressPanel.Visible = isProgressStatusMessage
                btnCancelCalcValues.Visible = isProgressStatusMessage
                lblStatus.Text = statusText

                ' This must run after lblStatus.Text is set, because the centred layout measures
                ' the current text.
                SetPositionAndSizeForStatusLabel(isProgressStatusMessage)

                panSlavesStatus.Visible = True
                MultipleFloatBarControl.Visible = False
                SingleFloatBarControl1.Visible = False

                ' set footer
                gfMain.SetStatus(statusText)
            Finally
                panSlavesStatus.ResumeLayout()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' With the progress bar visible, the label goes 3 pixels below it and takes its width.
    ''' Otherwise the label is sized to its text and centred in the panel.
    ''' </summary>
    Private Sub SetPositionAndSizeForStatusLabel(ByVal prgStatusVisible As Boolean)
        Const CONST_SPACE As Integer = 3
        Dim point As Point
        If prgStatusVisible Then
            point = New Point(RefreshProgressPanel.Location.X,
                              RefreshProgressPanel.Location.Y + RefreshProgressPanel.Size.Height + CONST_SPACE)
            lblStatus.Width = RefreshProgressPanel.Width
        Else
            lblStatus.Size = TextRenderer.MeasureText(lblStatus.Text, lblStatus.Font)
            ' CInt rounds halves to even. Example: a client width of 401 and a label width of 100
            ' give 150.5, which becomes 150; a height of 200 and a label height of 20 give 90.
            point = New Point(CInt((panSlavesStatus.ClientSize.Width - lblStatus.Width) / 2),
                              CInt((panSlavesStatus.ClientSize.Height - lblStatus.Height) / 2))
        End If
        lblStatus.Location = point
    End Sub

    ''' <summary>
    ''' Only hides the panel and clears the footer; callers decide which chart becomes visible.
    ''' </summary>
    Private Sub HideStatusPanel()
        panSlavesStatus.Visible = False
        gfMain.SetStatus("")
    End Sub

    Private Sub panSlavesStatus_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles panSlavesStatus.Paint
        mSlavesStatusPainter.DrawToGraphics(e.Graphics, panSlavesStatus.ClientRectangle.Size, False)
    End Sub

    Private Sub panSlavesStatus_SizeChanged(sender As Object, e As EventArgs) Handles panSlavesStatus.SizeChanged
        ' The visibility of the progress bar tells which layout mode is active, so the label keeps
        ' the same layout after the panel is resized.
        SetPositionAndSizeForStatusLabel(RefreshProgressPanel.Visible)
    End Sub

    ''' <summary>
    ''' Turns the inputs off while a calculation runs and back on afterwards. ControlsEnabled is set
    ''' before the ribbon reloads, so the ribbon reads the new state.
    ''' </summary>
    Private Sub SetControlStatus(ByVal bEnabled As Boolean)
        SetControlEnabledStateInternal(IntervalStartTimeEdit, bEnabled)
        SetControlEnabledStateInternal(IntervalStartDateEdit, bEnabled)
        SetControlEnabledStateInternal(IntervalEndDateEdit, bEnabled)
        SetControlEnabledStateInternal(IntervalEndTimeEdit, bEnabled)
        SetControlEnabledStateInternal(SelectAllSlavesCheckBox, bEnabled)
        SetControlEnabledStateInternal(RefreshUserControl, bEnabled)
        SetControlEnabledStateInternal(IntervalSelectionComboBox, bEnabled)
        SetControlEnabledStateInternal(grdSlaves, bEnabled)

        ' Disabling always disables the shift box. Enabling happens only if
        ' CanEnableShiftSelectionComboBox also allows it.
        SetControlEnabledStateInternal(ShiftSelectionComboBox, If(bEnabled, CanEnableShiftSelectionComboBox(), bEnabled))

        SetFloatBarNavigationControlsState(bEnabled)
        ControlsEnabled = bEnabled
        ReloadRibbonState()
    End Sub

    ''' <summary>
    ''' Navigation and zoom are enabled only if requested and the visible chart has data. If neither
    ''' chart is visible, or the visible one has no data set, they are forced off.
    ''' </summary>
    Private Sub SetFloatBarNavigationControlsState(ByVal enabled As Boolean)
        Dim bEnable As Boolean = enabled
        If Not MultipleFloatBarControl.Visible AndAlso Not SingleFloatBarControl1.Visible Then
            bEnable = False
        End If
        If (MultipleFloatBarControl.Visible AndAlso Not MultipleFloatBarControl.IsDataSet) _
            OrElse (SingleFloatBarControl1.Visible AndAlso Not SingleFloatBarControl1.IsDataSet) Then
            bEnable = False
        End If
        SetControlEnabledStateInternal(cmpnNextPrev, bEnable)
        SetControlEnabledStateInternal(grpPrevious, bEnable)
        SetControlEnabledStateInternal(grpNext, bEnable)
        SetControlEnabledStateInternal(grpZoomIn, bEnable)
        SetControlEnabledStateInternal(grpZoomOut, bEnable)
        SetControlEnabledStateInternal(cmpnZoom, bEnable)
    End Sub

    Private Sub SetControlEnabledStateInternal(ByVal ctrl As Control, ByVal enabled As Boolean)
        If ctrl.Enabled = enabled Then
            Return
        End If
        ctrl.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Precedence for the title: a matching view's name, then the name of a single selected slave,
    ''' then the manual-selection text. No view with zero slaves also gives the manual text.
    ''' </summary>
    Private Function GetSlaveSelectionHeaderText(ByVal view As ViewInfo, ByVal selectedSlaves As List(Of SlaveSelection)) As String
        If selectedSlaves Is Nothing Then
            Throw New ArgumentNullException("selectedSlaves")
        End If

        If view IsNot Nothing Then
            Return (Translate._T("Laufzeit - %1", view.NameWithoutHotkey))
        Else
            If selectedSlaves.Count() = 1 Then
                Return (Translate._T("Laufzeit - %1", selectedSlaves.Item(0).SlaveName))
            Else
                Return (Translate._T("Laufzeit - Manuelle Auswahl"))
            End If
        End If
    End Function

    ''' <summary>
    ''' Same precedence as the window title, but returns plain names for the report header instead
    ''' of the translated title format.
    ''' </summary>
    Private Function GetSlaveSelectionReportText(ByVal view As ViewInfo, ByVal selectedSlaves As List(Of SlaveSelection)) As String
        If selectedSlaves Is Nothing Then
            Throw New ArgumentNullException("selectedSlaves")
        End If

        If view IsNot Nothing Then
            Return view.NameWithoutHotkey
        Else
            If selectedSlaves.Count() = 1 Then
                Return selectedSlaves.Item(0).SlaveName
            Else
                Return (Translate._T("Manuell"))
            End If
        End If
    End Function

    ''' <summary>
    ''' Asks the service for a view that matches the selected slave ids, preferring the given id.
    ''' The result, which may be Nothing, becomes CurrentView and sets the title.
    ''' </summary>
    Public Sub SetViewName(ByVal preferedViewId As Integer?)
        Dim selectedSlaves = GetSelectedSlaves()
        Dim SelectedSlaveIds = selectedSlaves.Select(Function(qItem) qItem.SlaveId).ToList()

        Dim newView = gService.GetViewWithSlaves(SelectedSlaveIds, preferedViewId)

        Me.CurrentView = newView
        Me.Text = GetSlaveSelectionHeaderText(newView, selectedSlaves)

        ReloadRibbonState()
    End Sub

    Private Sub ReloadRibbonState()
        If gfMain Is Nothing Then
            Return
        End If

        gfMain.ReloadRibbonState()
    End Sub

    Private Sub ResetCalculateValueControls()
        Me.SetControlStatus(True)
    End Sub

    ''' <summary>
    ''' The multi chart returns its own array of images; the single chart path wraps its one image
    ''' in a one-element array.
    ''' </summary>
    Public Function GetImages(ByVal size As Size, ByVal progressInfo As IProgress) As Image() Implements Reporting.ISlaveRuntimeGraphGenerator.GetImages
        If IsMultipleFloatBarActive Then
            Return GetMultipleFloatBarImages(size, progressInfo)
        Else
            Return GetSingleFloatBarImage(size, progressInfo)
        End If

    End Function

    Public Function GetSingleFloatBarImage(ByVal size As Size, ByVal progressInfo As IProgress) As Image()
        Dim getImageFunc = Function()
                               Return SingleFloatBarControl1.GetImage(size)
                           End Function

        Dim img As Image = Nothing
        ' When called from another thread, the single chart is rendered on its own thread through
        ' a blocking Invoke, and the image comes back as Invoke's Object result.
        If SingleFloatBarControl1.InvokeRequired Then
            img = CType(SingleFloatBarControl1.Invoke(getImageFunc), Image)
        Else
            img = SingleFloatBarControl1.GetImage(size)
        End If

        Return {img}

    End Function

    Public Function GetMultipleFloatBarImages(ByVal size As Size, ByVal progressInfo As IProgress) As Image()
        Return MultipleFloatBarControl.GetImages(size)
    End Function

    ''' <summary>
    ''' Acts only when the editor reports a user modification: it cancels the refresh, switches the
    ''' interval box to the manual entry, clears the values and prompts for a refresh.
    ''' </summary>
    Private Sub HandleEditValueChanged(ByVal ctrl As BaseEdit)
        If ctrl.IsModified Then
            CancelRefresh(False)
            SelectManualIntervalComboBoxEntry()
            ResetValues()
            ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.PleaseClickRefreshButton))
        End If
    End Sub

    Private Sub SelectManualIntervalComboBoxEntry()
        ' Both helpers assume the manual entry is the last item in the list; with five items that
        ' is index 4.
        IntervalSelectionComboBox.SelectedIndex = IntervalSelectionComboBox.Properties.Items.Count - 1
    End Sub

    Private Function IsManualIntervalComboBoxEntrySelected() As Boolean
        Return IntervalSelectionComboBox.SelectedIndex = IntervalSelectionComboBox.Properties.Items.Count - 1
    End Function

    ''' <summary>
    ''' Builds the full report argument first and validates it afterwards. No selected slave, or an
    ''' end date before the start date, shows a message and opens no report.
    ''' </summary>
    Public Sub Print()

        Dim argument = New Reporting.SlaveRuntimeDataSourceArgument()
        Dim selectedSlaves = Me.GetSelectedSlaves()
        argument.ViewId = CurrentView?.Id
        argument.SlaveIds = selectedSlaves.Select(Function(qItem) qItem.SlaveId).ToArray()
        argument.StartDate = Me.GetStartDate(True)
        argument.EndDate = Me.GetEndDate(True)
        ' When the shift box is disabled, the report states the apply-all text instead of the
        ' box's current item.
        Dim shiftSelection = Translate._T("Schicht: %1",
            If(ShiftSelectionComboBox.Enabled, ShiftSelectionComboBox.SelectedItem.DisplayText,
                ShiftSelectionComboBoxEntry.ApplyAllEntry.DisplayText))
        argument.ShiftSelectionDisplayText = shiftSelection
        argument.Selection = GetSlaveSelectionReportText(CurrentView, selectedSlaves)
        argument.GraphGenerator = Me
        argument.ShiftFilterInfo = GetShiftFilterForReport()

        If argument.SlaveIds.Count() = 0 Then
            GlobalFunctions.MsgBox(Translate._T("Bitte wählen Sie mindestens einen %slave% aus, bevor Sie einen Report erstellen."), MsgBoxStyle.Exclamation, gsAppTitle)
            Return
        End If

        If argument.EndDate < argument.StartDate Then
            GlobalFunctions.MsgBox(Translate._T("Ungültiger Zeitraum ausgewählt. Das 'von Datum' muss vor dem 'bis Datum' liegen!"), MsgBoxStyle.Exclamation, gsAppTitle)
            Return
        End If

        Dim reportCategoryType = GetType(ISlaveRuntimeReport)
        Reporting.Util.ShowReport(reportCategoryType, argument, Me)

    End Sub

    ''' <summary>
    ''' Entries are compared by reference against the shared special entries. Only a real shift
    ''' entry gives ResolveSingle with its ShiftId, apply-none gives DoeNotResolve, and no selection
    ''' or any other special entry falls back to ResolveAll.
    ''' </summary>
    Private Function GetShiftFilterForReport() As Object
        Dim result As New ResolveSlaveShiftOptions()

        If ShiftSelectionComboBox.SelectedItem Is Nothing Then
            result.ResolveMode = ShiftResolveMode.ResolveAll
        ElseIf ShiftSelectionComboBox.SelectedItem Is ShiftSelectionComboBoxEntry.ApplyAllEntry Then
            result.ResolveMode = ShiftResolveMode.ResolveAll
        ElseIf ShiftSelectionComboBox.SelectedItem Is ShiftSelectionComboBoxEntry.ApplyNoneEntry Then
            result.ResolveMode = ShiftResolveMode.DoeNotResolve
        ElseIf ShiftSelectionComboBox.SelectedItem Is ShiftSelectionComboBoxEntry.SeparatorEntry Then
            result.ResolveMode = ShiftResolveMode.ResolveAll
        ElseIf ShiftSelectionComboBox.SelectedItem Is ShiftSelectionComboBoxEntry.NoneExistingEntry Then
            result.ResolveMode = ShiftResolveMode.ResolveAll
        ElseIf ShiftSelectionComboBox.SelectedItem Is ShiftSelectionComboBoxEntry.DisabledEntry Then
            result.ResolveMode = ShiftResolveMode.ResolveAll
        Else
            result.ResolveMode = ShiftResolveMode.ResolveSingle

            Dim selectedItem = CType(ShiftSelectionComboBox.SelectedItem, ShiftSelectionComboBoxEntry)

            result.ShiftId = selectedItem.ShiftInfo.ShiftId
        End If

        Return result
    End Function

    ''' <summary>
    ''' Ends a refresh of the multi chart. Only when the database and service are connected and the
    ''' chart is visible does it enable the inputs again and hide the panel.
    ''' </summary>
    Private Sub MultipleFloatBarControl_PaintingIsFinished()
        If IsDbAndServiceConnected() = False Then
            Exit Sub
        End If

        If Not MultipleFloatBarControl.Visible Then
            Exit Sub
        End If

        ResetCalculateValueControls()
        HideStatusPanel()
    End Sub

    ''' <summary>
    ''' Clears every tick, selects the given slave, rebinds the grid and then shows the single chart
    ''' with fresh data, so the multi view becomes a one-slave view.
    ''' </summary>
    Private Sub MultipleFloatBarControl_SwitchToSingleSlaveView(slaveId As Integer)
        Dim dataSource As List(Of SlaveSelection) = CType(grdSlaves.DataSource, List(Of SlaveSelection))

        For i As Integer = 0 To dataSource.Count() - 1
            dataSource(i).Selected = False
        Next

        SelectSlaveId(slaveId, False)

        UpdateGridSlavesDataSource(False)

        ShowSingleFloatBar(True)
    End Sub

    Private Sub frmSlaveRuntime_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Set first so that progress calls still arriving from the worker return at once.
            ' After that the running calculation is cancelled.
            mbClosing = True
            AutoRefreshHandler.AutoRefreshAllowed = False
            mCancelTokenSource?.Cancel()

            gfMain.SetStatus("")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A user change is handled like an edit: cancel, recompute dates, reset and prompt. A change
    ''' made by code only recomputes the date and time fields.
    ''' </summary>
    Private Sub IntervalSelectionComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IntervalSelectionComboBox.SelectedIndexChanged
        If Me.IntervalSelectionComboBox.IsModified Then
            CancelRefresh(False)
            SetDateTimeValues(False)
            ResetValues()
            ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.PleaseClickRefreshButton))
        Else
            SetDateTimeValues(False)
        End If
    End Sub

    Private Sub IntervalStartTimeEdit_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IntervalStartTimeEdit.EditValueChanged
        HandleEditValueChanged(IntervalStartTimeEdit)
    End Sub

    Private Sub IntervalEndTimeEdit_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IntervalEndTimeEdit.EditValueChanged
        HandleEditValueChanged(IntervalEndTimeEdit)
    End Sub

    Private Sub frmSlaveRuntime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' IsLoading stays True while the saved settings are applied and is reset in Finally
            ' even if loading fails.
            IsLoading = True
            Configuration.LoadWindowPos(Me)

            ' The auto-refresh flag is written only when it differs from the saved setting.
            If Me.RefreshUserControl.AutoRefreshEnabled <> Configuration.SlaveRuntime.AutoRefreshEnabled Then
                Me.RefreshUserControl.AutoRefreshEnabled = Configuration.SlaveRuntime.AutoRefreshEnabled
            End If

            ShowOrderTargetAmount = Configuration.SlaveRuntime.ShowOrderTargetAmountLine
            ShowOrderTargetProgressLine = Configuration.SlaveRuntime.ShowOrderTargetProgressLine
            ShowNonWorkingTimeMarks = Configuration.SlaveRuntime.ShowNonWorkingTimeMarks
            ShowOrderAutoEndTime = Configuration.SlaveRuntime.ShowOrderAutoEndTime
            ShowShiftNames = Configuration.SlaveRuntime.ShowShiftNames
            ShowShiftTargetProgressLine = Configuration.SlaveRuntime.ShowShiftTargetProgressLine
        Catch ex As Exception
            Throw
        Finally
            Me.IsLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Marks the next check state change as coming from the user, not from the values written by
    ''' UpdateSelectSlavesCheckState.
    ''' </summary>
    Private Sub SelectAllSlavesCheckBox_Click(sender As Object, e As EventArgs) Handles SelectAllSlavesCheckBox.Click
        IsSelectAllSlavesCheckBoxClicked = True
    End Sub

    Private Sub SelectAllSlavesCheckBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles SelectAllSlavesCheckBox.KeyPress
        IsSelectAllSlavesCheckBoxKeyPress = True
    End Sub

    Private Sub chkSlave_CheckedChanged(sender As Object, e As EventArgs) Handles chkSlave.CheckedChanged
        UpdateSelectSlavesCheckState(True)
    End Sub

    Private Sub chkSlave_EditValueChanged(sender As Object, e As EventArgs) Handles chkSlave.EditValueChanged
        ' Posting the editor pushes the tick into the bound row right away, so the Selected flags
        ' read from the data source match what the grid shows.
        viewSlaves.PostEditor()
    End Sub

    ''' <summary>
    ''' A user click that lands on Indeterminate is turned into Unchecked, which clears every row.
    ''' An Indeterminate state written by code exits early so a partial selection is kept. A Checked
    ''' or Unchecked state, from either source, is applied to all rows.
    ''' </summary>
    Private Sub SelectAllSlavesCheckBox_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllSlavesCheckBox.CheckStateChanged
        Dim dataSource As List(Of SlaveSelection) = CType(grdSlaves.DataSource, List(Of SlaveSelection))

        If IsSelectAllSlavesCheckBoxClicked OrElse IsSelectAllSlavesCheckBoxKeyPress Then
            If SelectAllSlavesCheckBox.CheckState = CheckState.Indeterminate Then
                SelectAllSlavesCheckBox.CheckState = CheckState.Unchecked
            End If
            IsSelectAllSlavesCheckBoxClicked = False
            IsSelectAllSlavesCheckBoxKeyPress = False
        ElseIf SelectAllSlavesCheckBox.CheckState = CheckState.Indeterminate Then
            Exit Sub
        End If

        For i As Integer = 0 To dataSource.Count - 1
            dataSource(i).Selected = SelectAllSlavesCheckBox.Checked
        Next

        ' With all rows ticked, one row shows the single chart and more show the multi chart, both
        ' without reloading. Anything else clears the values.
        If SelectAllSlavesCheckBox.CheckState = CheckState.Checked Then
            If dataSource.Count = 1 Then
                ShowSingleFloatBar(False)
            Else
                ShowMultipleFloatBar(False)
            End If
        Else
            ResetValues()
        End If

        Me.UpdateGridSlavesDataSource(True)
    End Sub

    ''' <summary>
    ''' A running calculation shows the loading panel and no result shows the refresh prompt.
    ''' Otherwise the chart kind is restored from the last result; the multi chart wins if both are
    ''' set, and a recorded exception puts the error panel over it.
    ''' </summary>
    Private Sub frmSlaveRuntime_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        If mCancelTokenSource IsNot Nothing Then
            ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.LoadingVisibleSlaves))
        ElseIf mLastCalculationResult Is Nothing Then
            ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.PleaseClickRefreshButton))
        Else
            If mLastCalculationResult.SingleFloatBarResult IsNot Nothing Then
                SingleFloatBarControl1.Visible = True
                MultipleFloatBarControl.Visible = False
            End If

            If mLastCalculationResult.MultipleFloatBarResult IsNot Nothing Then
                SingleFloatBarControl1.Visible = False
                MultipleFloatBarControl.Visible = True
            End If

            If mLastCalculationResult.ThrownException IsNot Nothing Then
                ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.CalculationError))
            End If
        End If
    End Sub

End Class
