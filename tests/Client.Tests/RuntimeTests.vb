Imports System.Reflection
Imports System.Threading
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.Modules.SlaveRuntime
Imports Xunit

''' <summary>GARNELIA-WIN.exe (006): the runtime module (frmSlaveRuntime) against the stand-in's [slaveData].</summary>
Public Class RuntimeTests
    Implements IDisposable

    ''' <summary>
    ''' Ids of the shifts AddShift created; Dispose deletes them.
    ''' </summary>
    Private ReadOnly mShifts As New List(Of Integer)

    ''' <summary>The shifts of a test go with it, for the other tests of the same database.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each id In mShifts
            ' Each string is completed with "=?", e.g. "DELETE FROM [shiftTime] WHERE
            ' [shiftId]=?", so a shift goes together with its times and assignments. The
            ' [slaveData] rows from AddSpans stay, which is why each test uses its own day.
            For Each table In {"[shift] WHERE [id]", "[shiftTime] WHERE [shiftId]", "[slaveShift] WHERE [shiftId]"}
                MainModule.gDB.Execute("DELETE FROM " & table & "=?", id)
            Next
        Next
        ' Called after the deletes, which still go through gDB.
        StopClient()
    End Sub

    ''' <summary>The client's start on a thread with the Windows Forms synchronization context, as the program's UI thread has it.</summary>
    Private Shared Function StartUI(ParamArray args() As String) As MainForm
        ' Set on the test thread, so work posted through SynchronizationContext.Current runs here
        ' while WaitFor pumps messages.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Return StartClient(args)
    End Function

    Private Shared Function SlaveId(name As String) As Integer
        ' Starts the client if there is no database yet, so spans and shifts can be added before
        ' any window opens.
        If MainModule.gDB Is Nothing Then StartUI()
        Return MainModule.gDB.GetSqlResult("SELECT [id] FROM [slaveDevice] WHERE [name]=?", 0, name)
    End Function

    ''' <summary>Tier 1 (solid) of the slave from the start for so many minutes, then off for 30 minutes.</summary>
    Private Shared Function AddSpans(name As String, start As Date, minutes As Integer) As Integer
        Dim id = SlaveId(name)
        ' Takes the slave's non-blinking state at position 1 and writes it to channel1. Example:
        ' AddSpans("Press1", 08:30, 60) writes 08:30-09:30 with this state and 09:30-10:00 with 0,
        ' and returns the state for the assertions.
        Dim state = MainModule.gDB.GetSqlResult("SELECT [stateId] FROM [slaveStateRef] WHERE [slaveId]=? AND [pos]=1 AND [blink]=0", 0, id)
        MainModule.gDB.Execute("INSERT INTO [slaveData] ([slaveId], [datStart], [datEnd], [channel1], [error]) VALUES (?, ?, ?, ?, 0)", id, start, start.AddMinutes(minutes), state)
        MainModule.gDB.Execute("INSERT INTO [slaveData] ([slaveId], [datStart], [datEnd], [channel1], [error]) VALUES (?, ?, ?, 0, 0)", id, start.AddMinutes(minutes), start.AddMinutes(minutes + 30))
        Return state
    End Function

    ''' <summary>A shift of 06:00 to 14:00 every day, assigned to the slave since a year ago.</summary>
    Private Function AddShift(name As String) As Integer
        Dim id = SlaveId(name)
        MainModule.gDB.Execute("INSERT INTO [shift] ([name], [displayOrder]) VALUES ('Frühschicht', 1)")
        ' Read right after the insert.
        Dim shiftId = MainModule.gDB.GetLastInsertId()
        ' One shift time for each day of the week, 1 to 7, each ending on the day it starts.
        For day = 1 To 7
            MainModule.gDB.Execute("INSERT INTO [shiftTime] ([shiftId], [startDayOfWeek], [endDayOfWeek], [startTime], [endTime]) VALUES (?, ?, ?, '06:00:00', '14:00:00')", shiftId, day, day)
        Next
        ' Valid from a year ago, so the assignment covers every test day used here.
        MainModule.gDB.Execute("INSERT INTO [slaveShift] ([slaveId], [shiftId], [validFrom]) VALUES (?, ?, ?)", id, shiftId, Date.Today.AddYears(-1))
        mShifts.Add(shiftId)
        Return shiftId
    End Function

    Private Shared Sub WaitFor(condition As Func(Of Boolean), Optional status As Label = Nothing)
        ' Waits at most 20 seconds. DoEvents processes the window messages so that refreshes can
        ' finish on this thread.
        Dim until = Date.Now.AddSeconds(20)
        Do Until condition() OrElse Date.Now > until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        ' Evaluated once more, so a timeout fails with the status label's text as its message.
        Assert.True(condition(), status?.Text)
    End Sub

    ''' <summary>The main window with a runtime window opened from the ribbon, showing the slaves over the range.</summary>
    Private Shared Function OpenRuntime(ByRef main As MainForm, slaves As String, start As Date, [end] As Date) As frmSlaveRuntime
        ' main is ByRef so the caller can dispose the main window in a Using block, even though
        ' the runtime window is what gets returned.
        main = StartUI()
        main.Show()
        main.SlaveRuntimeMainViewMenuItem.PerformClick()
        Dim form = Assert.IsType(Of frmSlaveRuntime)(main.ActiveMdiChild)
        form.WindowState = FormWindowState.Maximized
        ' Names become ids joined by ";", so "Press1;Lathe3" becomes the ids of those two slaves.
        form.SetCustomTimeRange(String.Join(";", slaves.Split(";"c).Select(Function(n) SlaveId(n))), start, [end])
        ' Waits until one of the two bars is visible; on a timeout lblStatus is reported.
        WaitFor(Function() form.SingleFloatBarControl1.Visible OrElse form.MultipleFloatBarControl.Visible, form.lblStatus)
        Return form
    End Function

    ''' <summary>A button of the form once the refresh before has ended.</summary>
    Private Shared Sub Click(button As DevExpress.XtraEditors.SimpleButton)
        ' The button is clicked only once it is enabled again after the previous refresh.
        WaitFor(Function() button.Enabled)
        button.PerformClick()
    End Sub

    Private Shared Function Painter(multi As MultipleFloatBar) As MultipleFloatBarPainter
        ' Reads the non-public Painter property by reflection.
        Return DirectCast(GetType(MultipleFloatBar).GetProperty("Painter", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(multi), MultipleFloatBarPainter)
    End Function

    Private Shared Function Interval(form As frmSlaveRuntime) As Tuple(Of Date, Date)
        ' Each end is the date from its date editor plus the time from its time editor.
        Return Tuple.Create(form.IntervalStartDateEdit.DateTime.Date + form.IntervalStartTimeEdit.Time.TimeOfDay, form.IntervalEndDateEdit.DateTime.Date + form.IntervalEndTimeEdit.Time.TimeOfDay)
    End Function

    Private Shared Sub Mouse(control As Control, method As String, button As MouseButtons, p As Point)
        ' Calls the protected handler named by method directly, with a one-click MouseEventArgs
        ' and no real mouse input.
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {New MouseEventArgs(button, 1, p.X, p.Y, 0)})
    End Sub

    <Fact>
    Public Sub OpensWithTheSlavesAndIntervalPresets()
        Using main As MainForm = StartUI()
            main.Show()
            main.SlaveRuntimeMainViewMenuItem.PerformClick()
            Dim form = Assert.IsType(Of frmSlaveRuntime)(main.ActiveMdiChild)
            Dim names = DirectCast(form.grdSlaves.DataSource, List(Of SlaveSelection)).Select(Function(s) s.SlaveName).ToList()
            ' The grid lists the slaves sorted by name.
            Assert.Equal(names.OrderBy(Function(n) n), names)
            Assert.Equal(9, form.IntervalSelectionComboBox.Properties.Items.Count)
            Assert.True(form.panSlavesStatus.Visible)
            ' For Saw2, preset "0" spans 62 minutes, as asserted below.
            form.SelectTimeInterval(CStr(SlaveId("Saw2")), "0", True, False)
            Assert.Equal(TimeSpan.FromMinutes(62), Interval(form).Item2 - Interval(form).Item1)
            WaitFor(Function() form.SingleFloatBarControl1.IsDataSet)
            Assert.Equal(Translate._T("Laufzeit - %1", "Saw2"), form.Text)
            ' Opens a second runtime window, which becomes the active one.
            main.SlaveRuntimeOpenNewWindowsMenuItem.PerformClick()
            Assert.Equal(2, main.SlaveRuntimeWindowCount)
            Assert.NotSame(form, main.ActiveMdiChild)
        End Using
    End Sub

    <Fact>
    Public Sub AutostartAndViewButtonsOpenTheSlavesOfAView()
        ' Started once to read the view's id, then started again with the command line that opens
        ' that view.
        StartUI()
        Dim view = MainModule.gDB.GetSqlResult("SELECT [id] FROM [view] WHERE [name]='Halle &1'", 0)
        ' Module 3, the view's id and time preset 1; the asserts below check that preset 1 is
        ' selected.
        Using main As MainForm = StartUI("--module", "3", "--view", CStr(view), "--time", "1")
            main.Show()
            ' The runtime window is awaited after SplashClosed.
            main.SplashClosed()
            WaitFor(Function() TypeOf main.ActiveMdiChild Is frmSlaveRuntime AndAlso DirectCast(main.ActiveMdiChild, frmSlaveRuntime).MultipleFloatBarControl.IsDataSet)
            Dim form = DirectCast(main.ActiveMdiChild, frmSlaveRuntime)
            ' The view's two slaves, in name order.
            Assert.Equal({"Press1", "Saw2"}, form.GetSelectedSlaves().Select(Function(s) s.SlaveName))
            Assert.Equal(1, form.IntervalSelectionComboBox.SelectedIndex)
            Assert.Equal(Translate._T("Laufzeit - %1", "Halle 1"), form.Text)
            ' Captions carry "&" as a hotkey marker, as in the view name 'Halle &1', so it is
            ' removed before comparing.
            main.SlaveRuntimeViewsRibbonGroup.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Select(Function(l) l.Item).First(Function(i) i.Caption.Replace("&", "") = "Halle 2").PerformClick()
            WaitFor(Function() form.SingleFloatBarControl1.IsDataSet)
            ' Halle 2 has a single slave.
            Assert.Equal("Lathe3", Assert.Single(form.GetSelectedSlaves()).SlaveName)
        End Using
    End Sub

    <Fact>
    Public Sub OneSlaveShowsItsTiersOverTheRange()
        ' Each test takes its own day, 3 to 11 days back, because the spans of other tests stay in
        ' [slaveData].
        Dim start = Date.Today.AddDays(-3).AddHours(8)
        Dim main As MainForm = Nothing
        ' Window 08:00-10:00: no data before 08:30, the tier 08:30-09:30, then off 09:30-10:00.
        Dim state = AddSpans("Press1", start.AddMinutes(30), 60)
        Dim form = OpenRuntime(main, "Press1", start, start.AddHours(2))
        Using main
            Dim bar = form.SingleFloatBarControl1
            Assert.True(bar.IsDataSet)
            Dim r = bar.GetLayout(bar.ClientRectangle).States
            ' Tier 1 is the lowest of the four lanes; before the first span there is no data (error), after it off.
            Assert.Equal(state, bar.GetStateAt(New Point(r.Left + r.Width \ 2, r.Bottom - 2)).Value.DrawInfo.StateId)
            ' Near the left edge is about 08:00, before any data; seven eighths across is 09:45,
            ' in the off span. Each is checked by its [internalState].
            Assert.Equal(1, MainModule.gDB.GetSqlResult("SELECT COUNT(*) FROM [slaveState] WHERE [internalState]=2 AND [id]=?", 0, bar.GetStateAt(New Point(r.Left + 2, r.Top + 2)).Value.DrawInfo.StateId))
            Assert.Equal(1, MainModule.gDB.GetSqlResult("SELECT COUNT(*) FROM [slaveState] WHERE [internalState]=1 AND [id]=?", 0, bar.GetStateAt(New Point(r.Right - r.Width \ 8, r.Top + 2)).Value.DrawInfo.StateId))
            ' A range dragged over the bar becomes the new interval.
            Mouse(bar, "OnMouseDown", MouseButtons.Left, New Point(r.Left + r.Width \ 4, r.Top + 5))
            ' Drags from a quarter (08:30) to half the width (09:00).
            Mouse(bar, "OnMouseUp", MouseButtons.Left, New Point(r.Left + r.Width \ 2, r.Top + 5))
            Assert.Equal(start.AddMinutes(30), Interval(form).Item1, TimeSpan.FromMinutes(2))
            Assert.Equal(start.AddMinutes(60), Interval(form).Item2, TimeSpan.FromMinutes(2))
            ' A click on another slave's row in the list shows that slave instead.
            Dim lathe = Enumerable.Range(0, form.viewSlaves.RowCount).Single(Function(h) DirectCast(form.viewSlaves.GetRow(h), SlaveSelection).SlaveName = "Lathe3")
            ClickCell(form.viewSlaves, lathe, form.colName)
            Assert.Equal("Lathe3", Assert.Single(form.GetSelectedSlaves()).SlaveName)
        End Using
    End Sub

    <Fact>
    Public Sub CommentsAreCreatedEditedAndDeletedOnTheBar()
        Dim start = Date.Today.AddDays(-4).AddHours(8)
        Dim main As MainForm = Nothing
        ' Saw2 gets the tier from 08:00 to 09:00, then off until 09:30.
        AddSpans("Saw2", start, 60)
        Dim form = OpenRuntime(main, "Saw2", start, start.AddHours(2))
        Using main
            Dim bar = form.SingleFloatBarControl1
            Dim r = bar.GetLayout(bar.ClientRectangle).States
            ' Counts Saw2's markers from the test's day onward.
            Dim count = Function() MainModule.gDB.GetSqlResult("SELECT COUNT(*) FROM [slaveStateMarker] WHERE [slaveId]=? AND [datStart]>=?", 0, SlaveId("Saw2"), start)
            ' The menu of the tier span at the left edge of the bottom lane has two items; item 1
            ' makes a comment, which is confirmed with OK.
            Dim menu = bar.BuildMenu(New Point(r.Left + 5, r.Bottom - 2))
            Assert.Equal(2, menu.Items.Count)
            Answer(AddressOf menu.Items(1).PerformClick, "OK")
            WaitFor(Function() count() = 1 AndAlso bar.IsDataSet)
            ' The comment starts where the clicked span starts.
            Assert.Equal(start, MainModule.gDB.GetSqlResult("SELECT [datStart] FROM [slaveStateMarker] WHERE [slaveId]=? AND [datStart]>=?", Date.MinValue, SlaveId("Saw2"), start))
            ' The same state again: the range is taken.
            Assert.Contains("bereits", Answer(AddressOf bar.BuildMenu(New Point(r.Left + 5, r.Bottom - 2)).Items(1).PerformClick, "OK"))

            ' After the refresh the comment sits in the marker row, whose menu has three items:
            ' item 1 edits and item 2 deletes.
            Dim m = bar.GetLayout(bar.ClientRectangle).MarkerRow
            WaitFor(Function() bar.BuildMenu(New Point(m.Left + 5, m.Top + 5)).Items.Count = 3)
            menu = bar.BuildMenu(New Point(m.Left + 5, m.Top + 5))
            ' Types the new text into the open comment dialog at idle time, before Answer's OK.
            Dim edit As EventHandler = Sub()
                                           Dim dialog = Application.OpenForms.OfType(Of frmSlaveStateMarker)().FirstOrDefault(Function(f) f.Visible)
                                           If dialog IsNot Nothing Then dialog.Controls.Find("txtText", True)(0).Text = "geändert"
                                       End Sub
            AddHandler Application.Idle, edit
            Answer(AddressOf menu.Items(1).PerformClick, "OK")
            ' Removed at once so it does not touch later dialogs.
            RemoveHandler Application.Idle, edit
            Assert.Equal("geändert", MainModule.gDB.GetSqlResult("SELECT [text] FROM [slaveStateMarker] WHERE [slaveId]=? AND [datStart]>=?", "", SlaveId("Saw2"), start))

            WaitFor(Function() bar.IsDataSet AndAlso bar.BuildMenu(New Point(m.Left + 5, m.Top + 5)).Items.Count = 3)
            ' The delete asks for confirmation, which is answered Yes.
            Answer(AddressOf bar.BuildMenu(New Point(m.Left + 5, m.Top + 5)).Items(2).PerformClick, "Yes")
            Assert.Equal(0, count())
        End Using
    End Sub

    <Fact>
    Public Sub OrderRowOfAPerformanceSlaveJumpsToTheOrder()
        Dim start = Date.Today.AddDays(-10).AddHours(8)
        Dim main As MainForm = Nothing
        AddSpans("Counter4", start, 60)
        ' A finished order R-1 (state 3) on Counter4, running 08:00-09:00 like the tier.
        MainModule.gDB.Execute("INSERT INTO [order] ([number], [slaveId], [orderState], [realBeginTime], [realEndTime], [targetAmount]) VALUES ('R-1', ?, 3, ?, ?, 10)", SlaveId("Counter4"), start, start.AddHours(1))
        Dim form = OpenRuntime(main, "Counter4", start, start.AddHours(2))
        Using main
            Dim bar = form.SingleFloatBarControl1
            Dim row = bar.GetLayout(bar.ClientRectangle).OrderRow
            Assert.Equal("R-1", bar.GetOrderAt(New Point(row.Left + 5, row.Top + 5)).Text)
            ' The counter view: the orders take the place of the states.
            main.SlaveRuntimeViewRuntimeCounterMenuItem.PerformClick()
            ' In the counter view the states row is empty.
            Assert.True(bar.GetLayout(bar.ClientRectangle).States.IsEmpty)
            ' A mouse-up on the order opens order management.
            Mouse(bar, "OnMouseUp", MouseButtons.Left, New Point(row.Left + 5, row.Top + 5))
            Assert.IsType(Of Modules.OrderManagement.OrdersForm)(main.ActiveMdiChild)
            ' Deleted here because [order] rows are not removed by Dispose.
            MainModule.gDB.Execute("DELETE FROM [order] WHERE [number]='R-1'")
        End Using
    End Sub

    <Fact>
    Public Sub SeveralSlavesShowOneBarEachAndOpenAloneOnDoubleClick()
        Dim start = Date.Today.AddDays(-5).AddHours(8)
        Dim main As MainForm = Nothing
        ' Press1 runs 08:00-09:00 and Lathe3 08:20-09:00, each followed by 30 minutes off.
        AddSpans("Press1", start, 60)
        AddSpans("Lathe3", start.AddMinutes(20), 40)
        Dim form = OpenRuntime(main, "Press1;Lathe3", start, start.AddHours(2))
        Using main
            Dim multi = form.MultipleFloatBarControl
            Assert.True(multi.Visible)
            ' Painted now so the painter has a layout to hit-test.
            multi.Refresh()
            WaitFor(Function() Not form.panSlavesStatus.Visible)
            ' The rows are in the grid's order (by name): Lathe3, then Press1.
            Dim hit = Painter(multi).HitTest(150 + (multi.Width - 160) \ 4, 32 + 8 + 32 + 28)
            ' The second row belongs to Press1.
            Assert.Equal(SlaveId("Press1"), hit.SlaveId)
            Assert.Contains(" - ", hit.ToolTipText)
            ' A double-click on the first row opens Lathe3 alone in the single bar.
            Mouse(multi, "OnMouseDoubleClick", MouseButtons.Left, New Point(multi.Width \ 2, 32 + 8 + 28))
            WaitFor(Function() form.SingleFloatBarControl1.IsDataSet)
            Assert.Equal("Lathe3", form.GetSelectedSlaveProperties().SlaveName)
        End Using
    End Sub

    <Fact>
    Public Sub SpansOfTwoSlavesKeepTheirOwnSlave()
        Dim start = Date.Today.AddDays(-6).AddHours(8)
        StartUI()
        ' Both slaves get the same times, so any mixing of their spans would show.
        AddSpans("Press1", start.AddMinutes(10), 20)
        AddSpans("Saw2", start.AddMinutes(10), 20)
        Dim options As New CalculationsOptions With {.StartDate = start, .EndDate = start.AddHours(2)}
        For Each name In {"Press1", "Saw2"}
            options.SelectedSlaves.Add(New SlaveSelection With {.SlaveId = SlaveId(name), .SlaveName = name})
        Next
        ' Called directly, with a progress that ignores reports and with no cancellation.
        Dim result = SlaveRuntimeToolBox.GetMultiFloatBarData(options, New Progress, MainModule.gDB, CancellationToken.None)
        For Each slave In result.Slaves
            Dim items = slave.SlaveRuntimeDataSource.SelectMany(Function(d) d.StateInfo).Where(Function(i) i.DrawInfo IsNot Nothing).ToList()
            ' Missing data before, the tier, off, missing data after.
            Assert.Equal(4, items.Count)
            ' Each drawn item carries its own slave's id.
            Assert.All(items, Sub(i) Assert.Equal(slave.SlaveId, i.DrawInfo.SlaveId))
            ' Entry 1 is the tier, starting at 08:10.
            Assert.Equal(start.AddMinutes(10), slave.SlaveRuntimeDataSource(1).StartTime)
        Next
    End Sub

    ''' <summary>
    ''' Ignores every report and never sets cancel.
    ''' </summary>
    Private Class Progress
        Implements IProgress
        Public Sub Progress(pos As Long, count As Long, tag As Object, info As String, ByRef cancel As Boolean) Implements IProgress.Progress
        End Sub
    End Class

    <Fact>
    Public Sub NarrowStatesAtOnePointAreTold()
        Dim start = Date.Today.AddDays(-7).AddHours(8)
        Dim main As MainForm = Nothing
        AddSpans("Press1", start, 60)
        Dim id = SlaveId("Lathe3")
        ' Lathe3 gets six 2-second rows from 08:00, alternating the tier state and 0, 12 s in all.
        ' In a window of over three days that is far narrower than a pixel.
        For i = 0 To 5
            MainModule.gDB.Execute("INSERT INTO [slaveData] ([slaveId], [datStart], [datEnd], [channel1], [error]) VALUES (?, ?, ?, ?, 0)", id, start.AddSeconds(i * 2), start.AddSeconds(i * 2 + 2),
                                   If(i Mod 2 = 0, MainModule.gDB.GetSqlResult("SELECT [stateId] FROM [slaveStateRef] WHERE [slaveId]=? AND [pos]=1 AND [blink]=0", 0, id), 0))
        Next
        Dim form = OpenRuntime(main, "Press1;Lathe3", start.AddMinutes(-30), start.AddDays(3))
        Using main
            Dim multi = form.MultipleFloatBarControl
            multi.Refresh()
            ' Scans x positions in the first row for a point where several states fall together.
            Dim row = Enumerable.Range(150, multi.Width - 160).Select(Function(px) Painter(multi).HitTest(px, 32 + 8 + 28)).First(Function(h) h.MultipleHits)
            ' A click there reports several states at this point.
            Assert.Contains("mehrere Zustände", Answer(Sub() Mouse(multi, "OnMouseClick", MouseButtons.Left, New Point(row.x, row.y)), "OK"))
        End Using
    End Sub

    <Fact>
    Public Sub MoveByAFifthAndZoomNotBelowThreeMinutes()
        Dim start = Date.Today.AddDays(-8).AddHours(8)
        Dim main As MainForm = Nothing
        AddSpans("Saw2", start, 60)
        Dim form = OpenRuntime(main, "Saw2", start, start.AddHours(10))
        Using main
            Dim range = Function() Interval(form)
            Dim first = range()
            ' Next moves the window by 2 hours, a fifth of its 10 hours.
            Click(form.grpNext)
            Assert.Equal(first.Item1.AddHours(2), range().Item1, TimeSpan.FromSeconds(2))
            Click(form.grpPrevious)
            ' After going back twice, the start is 2 hours before the first start.
            Click(form.grpPrevious)
            Assert.Equal(first.Item1.AddHours(-2), range().Item1, TimeSpan.FromSeconds(2))
            ' Zoom out doubles the span to 20 hours; zoom in halves it back to 10.
            Click(form.grpZoomOut)
            Assert.InRange((range().Item2 - range().Item1).TotalSeconds, TimeSpan.FromHours(20).TotalSeconds - 2, TimeSpan.FromHours(20).TotalSeconds + 2)
            Click(form.grpZoomIn)
            Assert.InRange((range().Item2 - range().Item1).TotalSeconds, TimeSpan.FromHours(10).TotalSeconds - 2, TimeSpan.FromHours(10).TotalSeconds + 2)
            ' Halving 5 minutes would give 2.5, below the three-minute floor, so the span stays at
            ' 5 minutes.
            form.SetCustomTimeRange("", start, start.AddMinutes(5))
            Click(form.grpZoomIn)
            Assert.InRange((range().Item2 - range().Item1).TotalSeconds, TimeSpan.FromMinutes(5).TotalSeconds - 2, TimeSpan.FromMinutes(5).TotalSeconds + 2)
        End Using
    End Sub

    <Fact>
    Public Sub RibbonDisplayOptionsChangeTheBar()
        Dim start = Date.Today.AddDays(-9).AddHours(6)
        StartUI()
        ' Lathe3's shift, 06:00-14:00, lies inside the 12-hour window that starts at 06:00.
        AddShift("Lathe3")
        Dim main As MainForm = Nothing
        AddSpans("Lathe3", start, 60)
        Dim form = OpenRuntime(main, "Lathe3", start, start.AddHours(12))
        Using main
            Dim bar = form.SingleFloatBarControl1
            ' The menu item is set only once it is enabled.
            WaitFor(Function() bar.IsDataSet AndAlso main.SlaveRuntimeShowShiftNamesCheckMenuItem.Enabled)
            main.SlaveRuntimeShowShiftNamesCheckMenuItem.Checked = True
            WaitFor(Function() Not bar.GetLayout(bar.ClientRectangle).ShiftRow.IsEmpty)
            main.SlaveRuntimeShowShiftNamesCheckMenuItem.Checked = False
            WaitFor(Function() bar.GetLayout(bar.ClientRectangle).ShiftRow.IsEmpty)
            Assert.False(form.ShowShiftNames)
            ' Hiding the options also collapses the split container's first panel.
            main.SlaveRuntimeShowHideOptionsMenuItem.PerformClick()
            Assert.False(form.FilterAreaVisible)
            Assert.True(form.SplitContainer1.Panel1Collapsed)
        End Using
    End Sub

    <Fact>
    Public Sub AShiftNoLongerAssignedIsToldAndTheChoiceReset()
        Dim start = Date.Today.AddDays(-11).AddHours(6)
        Dim main As MainForm = Nothing
        Dim shiftId = AddShift("Press1")
        AddSpans("Press1", start, 60)
        Dim form = OpenRuntime(main, "Press1", start, start.AddHours(12))
        Using main
            Dim combo = form.ShiftSelectionComboBox
            ' Selects the entry of the shift created above.
            combo.SelectedItem = combo.Properties.Items.Cast(Of ShiftSelectionComboBoxEntry).Single(Function(e) e.ShiftInfo IsNot Nothing AndAlso e.ShiftInfo.ShiftId = shiftId)
            ' Ends the assignment now, so the refresh finds the shift gone.
            MainModule.gDB.Execute("UPDATE [slaveShift] SET [validTo]=? WHERE [shiftId]=?", Date.Now, shiftId)
            Assert.Contains("nicht mehr zur Verfügung", Answer(AddressOf form.RefreshUserControl.AutoRefreshHandler.ForceRefresh, "OK"))
            Assert.Same(ShiftSelectionComboBoxEntry.NoneExistingEntry, combo.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub CtrlF12CyclesThroughTheSlaves()
        Using main As MainForm = StartUI()
            main.Show()
            ' All slave names in name order.
            Dim names = MainModule.gDB.GetDataTable("SELECT [name] FROM [slaveDevice] ORDER BY [name]").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
            ' OnKeyDown is invoked on the main form directly with Ctrl+F12.
            Dim press = Sub() GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, {New KeyEventArgs(Keys.Control Or Keys.F12)})
            press()
            Dim form = Assert.IsType(Of frmSlaveRuntime)(main.ActiveMdiChild)
            ' The first press opens a runtime window with interval preset 2.
            Assert.Equal(2, form.IntervalSelectionComboBox.SelectedIndex)
            press()
            Assert.Equal(names(1), form.GetSelectedSlaveProperties().SlaveName)
            ' names.Count - 1 more presses go from index 1 to index names.Count, which wraps to
            ' names(0). With 4 slaves, the presses show names(2), names(3) and then names(0).
            For i = 2 To names.Count
                press()
            Next
            Assert.Equal(names(0), Assert.Single(form.GetSelectedSlaves()).SlaveName)
        End Using
    End Sub

End Class
