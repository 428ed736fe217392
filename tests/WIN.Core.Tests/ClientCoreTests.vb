Imports GARNELIA.WIN.DTO
Imports Xunit

' The tests of this assembly share the data folder that the environment variable names.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The DTO rules that the client's modules rest on.</summary>
Public Class ClientCoreTests

    <Fact>
    Public Sub ShiftRules_FindMisorderedAndOverlappingTimes()
        ' Builds a ShiftTime from day-of-week numbers and hours added to today's midnight, so only
        ' the day numbers and hours matter.
        Dim time = Function(startDay As Integer, startHour As Integer, endDay As Integer, endHour As Integer) New ShiftTime With {
            .StartDayOfWeek = startDay, .StartTime = Date.Today.AddHours(startHour), .EndDayOfWeek = endDay, .EndTime = Date.Today.AddHours(endHour)}
        ' Two night shifts, 22 to 6 from day 1 into day 2 and from day 2 into day 3. They neither
        ' misorder nor overlap.
        Dim nights = {time(1, 22, 2, 6), time(2, 22, 3, 6)}
        Assert.False(DTOToolBox.Shift.ShiftTimespansAreMisordered(nights))
        Assert.False(DTOToolBox.Shift.ShiftTimesHaveTimespanOverlap(nights))
        ' On a single day, an end at 6 that comes before a start at 14 is misordered.
        Assert.True(DTOToolBox.Shift.ShiftTimespansAreMisordered({time(3, 14, 3, 6)}))
        ' A shift from 5 to 8 on day 2 overlaps the first night, which runs until 6 on day 2.
        Assert.True(DTOToolBox.Shift.ShiftTimesHaveTimespanOverlap(nights.Concat({time(2, 5, 2, 8)})))
    End Sub

    <Fact>
    Public Sub OrderTemplatePlan_GivesEndDateForCountAndCountForEndDate()
        ' Monday 2026-12-14, orders on Mondays and Wednesdays.
        Dim template As New OrderTemplateProperties With {.ScheduleBeginDate = New Date(2026, 12, 14), .DayMon = True, .DayWed = True}
        ' From a Monday start with Mondays and Wednesdays, four orders fall on Mon, Wed, Mon, Wed,
        ' so the end is the second Wednesday, nine days on. An end on the second Tuesday counts
        ' Mon, Wed, Mon, which is three. With neither given, RepeatCount is Nothing.
        Assert.Equal(New Date(2026, 12, 23), DTOToolBox.OrderTemplate.GetOrderTemplateScheduleInfo(template, Nothing, 4).ScheduleEndDate.Value)
        Assert.Equal(3, DTOToolBox.OrderTemplate.GetOrderTemplateScheduleInfo(template, New Date(2026, 12, 22), Nothing).RepeatCount)
        Assert.Null(DTOToolBox.OrderTemplate.GetOrderTemplateScheduleInfo(template, Nothing, Nothing).RepeatCount)
    End Sub

End Class
