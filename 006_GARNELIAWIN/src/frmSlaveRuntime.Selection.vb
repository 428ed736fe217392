' Manages the selection side of the runtime form: which devices are ticked in the slave grid,
' which time interval the date and time edits show, and which chart, single or multiple float bar,
' is visible. Public entry points such as SetCustomTimeRange, SelectSlaveIds, SelectTimeInterval
' and ProcessF12Shortcut change the SlaveSelection list behind grdSlaves and the interval edits.
' They then pass through UpdateGridSlavesDataSource and SetDateTimeValues and usually end in
' RefreshData, which forces the auto-refresh handler. The grid's DataSource is a List(Of
' SlaveSelection) built in the constructor, and the selection methods cast it back to that type.
' The flag mbFormLoading is raised while the constructor builds the form and makes the show-chart
' methods return early.
Imports GARNELIA.WIN.Modules.ReportingConstant
Imports ClosedXML.Excel
Imports GARNELIA.WIN.Client.Events.Delegates
Imports System.Threading
Imports PerformanceDataLogging.LogService
Imports PerformanceDataLogging
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Preview
Imports DevExpress.XtraReports.UI
Imports GARNELIA.WIN.Helper
Imports GARNELIA.WIN.Modules
Imports GARNELIA.WIN.Modules.SlaveRuntime
Imports GARNELIA.WIN.ExceptionHandling
Imports GARNELIA.WIN.Modules.SlaveRuntime.Models
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.DB.DTO


Partial Public Class frmSlaveRuntime
    Inherits Form
    Implements GARNELIA.WIN.Reporting.ISlaveRuntimeGraphGenerator, IProgress


    ''' <summary>
    ''' Berechnet das Enddatum des Intervalls basierend auf einem Zeitstempel Wert
    ''' der meistens aus der IntervalEndDateEdit und IntervalEndTimeEdit Komponente kommt
    ''' </summary>
    ''' <returns>Enddatum als Date Value</returns>
    Private Function GetEndDate(snapToOrder As Boolean) As DateTime
        ' The result takes its date from the end date edit and only hour, minute and second from
        ' the end time edit, so any milliseconds are dropped.
        Dim dDate As DateTime = IntervalEndDateEdit.DateTime.Date

        Dim sTimeSpan As New TimeSpan(IntervalEndTimeEdit.Time.Hour, IntervalEndTimeEdit.Time.Minute, IntervalEndTimeEdit.Time.Second)

        dDate = dDate.Add(sTimeSpan)

        If snapToOrder Then
            Dim selectedSlave = GetSelectedSlaveProperties()
            If selectedSlave Is Nothing Then Return dDate

            ' With snapToOrder, a completed order of the selected slave whose real end lies within
            ' one second of the edited time replaces the value. For example, an edit of 14:30:05
            ' and an order that ended at 14:30:05.600 return 14:30:05.600.
            Dim row = gDB.GetDataRow(_C("SELECT [realEndTime] FROM [order] WHERE [slaveId]=? AND [orderState]=? AND [realEndTime]>=? AND [realEndTime]<=?"),
                                     selectedSlave.SlaveId, OrderState.Completed,
                                     ToolBox.SqlFormatDateTime(dDate.AddSeconds(-1)), ToolBox.SqlFormatDateTime(dDate.AddSeconds(1)))
            ' If no slave is selected or no order matches, the unsnapped edit value is returned.
            If row Is Nothing Then Return dDate

            dDate = CDate(row(_C("realEndTime")))
        End If

        Return dDate
    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    '''  Setzt das Intervall und eine oder mehrere Maschinen für eine bestimmte Zeitspanne
    ''' </summary>
    ''' <param name="sSlaveIds">Die Id's der Maschinen als Semikolon separierter String</param>
    ''' <param name="dBegin">Beginn des Intervalls</param>
    ''' <param name="dEnd">Ende des Intervalls</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetCustomTimeRange(sSlaveIds As String, dBegin As DateTime, dEnd As DateTime)

        'set time range
        SetCustomTimeRangeInternal(sSlaveIds, dBegin, dEnd)

        'refresh data
        RefreshData()
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    '''  Setzt das Intervall und eine oder mehrere Maschinen für eine bestimmte Zeitspanne
    ''' </summary>
    ''' <param name="slaveIds">Die Id's der Maschinen als Semikolon separierter String</param>
    ''' <param name="dBegin">Beginn des Intervalls</param>
    ''' <param name="dEnd">Ende des Intervalls</param>
    ''' -----------------------------------------------------------------------------
    Private Sub SetCustomTimeRangeInternal(slaveIds As String, dBegin As DateTime, dEnd As DateTime)
        'eliminate milliseconds
        dBegin = dBegin.AddMilliseconds(-dBegin.Millisecond).AddSeconds(1)
        ' dBegin has just been cut to whole seconds and moved one second later, while dEnd is only
        ' cut. For example, 10:00:00.750 becomes 10:00:01 and 10:02:30.200 becomes 10:02:30.
        dEnd = dEnd.AddMilliseconds(-dEnd.Millisecond)

        ' Spans under three minutes are replaced by a three-minute window centred on their
        ' midpoint, computed by averaging OLE dates. For example, 10:00:01 to 10:02:30 has its
        ' middle near 10:01:15.5, giving roughly 09:59:45.5 to 10:02:45.5.
        If dEnd.Subtract(dBegin).TotalMinutes < 3 Then
            'das ist weniger als ein kleinstmögliches intervall. nehme einfach aus der mitte des zeitraums der übergeben wurde
            'ein intervall das 3 minuten zurueck und vor geht
            dBegin = DateTime.FromOADate((dEnd.ToOADate() + dBegin.ToOADate()) / 2).AddMinutes(-1.5)
            dEnd = dBegin.AddMinutes(3)
        End If

        ' The last combo entry is chosen. SetDateTimeValues rewrites the edits only for indexes 0
        ' to 7, so the range written below is kept by it as long as this index lies beyond 7.
        IntervalSelectionComboBox.SelectedIndex = (IntervalSelectionComboBox.Properties.Items.Count) - 1


        ' The start date edit receives only the date, while the time edits carry the times of day.
        ' GetEndDate later combines the end date edit's date with the end time edit's time.
        IntervalStartDateEdit.DateTime = dBegin.Date
        IntervalEndDateEdit.DateTime = dEnd

        IntervalStartTimeEdit.Time = dBegin
        IntervalEndTimeEdit.Time = dEnd

        'setze die maschinen
        SelectSlaveIds(slaveIds, False, Nothing, False)

    End Sub
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    '''  Setzt das Intervall für eine bestimmte Zeitspanne
    ''' </summary>
    ''' <param name="startDate">Beginn des Intervalls</param>
    ''' <param name="endDate">Ende des Intervalls</param>
    ''' -----------------------------------------------------------------------------
    Private Sub SetCustomTimeRange(startDate As DateTime, endDate As DateTime)

        'set interval selection combo to the entry of "end datetime" and "start datetime"
        IntervalStartDateEdit.DateTime = startDate
        IntervalStartTimeEdit.Time = startDate
        IntervalEndDateEdit.DateTime = endDate
        IntervalEndTimeEdit.Time = endDate

        ' Switching to the manual entry only when it is not already selected avoids reselecting
        ' it. SetDateTimeValues(True) then refreshes the chart and rewrites the edits only for the
        ' presets 0 to 7.
        If Not IsManualIntervalComboBoxEntrySelected() Then
            SelectManualIntervalComboBoxEntry()
        End If

        'update values
        SetDateTimeValues(True)
    End Sub

    ''' <summary>
    ''' Adds one slave to the current selection without clearing the others. An empty list, an empty
    ''' id or an id with no match returns before the grid is touched. Val parses the id, so "12"
    ''' matches SlaveId 12. SingleOrDefault would throw if two entries shared that id.
    ''' </summary>
    Private Sub SelectSlaveId(sSlaveId As String, callRefreshData As Boolean)
        Dim slaves As List(Of SlaveSelection) = CType(grdSlaves.DataSource, List(Of SlaveSelection))

        If slaves.Count = 0 Then Exit Sub

        'query slave element
        If sSlaveId = "" Then Exit Sub
        Dim slaveSel = slaves.Where(Function(qItem) qItem.SlaveId = Val(sSlaveId)).Select(Function(qItem) qItem).SingleOrDefault()
        If slaveSel Is Nothing Then Exit Sub

        slaveSel.Selected = True

        UpdateGridSlavesDataSource(callRefreshData)
    End Sub

    Public Sub SelectSlaveIds(slaveIds As String, deselectOthers As Boolean, preferedViewId As Integer?, callRefreshData As Boolean)

        Dim slaves As List(Of SlaveSelection) = CType(grdSlaves.DataSource, List(Of SlaveSelection))

        'get selected slave ids
        Dim idArray() As String = slaveIds.Split(";"c)
        ' Val reads the leading number of each part. "3;7" gives {3, 7}, "5x" gives 5, and an
        ' empty or non-numeric part gives 0.
        Dim filterIdFunc As Func(Of String, Integer) = Function(qItem As String) CInt(Val(qItem))
        Dim lSelectedSlaveIds() As Integer = idArray.Select(filterIdFunc).ToArray()

        For Each s In slaves
            ' When deselectOthers is False, slaves that were already selected stay selected, so
            ' the call only adds to the selection.
            If lSelectedSlaveIds.Contains(s.SlaveId) Then
                s.Selected = True
            ElseIf deselectOthers Then
                s.Selected = False
            End If
        Next

        ' The grid is updated without a refresh so that data is reloaded at most once, at the end,
        ' after the view name has been set.
        UpdateGridSlavesDataSource(False)

        SetViewName(preferedViewId)

        If callRefreshData Then
            RefreshData()
        End If
    End Sub

    Private Sub UpdateGridSlavesDataSource(Optional callRefreshData As Boolean = True)
        ' Saves any pending edit of the focused row into the list first, so that RefreshDataSource
        ' afterwards shows the Selected flags just set in code.
        viewSlaves.UpdateCurrentRow()
        grdSlaves.RefreshDataSource()
        UpdateSelectSlavesCheckState(callRefreshData)
        EnableDisplayOptionsRelatedToDisplayModeAndShift()
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    '''  Setzt das Intervall einer bestimmten Maschine
    ''' </summary>
    ''' <param name="sSlaveIds">Die IDs der Maschinen (mit Semikolon separiert)</param>
    ''' <param name="sTimeSelection">Index des Intervalls</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SelectTimeInterval(sSlaveIds As String, sTimeSelection As String,
                                  callRefreshData As Boolean, activateAutoRefresh As Boolean)

        'convert
        'get selected slave ids
        Dim idArray() As String = sSlaveIds.Split(";"c)
        ' The identity projection keeps the split parts as strings; SelectSlaveId parses each one
        ' later.
        Dim filterIdFunc As Func(Of String, String) = Function(qItem As String) qItem
        Dim lSelectedSlaveIds() As String = idArray.Select(filterIdFunc).ToArray()

        ' A non-numeric selection such as "abc" becomes 0, the first preset.
        Dim nTimeSelection As Integer = CInt(Val(sTimeSelection))

        'select slave
        For Each slaveId In lSelectedSlaveIds
            ' Each id sets the same combo index again and refills the edits without a refresh,
            ' then adds that slave to the selection.
            SelectTimeIntervalInternal(slaveId, nTimeSelection, callRefreshData)
        Next

        ' An index outside the combo list changes nothing, not even auto-refresh, because
        ' SelectTimeIntervalInternal applies the same bounds check.
        If nTimeSelection >= 0 Then
            If nTimeSelection < IntervalSelectionComboBox.Properties.Items.Count Then
                If callRefreshData Then
                    'refresh data
                    RefreshData()
                End If

                If activateAutoRefresh Then
                    Me.RefreshUserControl.AutoRefreshEnabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the option change at once. The forced refresh happens only outside loading; during
    ''' loading, the reload is left for after loading completes.
    ''' </summary>
    Private Sub WrapSetDisplayOption(setAction As Action)
        setAction.Invoke()

        If IsLoading Then
            ' wertet aus, sodass nach Ende des Ladevorgangs neu geladen werden kann
            Exit Sub
        End If

        ' The reload flag is cleared before forcing the refresh, so the pending-reload state no
        ' longer counts.
        IsReLoadNeeded = False
        AutoRefreshHandler.ForceRefresh()
    End Sub

    ''' <summary>
    ''' Order matters here: set the preset, fill the date and time edits from it without refreshing,
    ''' then add the slave.
    ''' </summary>
    Private Sub SelectTimeIntervalInternal(sSlaveId As String, nIndex As Integer, callRefreshData As Boolean)
        If nIndex >= 0 And nIndex < IntervalSelectionComboBox.Properties.Items.Count Then
            'set index
            IntervalSelectionComboBox.SelectedIndex = nIndex

            'set date fields
            SetDateTimeValues(False)

            'select slave
            SelectSlaveId(sSlaveId, callRefreshData)
        End If
    End Sub

    ''' <summary>
    ''' Every refresh in this file ends in AutoRefreshHandler.ForceRefresh through this method.
    ''' Exceptions from it are not caught here.
    ''' </summary>
    Private Sub RefreshData()
        Try
            AutoRefreshHandler.ForceRefresh()
        Finally
        End Try
    End Sub

    Public Sub New(bFullScreen As Boolean)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        RefreshUserControl.ToolTip = Translate._T("Ansicht aktualisieren")

        ' Übersetzungen einbinden
        TranslateControls()

        mNoDataText = Translate._T("Keine Daten vorhanden.")
        mLoadDataText = Translate._T("Die Daten werden geladen ...")
        mProgressText = Translate._T("Lade %slave% - Daten...")
        mDataNeedUpdateText = Translate._T("Bitte klicken Sie auf Aktualisieren.")
        mSelectionEmptyText = Translate._T("Bitte wählen Sie einen %slave% aus.")
        mExceptionText = Translate._T("Bei der Berechnung ist ein Fehler aufgetreten.")
        ' Maps each of the five display status types to the text shown for it. Cancelled uses a
        ' translation that is not kept in a field.
        mDisplayStatusTypeToTextMapping = New Dictionary(Of SlaveRuntimeDisplayStatusType, String) From {
            {SlaveRuntimeDisplayStatusType.LoadingVisibleSlaves, mLoadDataText},
            {SlaveRuntimeDisplayStatusType.PleaseSelectSlaveToDisplay, mSelectionEmptyText},
            {SlaveRuntimeDisplayStatusType.PleaseClickRefreshButton, mDataNeedUpdateText},
            {SlaveRuntimeDisplayStatusType.Cancelled, Translate._T("Die Berechnung wurde abgebrochen.")},
            {SlaveRuntimeDisplayStatusType.CalculationError, mExceptionText}}

        ' The multiple bar starts without data, and the single bar's status, comment, time-range
        ' and order callbacks are routed to methods of this form.
        MultipleFloatBarControl.SetDataSource(Nothing, Nothing)
        MultipleFloatBarControl.SetShowStatusAction(AddressOf ShowStatusPanel)
        SingleFloatBarControl1.ShowStatusHandler = AddressOf ShowStatusPanel
        SingleFloatBarControl1.CreateNewCommentHandler = AddressOf SingleFloatBar_CreateComment
        SingleFloatBarControl1.EditCommentHandler = AddressOf SingleFloatBar_EditComment
        SingleFloatBarControl1.DeleteCommentHandler = AddressOf SingleFloatBar_DeleteComment
        SingleFloatBarControl1.SelectTimeRangeHandler = AddressOf SingleFloatBar_SelectTimeRange
        SingleFloatBarControl1.CreateCommentForStateHandler = AddressOf SingleFloatBar_CreateCommentForState
        SingleFloatBarControl1.ShowOrderHandler = AddressOf SingleFloatBar_ShowOrder

        ' While this flag is True, ShowSingleFloatBar and ShowMultipleFloatBar return at once, so
        ' events fired during setup do not load charts.
        mbFormLoading = True

        'set background color
        panChart.BackColor = Color.White

        'set visibilities
        SingleFloatBarControl1.Visible = False
        MultipleFloatBarControl.Visible = False

        'we default to the status panel
        panSlavesStatus.Visible = True

        ' All three panels fill the chart area; only their visibility decides which one is seen.
        SingleFloatBarControl1.Dock = DockStyle.Fill
        MultipleFloatBarControl.Dock = DockStyle.Fill
        panSlavesStatus.Dock = DockStyle.Fill

        ' A full-screen form starts with the filter area hidden.
        SetFilterAreaVisibilityInternal(Not bFullScreen)

        'set datasource for slaves
        grdSlaves.DataSource = gService.GetAllSlavesConfig(DeviceTypeFilter.Slave).Select(Function(s As DTO.SlaveInfo)
                                                                                                   ' Each SlaveInfo is copied into a new
                                                                                                   ' SlaveSelection, and the list is sorted by name. It
                                                                                                   ' must stay a List because the selection methods
                                                                                                   ' cast DataSource back to List(Of SlaveSelection).
                                                                                                   Dim sel As New DB.DTO.SlaveSelection()

                                                                                                   sel.DeviceType = s.DeviceType
                                                                                                   sel.MacId = s.MacId
                                                                                                   sel.SlaveId = s.Id
                                                                                                   sel.SlaveName = s.Name

                                                                                                   Return sel
                                                                                               End Function).OrderBy(Function(s) s.SlaveName).ToList
        'set IntervalSelectionComboBox
        Helper.HelperUtil.FillIntervalSelectionComboBox(IntervalSelectionComboBox)

        ' The shift combo stays disabled until FillShiftSelectionComboBox finds exactly one
        ' selected slave.
        ShiftSelectionComboBox.Enabled = False

        mbFormLoading = False

        AddHandler MultipleFloatBarControl.SwitchToSingleSlaveView, AddressOf MultipleFloatBarControl_SwitchToSingleSlaveView
        AddHandler MultipleFloatBarControl.PaintingIsFinished, AddressOf MultipleFloatBarControl_PaintingIsFinished

        ' The configured interval is a number of seconds.
        RefreshUserControl.AutoRefreshInterval =
            TimeSpan.FromSeconds(Configuration.SlaveRuntime.AutoRefreshInterval)
        AutoRefreshHandler.RefreshAction =
            AddressOf RefreshActionAsync

        ' Das Event nur einstellen, wenn AutoRefreshEnabled noch nicht
        ' true ist, ansonsten wird der initiale Wert verloren wenn true
        ' das angezeigte Item ist und das Event den Wert auf false setzt.
        If Not RefreshUserControl.AutoRefreshEnabled Then
            RefreshUserControl.AutoRefreshEnabled =
                Configuration.SlaveRuntime.AutoRefreshEnabled
        End If

        'set datetime values
        SetDateTimeValues(False)

        ' View-change events may be raised off the UI thread; ViewChangedEvent marshals them back.
        gEventService.Subscribe(New Client.Events.ViewChangedEvent(AddressOf ViewChangedEvent))

        'register date edit controls for "auto close on today click"
        DateEditControlHelper.RegisterDateEditControlForAutoCloseOnClickToday(IntervalEndDateEdit)
        DateEditControlHelper.RegisterDateEditControlForAutoCloseOnClickToday(IntervalStartDateEdit)
    End Sub

    Private Sub ViewChangedEvent(viewId As Integer, reloadData As Boolean)
        ' Re-enters itself on the UI thread through Invoke. An ObjectDisposedException, raised
        ' when the form is already disposed, is swallowed so that late events do nothing.
        If Me.InvokeRequired Then
            Try
                Me.Invoke(New ViewChanged(AddressOf ViewChangedEvent), viewId, reloadData)
            Catch ex As ObjectDisposedException
            End Try
        Else
            ' With no current view, the nullable comparison yields Nothing, which If treats as
            ' False, so no name is set.
            Dim currentViewId As Integer? = CurrentView?.Id
            If currentViewId = viewId Then SetViewName(viewId)
        End If
    End Sub

    Private Sub CancelRefresh(Optional noRetry As Boolean = False)
        ' The lock keeps cancellation from racing with the start of a refresh. noRetry also sets
        ' the pending request count to zero atomically; otherwise only the running token is
        ' cancelled.
        SyncLock mStartRefreshLock
            If noRetry Then Interlocked.Exchange(mRefreshRequests, 0)
            If mCancelTokenSource IsNot Nothing Then
                mCancelTokenSource.Cancel()
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' The first F12 press normalises the state to exactly one slave and the "last 8 hours" preset.
    ''' Later presses step the selection to the next slave in the grid.
    ''' </summary>
    Public Sub ProcessF12Shortcut()
        Dim list As List(Of SlaveSelection) = CType(grdSlaves.DataSource, List(Of SlaveSelection))

        Dim selectedSlaves As List(Of SlaveSelection) = (From slave As SlaveSelection In list
                                                         Where slave.Selected = True
                                                         Select slave).ToList()

        Try
            ' With no selected slave or with several, all are cleared so that a single slave can
            ' be chosen below.
            If selectedSlaves.Count <> 1 Then
                For index As Integer = 0 To list.Count - 1
                    list(index).Selected() = False
                Next
            End If

            Dim slaveIndex As Integer = CInt(GetSelectedSlaveIndex())
            Dim somethingUpdated As Boolean = False

            ' -1 is handled as no selection: the first slave is picked. An empty list exits, but
            ' the Finally block still runs.
            If slaveIndex = -1 Then
                If list.Count = 0 Then
                    Exit Sub
                Else
                    list(0).Selected() = True

                    somethingUpdated = True
                End If
            End If

            ' SelectTimeInterval receives an empty id list. Split gives one empty id, which
            ' SelectSlaveId ignores, so only the combo and the date edits change and nothing is
            ' refreshed there.
            If IntervalSelectionComboBox.SelectedIndex <> 2 Then
                SelectTimeInterval("", CStr(2), False, False)

                somethingUpdated = True
            Else
                ' The preset is already set, so the window is moved to the current time.
                SetDateTimeValues(False)
            End If

            ' Any normalisation ends this press; cycling happens only when the state was already
            ' one slave at index 2.
            If somethingUpdated Then
                Exit Sub
            End If

            If list.Count > 1 Then
                slaveIndex = CInt(GetSelectedSlaveIndex())
                ' Wraps around. With three slaves, index 2 goes to 0 and index 0 to 1; a single
                ' slave stays selected.
                If slaveIndex = list.Count - 1 Then
                    slaveIndex = 0
                Else
                    slaveIndex += 1
                End If

                For index As Integer = 0 To list.Count - 1
                    list(index).Selected() = False
                Next

                list(slaveIndex).Selected() = True
            End If
        Finally
            ' Runs on every path, including the early exits: it syncs the grid, shows the single
            ' bar with a data refresh and resets the view name.
            UpdateGridSlavesDataSource(False)

            ShowSingleFloatBar(True)

            SetViewName(Nothing)
        End Try
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    '''  Synchronisiert die Zeit/Datums Komponenten mit dem gewählten Intervall
    '''  und zeichnet die Graphiken neu
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub SetDateTimeValues(refreshChart As Boolean)

        'update time values with current time
        Dim dNow As DateTime = Now.AddMinutes(2)
        ' The end is set two minutes ahead and cut to whole seconds. Each preset subtracts its
        ' span plus two minutes, so the start is the current time minus the span. At 10:00:30,
        ' "last hour" gives 09:00:30 to 10:02:30.
        dNow = dNow.AddMilliseconds(-dNow.Millisecond)

        Dim dStart As Date

        Select Case IntervalSelectionComboBox.SelectedIndex

            Case 0 ' Last hour
                dStart = dNow.AddHours(-1).AddMinutes(-2)
            Case 1 ' last 4 hours
                dStart = dNow.AddHours(-4).AddMinutes(-2)
            Case 2 ' last 8 hours
                dStart = dNow.AddHours(-8).AddMinutes(-2)
            Case 3 ' last day
                dStart = dNow.AddDays(-1).AddMinutes(-2)
            Case 4 ' last week
                dStart = dNow.AddDays(-7).AddMinutes(-2)
            Case 5 ' last month
                ' Month and year steps follow the calendar, so their length varies.
                dStart = dNow.AddMonths(-1).AddMinutes(-2)
            Case 6 ' last year
                dStart = dNow.AddYears(-1).AddMinutes(-2)
            Case 7 ' today
                dStart = dNow.Date

                ' Wenn das Datum des Startzeitpunktes ungleich dem
                ' heutigen Datum ist muss ein Tag in Vergangenheit
                ' eingestellt werden, da die Differenz zwischen
                ' dStart und dNow sonst kleiner als 3 Minuten ist
                If dNow.Subtract(dStart).TotalMinutes < 3 Then
                    ' At 23:59:30 the end is 00:01:30 of the next day; its midnight is only 1.5
                    ' minutes earlier, so the previous midnight is used and the window spans about
                    ' 24 hours.
                    dStart = dNow.Date.AddDays(-1)
                End If

            ' Indexes outside the presets keep whatever the edits already hold and only refresh if
            ' asked.
            Case Else
                If refreshChart Then
                    RefreshData()
                End If
                Exit Sub
        End Select

        ' The date edits get midnight values and the time edits the times of day. GetEndDate
        ' recombines the end edits in the same way.
        IntervalStartDateEdit.DateTime = dStart.Date
        IntervalEndDateEdit.DateTime = dNow.Date
        IntervalStartTimeEdit.Time = dStart
        IntervalEndTimeEdit.Time = dNow


        If refreshChart Then
            RefreshData()
        End If

    End Sub


    ''' ----------------------------------------------------------------------------
    ''' <summary>
    '''  Übersetzungen des Formulars
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub TranslateControls()
        ' Each text is read into sTranslation, passed to Translate.TranslateProperty, and the
        ' variable is written back to the control.
        Dim sTranslation As String
        'translate SelectAllSlavesCheckbox
        sTranslation = SelectAllSlavesCheckBox.Text
        Translate.TranslateProperty(sTranslation)
        SelectAllSlavesCheckBox.Text = sTranslation


        ' Translate.TranslateControl ( ctrl As Control ) konnte nur
        ' vor der Ressourcen-Auslagerung verwendet werden, da die
        ' statischen RessourceManager instanzen durch den voran-
        ' gehenden AspectWeaver injiziert wurden

        'translate status label
        sTranslation = lblStatus.Text
        Translate.TranslateProperty(sTranslation)
        lblStatus.Text = sTranslation

        'translate tooltip
        sTranslation = RefreshUserControl.ToolTip
        Translate.TranslateProperty(sTranslation)
        RefreshUserControl.ToolTip = sTranslation

        'translate captions of band columns
        For Each band As Object In viewSlaves.Bands
            ' band is typed Object, so Caption is resolved by late binding at run time.
            sTranslation = band.Caption
            Translate.TranslateProperty(sTranslation)
            band.Caption = sTranslation
        Next
    End Sub


    Private Sub ShowSingleFloatBar(callRefreshData As Boolean)
        If mbFormLoading Then Exit Sub

        Dim selectedSlave As DB.DTO.SlaveSelection = GetSelectedSlaveProperties() ' update selected slave id value
        ' SPC MQTT devices are forced to PaintSpc and all other devices to State. With no selected
        ' slave, DisplayMode is left as it is.
        If selectedSlave IsNot Nothing AndAlso selectedSlave.DeviceType = DeviceTypeEnum.SpcMqttDevice AndAlso DisplayMode <> SingleFloatBarDisplayMode.PaintSpc Then
            DisplayMode = SingleFloatBarDisplayMode.PaintSpc
        End If
        If selectedSlave IsNot Nothing AndAlso selectedSlave.DeviceType <> DeviceTypeEnum.SpcMqttDevice Then
            DisplayMode = SingleFloatBarDisplayMode.State ' use options display mode
        End If

        ' The display mode is reloaded after DisplayMode may have changed.
        gfMain.ReloadSlaveRuntimeDisplayMode()

        SingleFloatBarControl1.Visible = True
        MultipleFloatBarControl.Visible = False

        FillShiftSelectionComboBox()

        ' Values are reset before SetDateTimeValues, so a requested refresh starts from the
        ' cleared state.
        ResetValues()

        SetDateTimeValues(callRefreshData)
    End Sub


    Private Sub ShowMultipleFloatBar(callRefreshData As Boolean)
        If mbFormLoading Then Exit Sub

        ' Unlike the single view, DisplayMode is not changed here; only the shift list and the
        ' stored display mode are reloaded.
        FillShiftSelectionComboBox()

        'get display mode
        gfMain.ReloadSlaveRuntimeDisplayMode()

        MultipleFloatBarControl.Visible = True
        SingleFloatBarControl1.Visible = False

        ResetValues()

        SetDateTimeValues(callRefreshData)
    End Sub

    Private Sub FillShiftSelectionComboBox()
        'add item to enable/disable check if there is no matching item
        Dim defaultEntry As Integer = 0

        'remember last selected item
        Dim lastSelection = ShiftSelectionComboBox.SelectedItem

        'clear items
        ShiftSelectionComboBox.Properties.Items.Clear()

        ' With zero or several selected slaves, the combo holds only the disabled entry and cannot
        ' be used.
        If GetSelectedSlaves.Count <> 1 Then
            ShiftSelectionComboBox.Properties.Items.Add(ShiftSelectionComboBoxEntry.DisabledEntry)
            ShiftSelectionComboBox.SelectedIndex = 0

            ShiftSelectionComboBox.Enabled = False

        Else
            Dim selSlave As SlaveSelection = GetSelectedSlaveProperties()
            ' Loads the shift filter items for the one selected slave.
            ShiftSelectionComboBox.Properties.Items.AddRange(ShiftSelectionComboToolbox.GetShiftFilterItemsForRuntimeModule(gService, {selSlave.SlaveId}))

            Dim hasNoElementEntry As Boolean
            ' The combo is enabled only when the list lacks NoneExistingEntry. When that entry is
            ' present, the combo is disabled and index 0 is selected below.
            hasNoElementEntry = Not ShiftSelectionComboBox.Properties.Items.Contains(ShiftSelectionComboBoxEntry.NoneExistingEntry)
            ShiftSelectionComboBox.Enabled = hasNoElementEntry

            If hasNoElementEntry Then
                ' A previously chosen item that is still in the new list is kept; otherwise the
                ' default entry is used.
                If TrySelectPastSelectedShiftComboItem(lastSelection) Then
                    Exit Sub
                Else
                    'search for get default item
                    defaultEntry = ShiftSelectionComboBox.Properties.Items.IndexOf(ShiftSelectionComboBoxEntry.GetDefault)

                    ' A missing default falls back to the first item and is logged as a warning.
                    If defaultEntry = -1 Then
                        defaultEntry = 0
                        Dim sError As String = _C("Konnte Konfigurationsdefault in der Liste der möglichen Items nicht finden.")
                        Log.Warning(sError)
                    End If
                End If
            End If

            'set index
            ShiftSelectionComboBox.SelectedIndex = defaultEntry
        End If
    End Sub

    Private Function TrySelectPastSelectedShiftComboItem(lastSelection As Object) As Boolean
        ' Looks up the earlier item in the refilled list. Only a found index is selected and
        ' returns True.
        Dim lastInputEntryIndex As Integer = ShiftSelectionComboBox.Properties.Items.IndexOf(lastSelection)

        'get latest values
        If Not lastInputEntryIndex < 0 Then
            ShiftSelectionComboBox.SelectedIndex = lastInputEntryIndex
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Helfermethode um den neuen Aktivierungsgrad der Shift Combobox zu erfahren
    ''' </summary>
    ''' <returns>Ob das Element ShiftSelectionComboBox aktivierbar sein darf</returns>
    Private Function CanEnableShiftSelectionComboBox() As Boolean
        Dim hasOnlyOneSlave As Boolean = GetSelectedSlaves.Count = 1
        Dim selectedEntry As ShiftSelectionComboBoxEntry = TryCast(ShiftSelectionComboBox.SelectedItem, ShiftSelectionComboBoxEntry)
        Dim enabled As Boolean = selectedEntry IsNot Nothing AndAlso Not selectedEntry.Equals(ShiftSelectionComboBoxEntry.NoneExistingEntry)

        ' The result is True only with exactly one selected slave and a selected shift entry other
        ' than NoneExistingEntry.
        Return If(Not hasOnlyOneSlave, False, enabled)

    End Function

    Public Sub NotifyViewChanged(Optional ByVal nViewId As Integer = -1, Optional ByVal nSlaveId As Integer = -1)
        ' Runs one database query per grid slave to fetch its current name. It passes the current
        ' SlaveName, position 1, that name and Tab to StringToken.SetToken and stores the result
        ' back.
        Dim slaves As List(Of SlaveSelection) = CType(grdSlaves.DataSource, List(Of SlaveSelection))

        Dim sName As String
        Dim nSelId As Integer

        'mark all slaves
        For i As Integer = 0 To slaves.Count - 1

            'get id
            nSelId = CInt(Val(slaves(i).SlaveId))

            'get slave name
            sName = gDB.GetSqlResult(_C("SELECT [name] FROM [slaveDevice] WHERE [id]=?"), "", nSelId)

            'select
            slaves(i).SlaveName = Softwork.Text.StringToken.SetToken(slaves(i).SlaveName, 1, sName, ControlChars.Tab)
        Next
    End Sub

    Private Sub CreateMarkerInRange(ByVal slaveId As Integer, ByVal commentText As String, ByVal startDate As DateTime, ByVal endDate As DateTime)
        ' A configuration flag chooses the touch dialog or the classic marker dialog. Data is
        ' refreshed only when the touch dialog returns True or CreateMarker returns anything other
        ' than -1.
        If Configuration.SlaveRuntime.UseMarkerTouchUI Then
            Dim slaveStateMarkerTouchUi As New frmSlaveStateMarkerTouchUI()

            If slaveStateMarkerTouchUi.ShowDialog(slaveId, commentText, startDate, endDate, Me) Then
                'refresh maschinenlaufzeiten
                RefreshData()
            End If
        Else
            Dim dlgEvt As New frmSlaveStateMarker

            If Not dlgEvt.CreateMarker(slaveId, commentText, startDate, endDate, Me) = -1 Then
                'refresh maschinenlaufzeiten
                RefreshData()
            End If
        End If
    End Sub


    ''' <summary>
    ''' hides the filter area and the header panel containing the view name and object selection
    ''' </summary>
    Private Sub HideFilterArea()
        ' Collapsing Panel1 gives the chart side the whole split container; ShowFilterArea
        ' reverses both steps.
        SplitContainer1.Panel1Collapsed = True
        SelectionHeaderPanel.Visible = False
    End Sub

    ''' <summary>
    ''' displays the filter area
    ''' </summary>
    Private Sub ShowFilterArea()
        SplitContainer1.Panel1Collapsed = False
        SelectionHeaderPanel.Visible = True
    End Sub
End Class
