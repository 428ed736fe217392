Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.DB.DTO

Namespace Modules.SlaveRuntime

    ''' <summary>A span of the single bar's rows: a comment, an order (with its targets) or a shift's working time.</summary>
    Public Class FloatBarSpan
        Public Property Id As Integer
        Public Property StartDate As Date
        Public Property EndDate As Date
        Public Property Text As String
        Public Property Color As Color
        Public Property TargetAmount As Decimal
        Public Property TargetEndDate As Date?
        Public Property AutoEndDate As Date?
    End Class

    ''' <summary>
    ''' What the single bar shows: one slave's state records over a time range, its comments, orders and shift times.
    ''' </summary>
    Public Interface ISingleFloatBarViewInfo
        ReadOnly Property SlaveId As Integer
        ReadOnly Property Title As String
        ReadOnly Property StartDate As Date
        ReadOnly Property EndDate As Date
        ReadOnly Property FutureLimit As Date
        ReadOnly Property Data As IList(Of SlaveRuntimeData)
        ReadOnly Property Markers As IList(Of FloatBarSpan)
        ReadOnly Property Orders As IList(Of FloatBarSpan)
        ReadOnly Property Shifts As IList(Of FloatBarSpan)
    End Interface

    ''' <summary>The single bar of the one slave of a runtime calculation, with the rows read from the database.</summary>
    Public Class SingleFloatBarViewInfo
        Implements ISingleFloatBarViewInfo

        Public Sub New(result As SlaveRuntimeResult, options As CalculationsOptions, db As SqlDatabase)
            ' Single requires the result to hold exactly one slave and throws otherwise. The
            ' constructor runs three queries at once: comments, orders and shift times.
            Dim slave = result.Slaves.Single()
            SlaveId = slave.SlaveId
            Title = slave.SlaveName
            StartDate = result.StartDate
            EndDate = result.EndDate
            FutureLimit = result.FutureLimit
            Data = slave.SlaveRuntimeDataSource
            ' Both queries keep rows that overlap the range: they start before its end and end
            ' after its start. The arguments follow the order of the ? placeholders.
            Dim sStart = ToolBox.SqlFormatDateTime(StartDate), sEnd = ToolBox.SqlFormatDateTime(EndDate)
            ' A comment without text gets an empty string, and one without a colour gets a fixed
            ' default colour.
            Markers = db.GetDataTable(Translate._C("SELECT [id], [datStart], [datEnd], [text], [color] FROM [slaveStateMarker] WHERE [slaveId]=? AND [datStart]<? AND [datEnd]>? ORDER BY [datStart]"), SlaveId, sEnd, sStart).Rows.Cast(Of DataRow).
                Select(Function(r) New FloatBarSpan With {.Id = CInt(r("id")), .StartDate = CDate(r("datStart")), .EndDate = CDate(r("datEnd")), .Text = If(IsDBNull(r("text")), "", CStr(r("text"))),
                                                          .Color = Util.ColorFromString(If(IsDBNull(r("color")), "FF0000", CStr(r("color"))))}).ToList()
            ' An order still running, with no real end, extends to FutureLimit. The auto-stop time
            ' counts only when it is enabled.
            Orders = db.GetDataTable(Translate._C("SELECT [id], [number], [realBeginTime], [realEndTime], [targetAmount], [targetEndTime], [autoStopTimeEnabled], [autoStopTime] FROM [order] WHERE [slaveId]=? AND [realBeginTime]<? AND ([realEndTime] IS NULL OR [realEndTime]>?) ORDER BY [realBeginTime]"), SlaveId, sEnd, sStart).Rows.Cast(Of DataRow).
                Select(Function(r) New FloatBarSpan With {.Id = CInt(r("id")), .Text = CStr(r("number")), .StartDate = CDate(r("realBeginTime")), .EndDate = If(IsDBNull(r("realEndTime")), FutureLimit, CDate(r("realEndTime"))),
                                                          .TargetAmount = CDec(r("targetAmount")), .TargetEndDate = If(IsDBNull(r("targetEndTime")), New Date?(), CDate(r("targetEndTime"))),
                                                          .AutoEndDate = If(IsDBNull(r("autoStopTime")) OrElse Not CBool(r("autoStopTimeEnabled")), New Date?(), CDate(r("autoStopTime")))}).ToList()
            Shifts = GetShiftTimes(options, db)
        End Sub

        ''' <summary>
        ''' The working times in the range of the shifts assigned to the slave (while assigned): all shifts, the one
        ''' shift chosen, or none when shifts are not applied.
        ''' </summary>
        Private Function GetShiftTimes(options As CalculationsOptions, db As SqlDatabase) As List(Of FloatBarSpan)
            Dim result As New List(Of FloatBarSpan)
            If options.SlaveShiftResolveMode = ShiftResolveMode.DoeNotResolve Then Return result
            Dim rows = db.GetDataTable(Translate._C("SELECT s.[id], s.[name], a.[validFrom], a.[validTo], t.[startDayOfWeek], t.[startTime], t.[endDayOfWeek], t.[endTime] FROM [slaveShift] a INNER JOIN [shift] s ON s.[id]=a.[shiftId] INNER JOIN [shiftTime] t ON t.[shiftId]=s.[id] WHERE a.[slaveId]=?"), SlaveId)
            For Each r As DataRow In rows.Rows
                ' In ResolveSingle mode only rows of options.ShiftId are kept; without a ShiftId,
                ' 0 is compared.
                If options.SlaveShiftResolveMode = ShiftResolveMode.ResolveSingle AndAlso CInt(r("id")) <> options.ShiftId.GetValueOrDefault() Then Continue For
                ' An assignment without an end date is treated as lasting to Date.MaxValue.
                Dim validFrom = CDate(r("validFrom")), validTo = If(IsDBNull(r("validTo")), Date.MaxValue, CDate(r("validTo")))
                Dim startDay = CInt(r("startDayOfWeek"))
                ' Starting a week before the range catches shift times that began before it and
                ' still reach into it.
                Dim day = StartDate.Date.AddDays(-7)
                Do While day < EndDate
                    ' Days of the week: 1 = Monday ... 7 = Sunday.
                    If (CInt(day.DayOfWeek) + 6) Mod 7 + 1 = startDay Then
                        ' Sunday (DayOfWeek 0) gives (0+6) Mod 7 + 1 = 7 and Monday (1) gives 1,
                        ' so the test matches the stored weekday numbering.
                        Dim b = day + TimeSpan.Parse(CStr(r("startTime")))
                        ' The end day is counted forward from the start day: a shift starting
                        ' Friday (5) and ending Monday (1) ends (1−5+7) Mod 7 = 3 days later.
                        Dim e = day.AddDays((CInt(r("endDayOfWeek")) - startDay + 7) Mod 7) + TimeSpan.Parse(CStr(r("endTime")))
                        ' A shift that ends on its start weekday no later than its start time
                        ' wraps a full week. For example, Monday 06:00 to Monday 06:00 lasts seven
                        ' days.
                        If e <= b Then e = e.AddDays(7)
                        ' The time is clipped to the assignment period. It is kept only if it is
                        ' still non-empty and overlaps the range.
                        If b < validFrom Then b = validFrom
                        If e > validTo Then e = validTo
                        If b < EndDate AndAlso e > StartDate AndAlso b < e Then result.Add(New FloatBarSpan With {.Id = CInt(r("id")), .Text = CStr(r("name")), .StartDate = b, .EndDate = e})
                    End If
                    day = day.AddDays(1)
                Loop
            Next
            ' Sorting by start is what the single-pass gap search in Draw relies on.
            Return result.OrderBy(Function(s) s.StartDate).ToList()
        End Function

        ''' <summary>
        ''' All of these are set only in the constructor.
        ''' </summary>
        Public ReadOnly Property SlaveId As Integer Implements ISingleFloatBarViewInfo.SlaveId
        Public ReadOnly Property Title As String Implements ISingleFloatBarViewInfo.Title
        Public ReadOnly Property StartDate As Date Implements ISingleFloatBarViewInfo.StartDate
        Public ReadOnly Property EndDate As Date Implements ISingleFloatBarViewInfo.EndDate
        Public ReadOnly Property FutureLimit As Date Implements ISingleFloatBarViewInfo.FutureLimit
        Public ReadOnly Property Data As IList(Of SlaveRuntimeData) Implements ISingleFloatBarViewInfo.Data
        Public ReadOnly Property Markers As IList(Of FloatBarSpan) Implements ISingleFloatBarViewInfo.Markers
        Public ReadOnly Property Orders As IList(Of FloatBarSpan) Implements ISingleFloatBarViewInfo.Orders
        Public ReadOnly Property Shifts As IList(Of FloatBarSpan) Implements ISingleFloatBarViewInfo.Shifts
    End Class

End Namespace
