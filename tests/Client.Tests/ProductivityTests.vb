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

    Public Sub Dispose() Implements IDisposable.Dispose
        StopClient()
    End Sub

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
        main.Show()
        main.ProductivenessViewsRibbonGroup.ItemLinks.Cast(Of BarItemLink).First().Item.PerformClick()
        Dim form = Assert.IsType(Of frmProductiveness)(main.ActiveMdiChild)
        form.SetCustomTimeRange(day.AddHours(8), day.AddHours(12))
        Return form
    End Function

    Private Shared Function Charts(form As frmProductiveness) As Dictionary(Of String, ChartControl)
        Return form.panContentTop.Controls.OfType(Of ProductivePanel).ToDictionary(Function(p) p.SlaveName, Function(p) p.Controls.OfType(Of ChartControl).Single())
    End Function

    ''' <summary>Refreshes and waits until every panel and the total show data; the chart values.</summary>
    Private Shared Function Calculate(form As frmProductiveness) As Dictionary(Of String, Double())
        form.AutoRefreshHandler.ForceRefresh()
        Dim all = Charts(form)
        all("Total") = form.panTotalProductivtiy.ChartControl
        Dim until = Date.Now.AddSeconds(20)
        Do Until all.Values.All(Function(c) c.DataSource IsNot Nothing) AndAlso form.RefreshUserControl.Enabled OrElse Date.Now > until
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
        Return all.ToDictionary(Function(c) c.Key, Function(c) DirectCast(c.Value.DataSource, IEnumerable(Of ProductivenessSeries)).Select(Function(s) s.Value).ToArray())
    End Function

    <Fact>
    Public Sub ViewShowsEachSlavesSharesAndTheTotal()
        Using main As MainForm = StartClient()
            MakeSpans(Monday)
            Dim form = OpenView(main, Monday)
            Assert.Equal({"Press1", "Saw2"}, Charts(form).Keys.OrderBy(Function(k) k))
            Dim values = Calculate(form)
            ' States: Press1's production (tier 1) a quarter of the range, Saw2's all of it.
            Assert.Equal(25, values("Press1")(0))
            Assert.Equal(100, values("Saw2")(0))
            form.CalculateProductiveStatesCheckBox.Checked = True
            values = Calculate(form)
            Assert.Equal({25, 75, 0, 0}, values("Press1"))
            Assert.Equal({62.5, 37.5, 0, 0}, values("Total"))
            main.ProductivenessShowTotalProductivityMenuItem.PerformClick()
            Assert.True(form.splProductivenessDetail.Collapsed)
        End Using
    End Sub

    Private Shared Function CalculateInService(options As SlaveProductivityCalculationOptions) As SlaveProductivityCalculationResult
        Dim task As TaskInfo = MainModule.gService.CalculateSlaveProductivityBegin(options)
        Do Until MainModule.gService.GetTaskInfo(task.Id).State = TaskStateEnum.Finished
            Thread.Sleep(50)
        Loop
        Return MainModule.gService.CalculateSlaveProductivityEnd(task.Id)
    End Function

    <Fact>
    Public Sub ServiceSumsTheSpansInTheRangePerStateAndRating()
        StartClient()
        Dim day = Monday.AddDays(7)
        MakeSpans(day)
        ' Tier 1 blinking is a state of its own, not to evaluate.
        MainModule.gDB.Execute("INSERT INTO [slaveState] ([name], [defColor]) VALUES ('Blinken', '00FF00')")
        Dim blink = MainModule.gDB.GetLastInsertId()
        MainModule.gDB.Execute("UPDATE [slaveStateRef] SET [stateId]=?, [productive]=3 WHERE [slaveId]=1 AND [pos]=1 AND [blink]=1", blink)
        Span(1, day.AddHours(11), day.AddHours(11.5), blink, 0, 0, 0)
        Dim result = CalculateInService(New SlaveProductivityCalculationOptions With {.CalculationStartTimestamp = day.AddHours(8), .CalculationEndTimestamp = day.AddHours(12),
                                        .SlaveIds = {1}.ToList(), .SlaveShiftResolveMode = ShiftResolveMode.DoeNotResolve, .IgnoreDoNotEvaluateStates = True})
        Dim press = result.SlaveProductivityList.Single()
        Assert.Equal(TimeSpan.FromHours(4), press.TotalTime)
        Assert.Equal(TimeSpan.FromHours(1), press.SlaveStates.Single(Function(s) s.Pos = 1 AndAlso Not s.IsBlink).StateTotalTime)
        Assert.Equal(TimeSpan.FromHours(0.5), press.SlaveStates.Single(Function(s) s.IsBlink).StateTotalTime)
        Assert.Equal(TimeSpan.FromHours(1), press.OffStateTotalTime)
        Assert.Equal(TimeSpan.FromHours(0.5), press.ConnectionErrorStateTotalTime)
        ' Rated: 1 h productive, 2.5 h unproductive (setup, off, no span), the blinking half hour left out.
        Assert.Equal({28.57D, 71.43D}, {ProductiveState.Productive, ProductiveState.Unproductive}.Select(Function(r) Math.Round(press.ProductiveStates.Single(Function(p) p.ProductiveState = r).ProductiveStateTotalPercentage, 2)))
        Assert.Equal(28.57D, Math.Round(result.ProductiveStateTotalPercentage, 2))
    End Sub

End Class
