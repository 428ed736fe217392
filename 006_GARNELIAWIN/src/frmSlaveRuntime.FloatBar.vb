' Wires the slave runtime form's float bar charts to the rest of the form. It builds calculation
' and display options from the shift combo, the slave grid and the settings checkboxes, then
' pushes a CalculationsResult into the single and multiple float bar controls. Callbacks raised by
' the single float bar (show order, select a range, create, edit or delete comments) are moved
' onto the UI thread with Invoke before they touch controls or the database. Navigation and zoom
' buttons derive a new interval from the current start and end dates and pass it to
' SetCustomTimeRange. Resize and close handlers switch AutoRefreshHandler.AutoRefreshAllowed and
' save settings. The last rendered result is kept in mLastCalculationResult, so the charts can be
' redrawn with new display options without a new calculation.
Imports System.Threading

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid

Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.Modules.SlaveRuntime
Imports GARNELIA.WIN.Modules.SlaveRuntime.SingleFloatBar

Partial Public Class frmSlaveRuntime
    Inherits Form

    'Dieses flag wird an Stellen, die die btnCancelCalcValues.Click handle verwenden unabhängig von deren Sichtbarkeit gesetzt


#Region "Single FloatBar control related"

    ''' <summary>
    ''' Decides whether an exception counts as "soft" by looking up its runtime type in
    ''' SoftExceptionTypes. A subclass of a listed type only matches if the subclass itself is
    ''' listed.
    ''' </summary>
    Private Function IsSoftException(exceptionThrown As Exception) As Boolean

        ' A null argument is a caller error here, so it throws instead of answering False.
        If exceptionThrown Is Nothing Then
            Throw New ArgumentNullException("exceptionThrown")
        End If

        Return SoftExceptionTypes.Contains(exceptionThrown.GetType)

    End Function

#Region "klass: ziwschenergebnis"
    ''' <summary>
    ''' Carries the output of one calculation run: the single-bar view info, the multi-bar result
    ''' and any exception thrown. RefreshAction_UpdateUI treats an instance whose two results are
    ''' both Nothing as nothing to show.
    ''' </summary>
    Private Class CalculationsResult
        Public Property SingleFloatBarResult As ISingleFloatBarViewInfo
        Public Property MultipleFloatBarResult As SlaveRuntimeResult
        Public Property ThrownException As Exception

        Public Sub New(singleFloatBarResult As ISingleFloatBarViewInfo, multipleFloatBarResult As SlaveRuntimeResult, thrownException As Exception)
            Me.SingleFloatBarResult = singleFloatBarResult
            Me.MultipleFloatBarResult = multipleFloatBarResult
            Me.ThrownException = thrownException
        End Sub

    End Class
#End Region

#Region "helper functions"

    ''' <remarks>
    ''' Hier werden die optionen für die neuen werte einmalig aus den GUI elementen erstellt.
    ''' Somit werden alle Abhängigkeiten genau IN einer Funktion (oder child-func) angezeigt, anstatt tief hin und tief rück
    ''' und es müssen keine "updateOrderOptions" daherfunktionen und datenfelder angelegt oder geprüft werden.
    ''' </remarks>
    Private Function GetCalculationsOptions() As CalculationsOptions
        ' The shift combo decides the resolve mode. When the combo is disabled, nothing is
        ' selected, or the "apply all" entry is selected, every shift is resolved. The "apply
        ' none" entry turns resolving off. Any other entry resolves that single shift.
        Dim result As CalculationsOptions
        Dim shiftSelectionEntry As ShiftSelectionComboBoxEntry

        result = New CalculationsOptions

        shiftSelectionEntry = Nothing
        ' The start date, end date and slave selection are read fresh from the controls on every
        ' call, so the options always match what the user currently sees.
        result.StartDate = GetStartDate(True)
        result.EndDate = GetEndDate(True)
        result.SelectedSlaves = GetSelectedSlaves()


        ' A disabled combo leaves shiftSelectionEntry as Nothing, which the next branch maps to
        ' ResolveAll.
        If ShiftSelectionComboBox.Enabled Then
            shiftSelectionEntry = GetSelectedShiftSelectionComboBoxEntry()
        End If


        If shiftSelectionEntry Is Nothing OrElse ReferenceEquals(shiftSelectionEntry, ShiftSelectionComboBoxEntry.ApplyAllEntry) Then
            result.SlaveShiftResolveMode = ShiftResolveMode.ResolveAll
        ElseIf ReferenceEquals(shiftSelectionEntry, ShiftSelectionComboBoxEntry.ApplyNoneEntry) Then
            result.SlaveShiftResolveMode = ShiftResolveMode.DoeNotResolve
        Else
            result.SlaveShiftResolveMode = ShiftResolveMode.ResolveSingle
            ' ShiftId is read from the combo's SelectedItem. It becomes Nothing when that entry
            ' has no ShiftInfo, because of the null-conditional operator.
            result.ShiftId = CType(ShiftSelectionComboBox.SelectedItem, ShiftSelectionComboBoxEntry).ShiftInfo?.ShiftId
        End If

        Return result

    End Function

    ''' <summary>
    ''' Returns Nothing both when nothing is selected and when the selected item is not a
    ''' ShiftSelectionComboBoxEntry, since TryCast yields Nothing instead of throwing.
    ''' </summary>
    Private Function GetSelectedShiftSelectionComboBoxEntry() As ShiftSelectionComboBoxEntry
        If ShiftSelectionComboBox.SelectedItem Is Nothing Then
            Return Nothing
        End If
        Return TryCast(ShiftSelectionComboBox.SelectedItem, ShiftSelectionComboBoxEntry)
    End Function

    ''' <summary>
    ''' True when the chart is tied to actual shift times: either the "apply all" entry is selected,
    ''' or an entry carrying a real ShiftId is selected. An empty selection gives False here, even
    ''' though GetCalculationsOptions treats it as ResolveAll.
    ''' </summary>
    Private Function IsSelectedShiftEntryRelatedToShiftTimes() As Boolean
        Dim selectedEntry As ShiftSelectionComboBoxEntry
        Dim isSelectedShiftApplyCurrentShift As Boolean
        Dim isSelectedShiftEntryAnySpecificShift As Boolean

        selectedEntry = GetSelectedShiftSelectionComboBoxEntry()
        If selectedEntry IsNot Nothing Then
            isSelectedShiftApplyCurrentShift = ReferenceEquals(selectedEntry, ShiftSelectionComboBoxEntry.ApplyAllEntry)
            isSelectedShiftEntryAnySpecificShift = selectedEntry.ShiftInfo?.ShiftId IsNot Nothing
            Return isSelectedShiftApplyCurrentShift OrElse isSelectedShiftEntryAnySpecificShift
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Asks the service only when exactly one slave is selected. With zero or several selected
    ''' slaves the answer is False, so the historical-shift exception never widens the shift-related
    ''' options for a multi-selection.
    ''' </summary>
    Private Function CheckSlaveHasOnlyHistoricalShiftAssignments() As Boolean
        Dim selectedSlaves As List(Of SlaveSelection)
        selectedSlaves = GetSelectedSlaves()
        If selectedSlaves IsNot Nothing AndAlso selectedSlaves.Count = 1 Then
            Return gService.GetSlaveHasOnlyHistoricalShiftAssignmentsInfo(selectedSlaves.ElementAt(0).SlaveId)
        End If
        Return False
    End Function

    ''' <summary>
    ''' The Show* flags are copied as they are. Non-working time marks and shift names are also
    ''' gated by the same shift-time test that EnableDisplayOptionsRelatedToDisplayModeAndShift uses
    ''' to enable their checkboxes.
    ''' </summary>
    Private Function GetDisplayOptions() As FloatBarDisplayOptions
        'Displayoption-Checkboxen (im Tab "Einstellungen" auf dieser Form) ------------
        Dim result As FloatBarDisplayOptions
        Dim isShiftEntryRelatedToShiftTimes As Boolean
        Dim slaveHasOnlyHistoricalShiftAssignments As Boolean
        Dim showNonWorkingTimeMarksBase As Boolean

        result = New FloatBarDisplayOptions

        slaveHasOnlyHistoricalShiftAssignments = CheckSlaveHasOnlyHistoricalShiftAssignments()
        isShiftEntryRelatedToShiftTimes = IsSelectedShiftEntryRelatedToShiftTimes()

        ' The bitwise And tests whether DisplayMode contains the State flag. Shift marks
        ' and names are only possible when that flag is set and the selected shift entry (or
        ' historical-only assignment) ties the chart to shift times.
        showNonWorkingTimeMarksBase = DisplayMode And SingleFloatBarDisplayMode.State AndAlso
            (isShiftEntryRelatedToShiftTimes OrElse slaveHasOnlyHistoricalShiftAssignments)

        result.ShowOrderAutoEndTime = ShowOrderAutoEndTime
        result.ShowOrderTargetAmount = ShowOrderTargetAmount
        result.ShowOrderTargetProgressLine = ShowOrderTargetProgressLine
        result.ShowShiftTargetProgressLine = ShowShiftTargetProgressLine

        ' The order row is only shown when the single selected slave is a PerformanceSlave.
        result.ShowOrderRow = Me.IsSingleSelectedSlaveFromType(DeviceTypeEnum.PerformanceSlave)
        result.ShowNonWorkingTimeMarks = showNonWorkingTimeMarksBase AndAlso ShowNonWorkingTimeMarks
        result.ShowShiftNames = showNonWorkingTimeMarksBase AndAlso ShowShiftNames

        Return result
    End Function
#End Region

#End Region

#Region "ISlaveRuntimeGraphGenerator"

    ''' <summary>
    ''' Passing Nothing redraws mLastCalculationResult, for example after a display option changed.
    ''' A non-null argument is stored as the new last result only after it has been rendered.
    ''' Cancellation is checked after the single bar is set and again at the end. The resulting
    ''' OperationCanceledException propagates to the caller, through Invoke when it was called off
    ''' the UI thread.
    ''' </summary>
    Private Sub RefreshAction_UpdateUI(calculations As CalculationsResult, cancel As CancellationToken)
        Dim displayOptions As FloatBarDisplayOptions
        Dim calculationsItem As CalculationsResult

        ' Falls back to the last stored result, so an early exit happens only when neither a new
        ' nor a previous result has anything to draw.
        calculationsItem = If(calculations, mLastCalculationResult)

        If calculationsItem Is Nothing OrElse (calculationsItem.MultipleFloatBarResult Is Nothing AndAlso calculationsItem.SingleFloatBarResult Is Nothing) Then
            Exit Sub
        End If

        ' Calls from a worker thread re-enter on the UI thread. The resolved calculationsItem is
        ' passed along, so the fallback is not evaluated twice.
        If Me.InvokeRequired Then
            Me.Invoke(Sub() RefreshAction_UpdateUI(calculationsItem, cancel))
        Else
            displayOptions = GetDisplayOptions()

            'Singlebar
            SingleFloatBarControl1.SetViewInfo(calculationsItem.SingleFloatBarResult, cancel)
            ' Stops before display options, the multi bar and the visibility changes are applied
            ' when cancellation was requested during SetViewInfo.
            cancel.ThrowIfCancellationRequested()

            SingleFloatBarControl1.SetDisplayOptions(displayOptions)


            'Multibar 
            'Achtung: die DisplayOption "DisplayMode" wird beim Multibar bisher nicht verwendet!
            MultipleFloatBarControl.SetDataSource(calculationsItem.MultipleFloatBarResult, Nothing)

            'GUI prepare:
            SingleFloatBarControl1.Visible = calculationsItem.SingleFloatBarResult IsNot Nothing
            ' Each chart is shown only when its own result exists, so one calculation can show
            ' either bar or both.
            MultipleFloatBarControl.Visible = calculationsItem.MultipleFloatBarResult IsNot Nothing

            ' Wieder alle Alten werte reseten:
            Me.ResetCalculateValueControls()

            ' mLastCalculationResult is only replaced after a successful render of new data. A
            ' redraw of the stored result leaves it unchanged.
            If calculations IsNot Nothing Then
                mLastCalculationResult = calculations
            End If

            ' The status panel is hidden only once both charts have been updated.
            Me.HideStatusPanel()

            cancel.ThrowIfCancellationRequested()

        End If
    End Sub

    ''' <summary>
    ''' Opens the clicked order on the main form, on the UI thread.
    ''' </summary>
    Private Sub SingleFloatBar_ShowOrder(options As ShowOrderOptions)

        If Me.InvokeRequired Then
            Me.Invoke(Sub() SingleFloatBar_ShowOrder(options))
        Else
            gfMain.ShowOrder(options.OrderId)
        End If
    End Sub

    ''' <summary>
    ''' Refuses to add a state comment when another marker for the slave overlaps the range. The SQL
    ''' counts markers that start before the new end and end after the new start. For example, an
    ''' existing marker from 10:00 to 11:00 blocks a new range from 10:30 to 12:00, but not one from
    ''' 11:00 to 12:00. The parameters are passed in slaveId, EndDate, StartDate order to match the
    ''' placeholders.
    ''' </summary>
    Private Sub SingleFloatBar_CreateCommentForState(options As CreateCommentForStateOptions)

        If Me.InvokeRequired Then
            Me.Invoke(Sub() SingleFloatBar_CreateCommentForState(options))
        Else
            If gDB.GetSqlResult(Translate._C("SELECT COUNT(*) FROM [slaveStateMarker] WHERE [slaveId]=? AND [datStart]<? AND [datEnd]>?"), 0, options.SlaveId, ToolBox.SqlFormatDateTime(options.TimeRange.EndDate), ToolBox.SqlFormatDateTime(options.TimeRange.StartDate)) > 0 Then
                MsgBox(Translate._T("In dem angegebenen Zeitraum existiert bereits ein anderer Kommentar."), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, gsAppTitle)
            Else
                Me.CreateMarkerInRange(options.SlaveId, options.StateName, options.TimeRange.StartDate, options.TimeRange.EndDate)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Zooms the form to the range dragged on the chart, widened to at least three minutes. For
    ''' example, 10:00 to 10:01 becomes 09:58 to 10:01: the end stays and the start moves back.
    ''' </summary>
    Private Sub SingleFloatBar_SelectTimeRange(options As ITimeRange)


        Dim minValue As DateTime
        Dim maxValue As DateTime

        If Me.InvokeRequired Then
            Me.Invoke(Sub() SingleFloatBar_SelectTimeRange(options))
        Else

            minValue = options.StartDate
            maxValue = options.EndDate
            ' Three minutes is the same lower bound on the interval width that grpZoomIn enforces.
            If maxValue.Subtract(minValue).TotalMinutes < 3 Then
                minValue = maxValue.AddMinutes(-3)
            End If

            Me.SetCustomTimeRange("", minValue, maxValue)

        End If
    End Sub

    ''' <summary>
    ''' Deletes a comment only after the user confirms, then reloads the data so the marker
    ''' disappears from the chart.
    ''' </summary>
    Private Sub SingleFloatBar_DeleteComment(options As DeleteCommentOptions)

        If Me.InvokeRequired Then
            Me.Invoke(Sub() SingleFloatBar_DeleteComment(options))
        Else
            If MsgBox(Translate._T("Möchten Sie den Kommentar wirklich löschen?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsAppTitle) = MsgBoxResult.No Then Return
            gDB.Execute(Translate._C("DELETE FROM [slaveStateMarker] WHERE [id]=?"), options.CommentId)
            Me.RefreshData()
        End If

    End Sub

    ''' <summary>
    ''' Reloads only when the edit dialog reports that the marker was changed.
    ''' </summary>
    Private Sub SingleFloatBar_EditComment(options As EditCommentOptions)

        If Me.InvokeRequired Then
            Me.Invoke(Sub() SingleFloatBar_EditComment(options))
        Else
            Dim oForm As New frmSlaveStateMarker
            If oForm.EditMarker(options.CommentId, Me) Then RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Creates a marker with an empty state name. Unlike SingleFloatBar_CreateCommentForState, no
    ''' overlap query is run before CreateMarkerInRange.
    ''' </summary>
    Private Sub SingleFloatBar_CreateComment(options As CreateCommentOptions)

        If Me.InvokeRequired Then
            Me.Invoke(Sub() SingleFloatBar_CreateComment(options))
        Else
            CreateMarkerInRange(options.SlaveId, String.Empty, options.TimeRange.StartDate, options.TimeRange.EndDate)
        End If

    End Sub

#End Region

#Region "Calcvalueguicontrols"

    ''' <summary>
    ''' Sets mbIsThreadCancelled before CancelRefresh, then shows the Cancelled status and clears
    ''' the calculated-value controls.
    ''' </summary>
    Private Sub btnCancelCalcValues_Click(sender As Object, e As EventArgs) Handles btnCancelCalcValues.Click
        Log.Info(Translate._C("CancelButton (Laufzeitmodul Werte berechnen) wurde geklickt."))

        mbIsThreadCancelled = True
        Me.CancelRefresh(True)
        Me.ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.Cancelled))
        Me.ResetCalculateValueControls()

    End Sub

#End Region

    ''' <summary>
    ''' A left click makes the clicked slave the only selected one and reloads. Nothing happens when
    ''' that slave is already the sole selection, which avoids a needless refresh.
    ''' </summary>
    Private Sub viewSlaves_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles viewSlaves.RowCellClick
        If CType(e, MouseEventArgs).Button = System.Windows.Forms.MouseButtons.Left Then

            'anklickte slave bestimmen
            Dim lstSlaves As List(Of SlaveSelection)
            lstSlaves = CType(Me.grdSlaves.DataSource, List(Of SlaveSelection))
            Dim clickedSlave = TryCast(viewSlaves.GetRow(e.RowHandle), SlaveSelection)

            'Die anklickte slave zu der selektierten machen:
            If lstSlaves.LongCount(Function(x) x.Selected) = 1 AndAlso lstSlaves.LongCount(Function(qItem) qItem.Selected AndAlso qItem.SlaveId = clickedSlave.SlaveId) = 1 Then
                'Do NOTHING: Bereits auf angeklickter Slave selected
            Else
                ' Every selection flag is cleared first, so SelectSlaveId leaves exactly one slave
                ' selected.
                For i As Integer = 0 To lstSlaves.Count - 1
                    lstSlaves(i).Selected = False
                Next

                Me.SelectSlaveId(clickedSlave.SlaveId, False)
                Me.ResetValues()
                Me.RefreshData()
            End If
        End If

    End Sub

#Region "IntervalBoxes"

    ''' <summary>
    ''' Both interval editors share HandleEditValueChanged, which receives the control that changed.
    ''' </summary>
    Private Sub IntervalStartDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles IntervalStartDateEdit.EditValueChanged
        Me.HandleEditValueChanged(IntervalStartDateEdit)
    End Sub

    Private Sub IntervalEndDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles IntervalEndDateEdit.EditValueChanged
        Me.HandleEditValueChanged(IntervalEndDateEdit)
    End Sub

#End Region

#Region "ZoomButtons"

    ''' <summary>
    ''' Shifts the window back by 20% of its width and keeps the width. For example, 10:00 to 12:00
    ''' has diff = 2 h, which gives 09:36 to 11:36. Dates are handled as OLE Automation day
    ''' fractions, so diff is in days.
    ''' </summary>
    Private Sub grpPrevious_Click(sender As Object, e As EventArgs) Handles grpPrevious.Click

        Dim from As DateTime, too As DateTime
        from = GetStartDate(False)

        Dim diff As Double
        diff = GetEndDate(False).ToOADate - from.ToOADate

        from = DateTime.FromOADate(from.ToOADate - 0.2 * diff)
        ' The start is clamped first and the end is recomputed from it, so near MinValue the
        ' window keeps its width instead of shrinking.
        If from < IntervalStartDateEdit.Properties.MinValue Then
            from = IntervalStartDateEdit.Properties.MinValue
        End If

        too = DateTime.FromOADate(from.ToOADate + diff)
        If too > IntervalEndDateEdit.Properties.MaxValue Then
            too = IntervalEndDateEdit.Properties.MaxValue
        End If

        Me.SetCustomTimeRange(from, too)

    End Sub

    ''' <summary>
    ''' Shifts the window forward by 20% of its width. For example, 10:00 to 12:00 becomes 10:24 to
    ''' 12:24. When the end passes MaxValue it is clamped and the start is pulled back by diff, so
    ''' the width is kept. The start is clamped again only if that makes it fall before MinValue.
    ''' </summary>
    Private Sub grpNext_Click(sender As Object, e As EventArgs) Handles grpNext.Click
        Dim from As DateTime, too As DateTime
        from = GetStartDate(False)

        Dim diff As Double
        diff = GetEndDate(False).ToOADate - from.ToOADate

        from = DateTime.FromOADate(from.ToOADate + 0.2 * diff)
        too = DateTime.FromOADate(from.ToOADate + diff)
        If too > IntervalEndDateEdit.Properties.MaxValue Then
            too = IntervalEndDateEdit.Properties.MaxValue
        End If

        from = DateTime.FromOADate(too.ToOADate - diff)
        If from < IntervalStartDateEdit.Properties.MinValue Then
            from = IntervalStartDateEdit.Properties.MinValue
        End If

        Me.SetCustomTimeRange(from, too)

    End Sub

    ''' <summary>
    ''' Doubles the width around the same centre. For example, 10:00 to 12:00 becomes 09:00 to
    ''' 13:00. The two edges are clamped on their own, so near a limit the result is narrower than
    ''' double.
    ''' </summary>
    Private Sub grpZoomOut_Click(sender As Object, e As EventArgs) Handles grpZoomOut.Click

        Dim from As DateTime, too As DateTime
        from = GetStartDate(False)

        Dim diff As Double
        diff = GetEndDate(False).ToOADate - from.ToOADate

        from = DateTime.FromOADate(from.ToOADate - 0.5 * diff)
        diff *= 2
        too = DateTime.FromOADate(from.ToOADate + diff)

        If from < IntervalStartDateEdit.Properties.MinValue Then
            from = IntervalStartDateEdit.Properties.MinValue
        End If

        If too > IntervalEndDateEdit.Properties.MaxValue Then
            too = IntervalEndDateEdit.Properties.MaxValue
        End If

        Me.SetCustomTimeRange(from, too)

    End Sub

    ''' <summary>
    ''' Halves the width around the same centre. For example, 10:00 to 12:00 gives diff = 1 h, which
    ''' becomes 10:30 to 11:30.
    ''' </summary>
    Private Sub grpZoomIn_Click(sender As Object, e As EventArgs) Handles grpZoomIn.Click
        Dim from As DateTime, too As DateTime
        from = GetStartDate(False)

        Dim diff As Double
        diff = GetEndDate(False).ToOADate - from.ToOADate

        diff *= 0.5

        'Thresholdprüfung: minimum 3 min!
        If diff <= (3 / 24 / 60) Then
            ' 3/24/60 is three minutes in days. A window of six minutes or less therefore does not
            ' zoom in any further.
            Exit Sub
        End If


        from = DateTime.FromOADate(from.ToOADate + 0.5 * diff)
        too = DateTime.FromOADate(from.ToOADate + diff)

        If from < IntervalStartDateEdit.Properties.MinValue Then
            from = IntervalStartDateEdit.Properties.MinValue
        End If

        If too > IntervalEndDateEdit.Properties.MaxValue Then
            too = IntervalEndDateEdit.Properties.MaxValue
        End If

        Me.SetCustomTimeRange(from, too)

    End Sub

#End Region

#Region "FormEvents"

    ''' <summary>
    ''' True only between ResizeBegin and ResizeEnd, that is, while the user drags the window
    ''' border.
    ''' </summary>
    Private mIsUserResizing As Boolean

    ''' <summary>
    ''' Auto refresh is paused during a drag resize, so each intermediate size does not trigger a
    ''' reload.
    ''' </summary>
    Private Sub frmSlaveRuntime_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        mIsUserResizing = True
        AutoRefreshHandler.AutoRefreshAllowed = False
    End Sub

    Private Sub frmSlaveRuntime_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        mIsUserResizing = False
        AutoRefreshHandler.AutoRefreshAllowed = True
    End Sub

    ''' <summary>
    ''' SizeChanged also fires for maximize, restore and minimize, which raise no
    ''' ResizeBegin/ResizeEnd. Minimizing suspends auto refresh and restoring turns it back on,
    ''' unless a drag resize is still in progress.
    ''' </summary>
    Private Sub frmSlaveRuntime_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        AutoRefreshHandler.AutoRefreshAllowed = (Not mIsUserResizing AndAlso Me.WindowState <> FormWindowState.Minimized)
    End Sub

#End Region

    ''' <summary>
    ''' The separator entry is display-only. Cancelling the change keeps it from ever becoming the
    ''' selected value.
    ''' </summary>
    Private Sub ShiftSelectionCombo_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles ShiftSelectionComboBox.EditValueChanging

        If e.NewValue IsNot Nothing AndAlso ReferenceEquals(e.NewValue, ShiftSelectionComboBoxEntry.SeparatorEntry) Then
            'prevent selection:
            CType(e, System.ComponentModel.CancelEventArgs).Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Draws the separator as a black horizontal line through the middle of the item, 2 px in from
    ''' each side. Handled = True suppresses the default text drawing. All other items are drawn
    ''' normally.
    ''' </summary>
    Public Sub ShiftSelectionCombo_DrawItem(sender As Object, e As ListBoxDrawItemEventArgs) Handles ShiftSelectionComboBox.DrawItem
        If ReferenceEquals(e.Item, ShiftSelectionComboBoxEntry.SeparatorEntry) Then
            e.Graphics.DrawLine(System.Drawing.Pens.Black, e.Bounds.X + 2, e.Bounds.Y + CInt(e.Bounds.Height / 2), e.Bounds.X + e.Bounds.Width - 2, e.Bounds.Y + CInt(e.Bounds.Height / 2))
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The checkbox enablement is always updated. Only a change made by the user (IsModified)
    ''' cancels the running refresh, clears values and shows the Cancelled status.
    ''' </summary>
    Private Sub ShiftSelectionComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ShiftSelectionComboBox.SelectedIndexChanged

        Dim shiftSelectionCombo As ComboBoxEdit

        shiftSelectionCombo = TryCast(sender, ComboBoxEdit)
        If shiftSelectionCombo Is Nothing Then
            Exit Sub
        End If

        EnableDisplayOptionsRelatedToDisplayModeAndShift()

        If shiftSelectionCombo.IsModified Then
            Me.CancelRefresh(False)
            Me.ResetValues()
            Me.ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.Cancelled))
        End If

    End Sub

    ''' <summary>
    ''' The checkboxes are enabled only when DisplayMode equals State or Combined exactly. Shift
    ''' names and non-working time marks also need a shift-time selection or a slave with only
    ''' historical shift assignments, the same test GetDisplayOptions uses to force these options
    ''' off.
    ''' </summary>
    Private Sub EnableDisplayOptionsRelatedToDisplayModeAndShift()

        Dim enableDisplayOptionsRelatedToDisplayMode As Boolean
        Dim slaveHasOnlyHistoricalShiftAssignments As Boolean
        Dim isSelectedShiftApplyCurrentShift As Boolean

        enableDisplayOptionsRelatedToDisplayMode = False
        slaveHasOnlyHistoricalShiftAssignments = CheckSlaveHasOnlyHistoricalShiftAssignments()
        isSelectedShiftApplyCurrentShift = IsSelectedShiftEntryRelatedToShiftTimes()

        If DisplayMode = SingleFloatBarDisplayMode.State OrElse DisplayMode = SingleFloatBarDisplayMode.Combined Then
            enableDisplayOptionsRelatedToDisplayMode = True
        End If

        EnableOrderTargetAmount = enableDisplayOptionsRelatedToDisplayMode
        EnableOrderTargetProgressLine = enableDisplayOptionsRelatedToDisplayMode
        EnableShiftTargetProgressLine = enableDisplayOptionsRelatedToDisplayMode
        EnableOrderAutoEndTime = enableDisplayOptionsRelatedToDisplayMode
        EnableShiftNames = enableDisplayOptionsRelatedToDisplayMode And (isSelectedShiftApplyCurrentShift OrElse slaveHasOnlyHistoricalShiftAssignments)
        EnableNonWorkingTimeMarks = enableDisplayOptionsRelatedToDisplayMode And (isSelectedShiftApplyCurrentShift OrElse slaveHasOnlyHistoricalShiftAssignments)

    End Sub

    ''' <summary>
    ''' Auto refresh is disabled before the teardown starts, so no refresh begins while the form
    ''' unsubscribes from events and saves its settings.
    ''' </summary>
    Private Sub frmSlaveRuntime_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        AutoRefreshHandler.AutoRefreshAllowed = False
        Try
            IsFormClosed = True

            gEventService.Unsubscribe(New ViewChangedEvent(AddressOf ViewChangedEvent))

            ' The window position and display checkboxes are saved only when this is the sole
            ' runtime window. The auto refresh interval is saved on every close.
            If gfMain.SlaveRuntimeWindowCount = 1 Then
                Configuration.SaveWindowPos(Me)
                Configuration.SlaveRuntime.AutoRefreshEnabled = Me.RefreshUserControl.AutoRefreshEnabled
                Configuration.SlaveRuntime.ShowOrderTargetAmountLine = ShowOrderTargetAmount
                Configuration.SlaveRuntime.ShowOrderTargetProgressLine = ShowOrderTargetProgressLine
                Configuration.SlaveRuntime.ShowNonWorkingTimeMarks = ShowNonWorkingTimeMarks
                Configuration.SlaveRuntime.ShowOrderAutoEndTime = ShowOrderAutoEndTime
                Configuration.SlaveRuntime.ShowShiftNames = ShowShiftNames
                Configuration.SlaveRuntime.ShowShiftTargetProgressLine = ShowShiftTargetProgressLine
            End If

            Configuration.SlaveRuntime.AutoRefreshInterval = CInt(Me.RefreshUserControl.AutoRefreshInterval.TotalSeconds)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Für die Prüfung, ob Schicht existiert usw.
    Private Function IsSelectionValid(shiftSelection As ShiftSelectionComboBoxEntry, selectedSlaves As List(Of SlaveSelection)) As Boolean

        ' No selection and the fixed special entries need no database check and always count as
        ' valid.
        If shiftSelection Is Nothing Then
            Return True
        End If

        If shiftSelection Is ShiftSelectionComboBoxEntry.DisabledEntry OrElse
           shiftSelection Is ShiftSelectionComboBoxEntry.ApplyAllEntry OrElse
           shiftSelection Is ShiftSelectionComboBoxEntry.ApplyNoneEntry OrElse
           shiftSelection Is ShiftSelectionComboBoxEntry.NoneExistingEntry Then

            Return True
        End If

        ' For a concrete shift, it is invalid when the shift is missing or marked deleted.
        ' Otherwise it is valid only if the selected slaves' current shift associations still
        ' contain it.
        Try
            Dim deletedShiftInDb As [Shift]

            deletedShiftInDb = gService.GetShiftById(shiftSelection.ShiftInfo.ShiftId)
            If deletedShiftInDb Is Nothing OrElse deletedShiftInDb.IsDeleted Then
                Return False
            Else
                Return gService.VerifyCurrentAssociatedShiftsContainShift(selectedSlaves.Select(Function(s) s.SlaveId).ToArray(), shiftSelection.ShiftInfo.ShiftId)
            End If
        Catch ex As Exception
            ' Any failure during the check, including an entry without ShiftInfo, is logged and
            ' treated as an invalid selection.
            Log.Error("Fehler beim Prüfen, ob Schicht existiert", ex)
            Return False
        End Try

    End Function

End Class
