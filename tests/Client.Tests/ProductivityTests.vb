Imports System.Threading
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports GARNELIA.WIN.Client.Task
Imports GARNELIA.WIN.DTO
Imports Xunit

''' <summary>GARNELIA-WIN.exe (006): the productivity module, on state spans made in the test (Press1 = slave 1, Saw2 = 2).</summary>
Public Class ProductivityTests
    Implements IDisposable

    ''' <summary>A Monday; each test takes a day of its own.</summary>
    Private Shared ReadOnly Monday As New DateTime(2026, 1, 5)

    ''' <summary>
    ''' Runs after each test; tests that skip Using still get the client stopped here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopClient()
    End Sub

    ''' <summary>
    ''' Writes one state span with four channel values. The call needs at least four channels, and
    ''' the error column is always 0.
    ''' </summary>
    Private Shared Sub Span(slaveId As Integer, from As DateTime, [to] As DateTime, ParamArray channels() As Integer)
        MainModule.gDB.Execute("INSERT INTO [slaveData] ([slaveId], [datStart], [datEnd], [channel1], [channel2], [channel3], [channel4], [error]) VALUES (?, ?, ?, ?, ?, ?, ?, 0)",
                               slaveId, from, [to], channels(0), channels(1), channels(2), channels(3))
    End Sub

    ''' <summary>Press1 from 07:00: production 2 h (1 h before the range), setup 1 h, off 1 h, then no span; Saw2 production 08:00-12:00.</summary>
    Private Shared Sub MakeSpans(day As DateTime)
        Span(1, day.AddHours(7), day.AddHours(9), 1, 0, 0, 0)
        Span(1, day.AddHours(9), day.AddHours(10), 0, 2, 0, 0)
        Span(1, day.AddHours(10), day.AddHours(11), 0, 0, 0, 0)
        Span(2, day.AddHours(8), day.AddHours(12), 1, 0, 0, 0)
    End Sub

    ''' <summary>View 1 ("Halle 1": Press1, Saw2) from the ribbon's first view button, for 08:00-12:00 of the day.</summary>
    Private Shared Function OpenView(main As MainForm, day As DateTime) As frmProductiveness
        ' The main window must be shown before the ribbon command can open the view as an MDI
        ' child.
        main.Show()
        main.ProductivenessViewsRibbonGroup.ItemLinks.Cast(Of BarItemLink).First().Item.PerformClick()
        Dim form = Assert.IsType(Of frmProductiveness)(main.ActiveMdiChild)
        ' Waits until the first load has finished before changing the range, so the later refresh
        ' is not overtaken by it.
        WaitUntil(Function() form.RefreshUserControl.Enabled)
        form.SetCustomTimeRange(day.AddHours(8), day.AddHours(12))
        Return form
    End Function

    Private Shared Function Charts(form As frmProductiveness) As Dictionary(Of String, ChartControl)
        ' One chart per panel, keyed by slave name. ToDictionary throws if two panels share a
        ' name, and Single throws unless a panel holds exactly one chart.
        Return form.panContentTop.Controls.OfType(Of ProductivePanel).ToDictionary(Function(p) p.SlaveName, Function(p) p.Controls.OfType(Of ChartControl).Single())
    End Function

    ''' <summary>
    ''' Pumps messages because the view updates on the UI thread. After 20 seconds it gives up
    ''' silently, and the following assertion reports the failure.
    ''' </summary>
    Private Shared Sub WaitUntil(condition As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(20)
        Do Until condition() OrElse Date.Now > until
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Refreshes (after a running refresh) and waits until every panel and the total show data; the chart values.</summary>
    Private Shared Function Calculate(form As frmProductiveness) As Dictionary(Of String, Double())
        WaitUntil(Function() form.RefreshUserControl.Enabled)
        form.AutoRefreshHandler.ForceRefresh()
        Dim all = Charts(form)
        ' The total panel's chart is added under the key "Total", next to the slave panels.
        all("Total") = form.panTotalProductivtiy.ChartControl
        ' A chart counts as done once it has a data source and the refresh control is enabled
        ' again.
        WaitUntil(Function() all.Values.All(Function(c) c.DataSource IsNot Nothing) AndAlso form.RefreshUserControl.Enabled)
        ' One value per series point, in data source order.
        Return all.ToDictionary(Function(c) c.Key, Function(c) DirectCast(c.Value.DataSource, IEnumerable(Of ProductivenessSeries)).Select(Function(s) s.Value).ToArray())
    End Function

    <Fact>
    Public Sub ViewShowsEachSlavesSharesAndTheTotal()
        Using main As MainForm = StartClient()
            MakeSpans(Monday)
            Dim form = OpenView(main, Monday)
            ' View 1 holds exactly these two slaves.
            Assert.Equal({"Press1", "Saw2"}, Charts(form).Keys.OrderBy(Function(k) k))
            Dim values = Calculate(form)
            ' States: Press1's production (tier 1) a quarter of the range, Saw2's all of it.
            Assert.Equal(25, values("Press1")(0))
            Assert.Equal(100, values("Saw2")(0))
            form.CalculateProductiveStatesCheckBox.Checked = True
            values = Calculate(form)
            ' Rated shares for Press1: 1 h productive (08-09) and 3 h unproductive (setup, off and
            ' the span-less hour) out of 4 h, which gives 25 and 75.
            Assert.Equal({25, 75, 0, 0}, values("Press1"))
            ' The total pools both slaves: Press1's 1 h plus Saw2's 4 h makes 5 of 8 h productive,
            ' so 62.5, with 37.5 unproductive.
            Assert.Equal({62.5, 37.5, 0, 0}, values("Total"))
            ' The total's legend, rows laid out before the panel had a window, is a window inside the panel.
            Dim legend = form.panTotalProductivtiy.crtStatesLegend
            Assert.Equal(3, legend.LegendItemsCount)
            Assert.Equal(form.panTotalProductivtiy.PointToScreen(legend.Location), legend.PointToScreen(Point.Empty))
            ' Showing only the total collapses the splitter's detail panel.
            main.ProductivenessShowTotalProductivityMenuItem.PerformClick()
            Assert.True(form.splProductivenessDetail.Collapsed)
        End Using
    End Sub

    <Fact>
    Public Sub RangePresetsOptionsAndPieChart()
        Using main As MainForm = StartClient()
            Dim day = Monday.AddDays(14)
            MakeSpans(day)
            Dim form = OpenView(main, day)
            ' The fourth preset spans exactly one day, as the end minus the start shows.
            form.IntervalSelectionComboBox.SelectedIndex = 3
            Assert.Equal(TimeSpan.FromDays(1), form.IntervalEndDateEdit.DateTime.Date + form.IntervalEndTimeEdit.Time.TimeOfDay - form.IntervalStartDateEdit.DateTime.Date - form.IntervalStartTimeEdit.Time.TimeOfDay)
            ' The pie chart is only offered while productive states are calculated.
            Assert.False(form.ChartTypePieRadioButton.Enabled)
            form.SetCustomTimeRange(day.AddHours(8), day.AddHours(12))
            form.CalculateProductiveStatesCheckBox.Checked = True
            form.ChartTypePieRadioButton.Checked = True
            Assert.Equal({25, 75, 0, 0}, Calculate(form)("Press1"))
            Assert.IsType(Of PieSeriesView)(Charts(form)("Press1").Series(0).View)
            form.CalculateProductiveStatesCheckBox.Checked = False
            ' Turning the rating off switches the chart type back to bars.
            Assert.True(form.ChartTypeBarRadioButton.Checked)
        End Using
    End Sub

    Private Shared Sub Mouse(target As Control, name As String, button As MouseButtons, x As Integer, y As Integer)
        ' Calls the control's protected On* mouse method by reflection, so the panel's handlers
        ' run without real input. The click count is 1.
        GetType(Control).GetMethod(name, System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(target, {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    <Fact>
    Public Sub PanelsAreArrangedSavedResetRemovedAndShownFullScreen()
        Using main As MainForm = StartClient()
            main.Show()
            ' View 2, from the second view button, holds one panel, the one that the Finally block
            ' restores as slave 3.
            main.ProductivenessViewsRibbonGroup.ItemLinks.Cast(Of BarItemLink).ElementAt(1).Item.PerformClick()
            Dim form = Assert.IsType(Of frmProductiveness)(main.ActiveMdiChild)
            Dim lathe = form.panContentTop.Controls.OfType(Of ProductivePanel).Single()
            Dim start = lathe.Location
            Mouse(lathe, "OnMouseDown", MouseButtons.Left, 10, 5)
            Mouse(lathe, "OnMouseMove", MouseButtons.Left, 40, 25)
            ' Dragging from (10,5) to (40,25) moves the panel by 30 and 20, which is the saved
            ' position.
            Mouse(lathe, "OnMouseUp", MouseButtons.Left, 10, 5)
            ' A release near the right end of the top edge switches the panel to its zoomed size,
            ' which is saved straight away.
            Mouse(lathe, "OnMouseUp", MouseButtons.Left, lathe.Width - 40, 5)
            Dim saved = MainModule.gService.GetViewById(2).ViewSlaves.Single()
            Assert.Equal({start.X + 30, start.Y + 20}, {saved.X, saved.Y})
            Assert.Equal(ProductivePanelSize.ZoomedSize, saved.ProductiveSize)

            ' Reset puts the saved size back to normal and unzooms the panel.
            form.mnuContextReset.PerformClick()
            Assert.Equal(ProductivePanelSize.NormalSize, MainModule.gService.GetViewById(2).ViewSlaves.Single().ProductiveSize)
            Assert.False(lathe.Zoomed)

            ' A right-button release opens the context menu. The menu is closed before its Remove
            ' item is clicked.
            Mouse(lathe, "OnMouseUp", MouseButtons.Right, 50, 50)
            form.mnuContext.Close()
            Try
                Answer(AddressOf form.mnuContextRemove.PerformClick, "Yes")
                Assert.Empty(form.panContentTop.Controls.OfType(Of ProductivePanel))
            Finally
                ' Restores view 2 to its single slave, whether or not the removal worked.
                MainModule.gDB.Execute("DELETE FROM [viewSlaves] WHERE [viewId]=2")
                MainModule.gDB.Execute("INSERT INTO [viewSlaves] ([viewId], [slaveId]) VALUES (2, 3)")
            End Try

            main.ProductivenessFullscreenMenuItem.PerformClick()
            Assert.True(form.picClose.Visible)
            ' Escape, sent through the protected key handler, leaves full screen and hides the
            ' close picture.
            GetType(Control).GetMethod("OnKeyUp", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(form, {New KeyEventArgs(Keys.Escape)})
            Assert.False(form.picClose.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub LegendIsLaidOutAgainWhenItsRowCountChanges()
        ' Six items in a legend with no title, rendered at a fixed 300×100.
        Using legend As New ChartLegend With {.Size = New Size(300, 100), .LegendTitleVisible = False}
            For i = 1 To 6
                legend.AddLegendItem("Zustand " & i, "1:00", Color.Red, False, False)
            Next
            ' Renders the legend to PNG and returns it as a Base64 string, so two layouts can be
            ' compared as strings.
            Dim look = Function()
                           Using b As New Bitmap(300, 100), stream As New IO.MemoryStream
                               legend.DrawToBitmap(b, New Rectangle(0, 0, 300, 100))
                               b.Save(stream, Imaging.ImageFormat.Png)
                               Return Convert.ToBase64String(stream.ToArray())
                           End Using
                       End Function
            Dim oneColumn = look()
            legend.MaxRowCount = 4
            ' Six items in at most four rows need another column, so the rendered picture must
            ' change.
            Assert.NotEqual(oneColumn, look())
        End Using
    End Sub

    <Fact>
    Public Sub TotalSeriesKeepTheLongestStatesAndARest()
        Dim result As New SlaveProductivityCalculationResult
        For Each share In {50, 30, 15, 5}
            result.StateProductivityList.Add(New SlaveStateProductivity With {.StateName = "Zustand " & share, .StateColor = Color.Red, .IsBlink = share = 30,
                                             .StateTotalTime = TimeSpan.FromMinutes(share), .StateTotalPercentage = share})
        Next
        ' Shares of 50, 30, 15 and 5, with three points allowed: the two longest states stay, and
        ' 15 plus 5 form a rest of 20.
        Dim series = New ProductivenessChartDataService().GetTotalSeries(ProductivenessToolbox.GetTotalPanelInfoFromCalculationResult(result), New ChartDataServiceOptions(False, False, 3)).ToList()
        Assert.Equal({50.0, 30, 20}, series.Select(Function(p) p.Value))
        Assert.Equal({1, 2, 3}, series.Select(Function(p) p.Argument))
        ' Only the blinking state, the one with a share of 30, is hatched.
        Assert.Equal({False, True, False}, series.Select(Function(p) p.IsHatched))
        ' The rest point is drawn in white.
        Assert.Equal(Color.White, series.Last().Color)
    End Sub

    Private Shared Function CalculateInService(options As SlaveProductivityCalculationOptions) As SlaveProductivityCalculationResult
        ' Starts the calculation as a task in the service and polls every 50 ms, with no time
        ' limit, until the task is finished before fetching the result.
        Dim task As TaskInfo = MainModule.gService.CalculateSlaveProductivityBegin(options)
        Do Until MainModule.gService.GetTaskInfo(task.Id).State = TaskStateEnum.Finished
            Thread.Sleep(50)
        Loop
        Return MainModule.gService.CalculateSlaveProductivityEnd(task.Id)
    End Function

    <Fact>
    Public Sub PanelInfoTakesTheStatesRatingsAndCounterFiguresOfTheRange()
        ' Started without Using; Dispose stops the client.
        StartClient()
        Dim day = Monday.AddDays(7)
        MakeSpans(day)
        ' Tier 1 blinking is a state of its own, not to evaluate.
        MainModule.gDB.Execute("INSERT INTO [slaveState] ([name], [defColor]) VALUES ('Blinken', '00FF00')")
        Dim blink = MainModule.gDB.GetLastInsertId()
        ' Press1's blinking tier 1 is pointed at the new state with productive set to 3, which the
        ' ratings below leave out.
        MainModule.gDB.Execute("UPDATE [slaveStateRef] SET [stateId]=?, [productive]=3 WHERE [slaveId]=1 AND [pos]=1 AND [blink]=1", blink)
        ' Half of the hour that had no span now blinks. This leaves 11:30-12:00 without a span,
        ' the 1800 s gap below.
        Span(1, day.AddHours(11), day.AddHours(11.5), blink, 0, 0, 0)
        ' Counter4 (slave 4) runs order 1006 (id 6, 10 s per signal) 10 minutes from 08:00 and counts 30 signals; those before its start are not its.
        MainModule.gService.FlushCounter()
        MainModule.gDB.Execute("UPDATE [order] SET [orderState]=0, [realSignals]=0, [timePerSignal]=10 WHERE [slaveId]=4")
        ' These 5 signals arrive before the order starts and must not count for it.
        ServiceCommand("count 4 5")
        MainModule.gService.StartOrder(6)
        ServiceCommand("count 4 30")
        MainModule.gService.FlushCounter()
        ' Fixes the run to 08:00-08:10, so 600 s for 30 signals.
        MainModule.gDB.Execute("UPDATE [order] SET [realBeginTime]=?, [realEndTime]=?, [orderState]=0 WHERE [id]=6", day.AddHours(8), day.AddHours(8).AddMinutes(10))
        Dim result = CalculateInService(New SlaveProductivityCalculationOptions With {.CalculationStartTimestamp = day.AddHours(8), .CalculationEndTimestamp = day.AddHours(12),
                                        .SlaveIds = {1, 4}.ToList(), .SlaveShiftResolveMode = ShiftResolveMode.DoeNotResolve, .IgnoreDoNotEvaluateStates = True})
        Dim press = ProductivenessToolbox.GetSlavePanelInfoFromCalculationResult(result.SlaveProductivityList(0), False)
        ' 1 h of production and 0.5 h of blinking in the range, 1 h off, and 0.5 h with no span.
        Assert.Equal({3600.0, 1800, 3600, 1800}, {press.State1Solid.ActiveTime, press.State1Blink.ActiveTime, press.OffTime, press.TotalTime - press.TotalConnectedTime})
        ' Rated: 1 h productive, 2.5 h unproductive (setup, off, no span), the blinking half hour left out.
        Assert.Equal({28.57D, 71.43D}, {press.TotalProductivePercentage, press.TotalUnproductivePercentage}.Select(Function(p) Math.Round(CDec(p), 2)))
        ' 600 s for 30 signals: 20 s each, half as fast as planned.
        Dim counter = ProductivenessToolbox.GetSlavePanelInfoFromCalculationResult(result.SlaveProductivityList(1), False).RangeProductivity
        ' 20 s per signal against 10 s planned is 50 % productivity.
        Assert.Equal({50D, 20D, 10D}, {counter.Productivity, counter.RealTimePerSignal, counter.TargetTimePerSignal})

        ' Lathe3's shift, Mondays 08:00-09:00 since the day: of its spans only that hour counts.
        MainModule.gDB.Execute("INSERT INTO [shift] ([name]) VALUES ('Früh')")
        Dim shift = MainModule.gDB.GetLastInsertId()
        MainModule.gDB.Execute("INSERT INTO [shiftTime] ([shiftId], [startDayOfWeek], [endDayOfWeek], [startTime], [endTime]) VALUES (?, 1, 1, '08:00:00', '09:00:00')", shift)
        MainModule.gDB.Execute("INSERT INTO [slaveShift] ([slaveId], [shiftId], [validFrom]) VALUES (3, ?, ?)", shift, day)
        ' Inside the shift hour Lathe3 produces 08:00-08:30 and sets up 08:30-09:00. The week-long
        ' range holds one Monday, so the total is 3600 s and productive time is 50 %.
        Span(3, day.AddHours(7), day.AddHours(8.5), 1, 0, 0, 0)
        Span(3, day.AddHours(8.5), day.AddHours(12), 0, 2, 0, 0)
        Dim lathe As DB.DTO.ProductivityPanelInfo
        Try
            lathe = ProductivenessToolbox.GetSlavePanelInfoFromCalculationResult(CalculateInService(New SlaveProductivityCalculationOptions With {.CalculationStartTimestamp = day, .CalculationEndTimestamp = day.AddDays(7),
                                       .SlaveIds = {3}.ToList(), .SlaveShiftResolveMode = ShiftResolveMode.ResolveSingle, .ShiftId = shift}).SlaveProductivityList.Single(), False)
        Finally
            ' Other tests find the shifts and states as the seed has them.
            For Each table In {"shiftTime", "slaveShift"}
                MainModule.gDB.Execute("DELETE FROM [" & table & "] WHERE [shiftId]=?", shift)
            Next
            MainModule.gDB.Execute("DELETE FROM [shift] WHERE [id]=?", shift)
            ' Puts back the state and the productive value that tier 1 blinking had before this
            ' test.
            MainModule.gDB.Execute("UPDATE [slaveStateRef] SET [stateId]=1, [productive]=1 WHERE [slaveId]=1 AND [pos]=1 AND [blink]=1")
            MainModule.gDB.Execute("DELETE FROM [slaveState] WHERE [id]=?", blink)
        End Try
        Assert.Equal(3600.0, lathe.TotalTime)
        Assert.Equal(50.0, lathe.TotalProductivePercentage)
    End Sub

    <Fact>
    Public Sub SlaveIsAddedFromTheRibbon()
        Using main As MainForm = StartClient()
            Dim form = OpenView(main, Monday)
            Try
                Answer(AddressOf main.ProductivenessAddSlaveMenuItem.PerformClick, "OK",
                       Sub(d)
                           Dim slaves = CType(d, frmSelectSlave).broSlaves
                           ' Selects the Counter4 entry by its text before Answer presses OK.
                           slaves.SelectedIndex = Enumerable.Range(0, slaves.Items.Count).First(Function(i) slaves.ItemText(i) = "Counter4")
                       End Sub)
                WaitUntil(Function() Charts(form).ContainsKey("Counter4"))
                ' A performance slave's panel takes the range style.
                Assert.Equal(ProductiveDisplayStyle.Range, form.panContentTop.Controls.OfType(Of ProductivePanel).Single(Function(p) p.SlaveName = "Counter4").DisplayStyle)
            Finally
                ' Takes Counter4 out of view 1 again, so other tests see the view as seeded.
                MainModule.gDB.Execute("DELETE FROM [viewSlaves] WHERE [viewId]=1 AND [slaveId]=4")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BackgroundIsChosenFromTheRibbonWithItsZoom()
        Using main As MainForm = StartClient()
            Dim form = OpenView(main, Monday)
            Dim file = IO.Path.Combine(DataDir, "Halle.png")
            ' A blank 400×300 picture saved as the background file.
            Using bitmap As New Bitmap(400, 300)
                bitmap.Save(file)
            End Using
            Try
                Answer(AddressOf main.ProductivenessSelectBackgroundMenuItem.PerformClick, "OK",
                       Sub(d)
                           Dim dialog = CType(d, frmConfigBackground)
                           dialog.optCustomBackground.Checked = True
                           dialog.txtBackgroundFile.Text = file
                           dialog.optSizeCustom.Checked = True
                           dialog.txtSizeCustom.Value = 50
                       End Sub)
                WaitUntil(Function() form.panBackgroundImage.Image IsNot Nothing)
                ' A custom zoom of 50 % halves the 400-pixel width to 200.
                Assert.Equal(200, form.panBackgroundImage.Width)
            Finally
                ' Removes view 1's background again, even if the checks failed.
                ViewHandler.DeleteBackground(MainModule.gService, 1)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EditButtonOpensTheSlavesConfigurationAndZoomEnlargesTheTotal()
        Using main As MainForm = StartClient()
            Dim form = OpenView(main, Monday)
            Dim saw = form.panContentTop.Controls.OfType(Of ProductivePanel).Single(Function(p) p.SlaveName = "Saw2")
            ' A release near the panel's right edge at the top opens the slave configuration
            ' dialog. Answer cancels it and returns its text.
            Assert.Equal("Slave konfigurieren", Answer(Sub() Mouse(saw, "OnMouseUp", MouseButtons.Left, saw.Width - 10, 5), "Abbrechen"))
            Dim total = form.panTotalProductivtiy
            Dim width = total.Width
            ' Pressing the zoom picture changes the total panel's width.
            Mouse(total.picZoom, "OnMouseDown", MouseButtons.Left, 5, 5)
            Assert.NotEqual(width, total.Width)
            ' The splitter's first position leaves the total room for its zoomed size.
            Assert.InRange(total.Bottom, 1, form.splProductivenessDetail.Panel2.Height)
        End Using
    End Sub

End Class
