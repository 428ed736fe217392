Imports GARNELIA.WIN.DTO
Imports Xunit

' The tests of this assembly share the data folder that the environment variable names.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The client's settings and the DTO rules that its modules rest on.</summary>
Public Class ClientCoreTests

    Public Sub New()
        Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, IO.Path.Combine(IO.Path.GetTempPath(), "ClientCoreTests-" & Guid.NewGuid().ToString("N")))
    End Sub

    <Fact>
    Public Sub Configuration_KeepsTheUsersOptionsAndWindowPosition()
        Assert.True(Configuration.SlaveRuntime.ShowShiftNames)
        Configuration.SlaveRuntime.ShowShiftNames = False
        Configuration.Productiveness.ChartType = ProductivenessFormChartType.Pie
        Assert.False(Configuration.SlaveRuntime.ShowShiftNames)
        Assert.Equal(ProductivenessFormChartType.Pie, Configuration.Productiveness.ChartType)

        Using form As New Form With {.Name = "frmTest", .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(20, 30, 400, 300)},
              other As New Form With {.Name = "frmTest"}
            Configuration.SaveWindowPos(form)
            Configuration.LoadWindowPos(other)
            Assert.Equal(New Rectangle(20, 30, 400, 300), other.Bounds)
        End Using
    End Sub

    <Fact>
    Public Sub UserPermission_AllowsAllUnlessTheWorkstationForbids()
        Assert.True(Configuration.UserPermission.CanOpenRoutingModul)
        INI.SetValue(Configuration.DBINIPath, "UserPermission", "CanOpenRoutingModul", 0)
        INI.SetValue(Configuration.DBINIPath, "UserPermission", "CanAddOrder", 0)
        Assert.False(Configuration.UserPermission.CanOpenRoutingModul)
        Assert.True(Configuration.UserPermission.CanOpenOrderModul)
        Assert.True(Configuration.UserPermission.CanAddOrEditOrder)
        INI.SetValue(Configuration.DBINIPath, "UserPermission", "CanEditOrder", 0)
        Assert.False(Configuration.UserPermission.CanAddOrEditOrder)
    End Sub

    <Fact>
    Public Sub ShiftRules_FindMisorderedAndOverlappingTimes()
        Dim time = Function(startDay As Integer, startHour As Integer, endDay As Integer, endHour As Integer) New ShiftTime With {
            .StartDayOfWeek = startDay, .StartTime = Date.Today.AddHours(startHour), .EndDayOfWeek = endDay, .EndTime = Date.Today.AddHours(endHour)}
        Dim nights = {time(1, 22, 2, 6), time(2, 22, 3, 6)}
        Assert.False(DTOToolBox.Shift.ShiftTimespansAreMisordered(nights))
        Assert.False(DTOToolBox.Shift.ShiftTimesHaveTimespanOverlap(nights))
        Assert.True(DTOToolBox.Shift.ShiftTimespansAreMisordered({time(3, 14, 3, 6)}))
        Assert.True(DTOToolBox.Shift.ShiftTimesHaveTimespanOverlap(nights.Concat({time(2, 5, 2, 8)})))
    End Sub

    <Fact>
    Public Sub OrderTemplatePlan_GivesEndDateForCountAndCountForEndDate()
        ' Monday 2026-12-14, orders on Mondays and Wednesdays.
        Dim template As New OrderTemplateProperties With {.ScheduleBeginDate = New Date(2026, 12, 14), .DayMon = True, .DayWed = True}
        Assert.Equal(New Date(2026, 12, 23), DTOToolBox.OrderTemplate.GetOrderTemplateScheduleInfo(template, Nothing, 4).ScheduleEndDate.Value)
        Assert.Equal(3, DTOToolBox.OrderTemplate.GetOrderTemplateScheduleInfo(template, New Date(2026, 12, 22), Nothing).RepeatCount)
        Assert.Null(DTOToolBox.OrderTemplate.GetOrderTemplateScheduleInfo(template, Nothing, Nothing).RepeatCount)
    End Sub

End Class
