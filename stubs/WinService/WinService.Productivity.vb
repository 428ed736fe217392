' Stand-in for the WIN service's productivity calculation: each slave's state spans ([slaveData]) in the
' range and its shifts, summed per state and per productivity rating; its orders in the range give the counter figures.
Imports GARNELIA.WIN
Imports GARNELIA.WIN.Client.Task
Imports GARNELIA.WIN.DTO

Partial Public Class WinService

    ''' <summary>Of the states on at once, the first rating in this order counts for the span.</summary>
    Private Shared ReadOnly RATING_ORDER As ProductiveState() = {ProductiveState.Unproductive, ProductiveState.Productive, ProductiveState.Undefined, ProductiveState.NotToEvaluate}

    Public Function CalculateSlaveProductivityBegin(options As SlaveProductivityCalculationOptions) As TaskInfo
        FlushCounter()
        Return StartTask(Function() CalculateSlaveProductivity(options))
    End Function

    Public Function CalculateSlaveProductivityEnd(id As Guid) As SlaveProductivityCalculationResult
        Return EndTask(Of SlaveProductivityCalculationResult)(id)
    End Function

    ''' <summary>The task is forgotten; its work runs out unseen.</summary>
    Public Sub AbortTask(id As Guid)
        mTasks.TryRemove(id, Nothing)
    End Sub

    Friend Function CalculateSlaveProductivity(options As SlaveProductivityCalculationOptions) As SlaveProductivityCalculationResult
        Dim result As New SlaveProductivityCalculationResult With {
            .ProductiveStateName = "Produktiv", .ProductiveStateColor = SpecialColors.Productive,
            .UnproductiveStateName = "Nicht produktiv", .UnproductiveStateColor = SpecialColors.Unproductive,
            .UndefinedStateName = "Nicht definiert", .UndefinedStateColor = SpecialColors.Undefined}
        result.SlaveProductivityList = options.SlaveIds.Select(Function(id) CalculateSlave(id, options)).ToList()
        Dim slaves = result.SlaveProductivityList
        result.AllSlavesHaveOnlyUndefiniedProductiveStates = slaves.All(Function(s) s.NoProductivityStatesConfigured)
        result.AllSlavesHaveOnlyDoNotEvaluateProductiveStates = slaves.All(Function(s) s.OnlyProductivityStateDoNotEvaluateConfigured)
        Dim base As Double = slaves.Sum(Function(s) GetBase(s, options))
        Dim total = Function(rating As ProductiveState) TimeSpan.FromSeconds(slaves.Sum(Function(s) s.ProductiveStates.First(Function(p) p.ProductiveState = rating).ProductiveStateTotalTime.TotalSeconds))
        result.ProductiveStateTotalTime = total(ProductiveState.Productive)
        result.UnproductiveStateTotalTime = total(ProductiveState.Unproductive)
        result.UndefinedStateTotalTime = total(ProductiveState.Undefined)
        result.ProductiveStateTotalPercentage = Share(result.ProductiveStateTotalTime, base)
        result.UnproductiveStateTotalPercentage = Share(result.UnproductiveStateTotalTime, base)
        result.UndefinedStateTotalPercentage = Share(result.UndefinedStateTotalTime, base)
        Dim states = slaves.SelectMany(Function(s) s.SlaveStates.Concat({
            New SlaveStateProductivity With {.StateName = s.OffStateName, .StateColor = s.OffStateColor, .ProductiveState = s.OffStateProductive, .StateTotalTime = s.OffStateTotalTime},
            New SlaveStateProductivity With {.StateName = s.ConnectionErrorStateName, .StateColor = s.ConnectionErrorStateColor, .ProductiveState = s.ConnectionErrorStateProductive, .StateTotalTime = s.ConnectionErrorStateTotalTime}}))
        For Each group In states.Where(Function(s) s.StateTotalTime > TimeSpan.Zero AndAlso Not (options.IgnoreDoNotEvaluateStates AndAlso s.ProductiveState = ProductiveState.NotToEvaluate)).
                GroupBy(Function(s) Tuple.Create(s.StateName, s.IsBlink, s.StateColor))
            Dim time As TimeSpan = TimeSpan.FromSeconds(group.Sum(Function(s) s.StateTotalTime.TotalSeconds))
            result.StateProductivityList.Add(New SlaveStateProductivity With {.StateName = group.Key.Item1, .IsBlink = group.Key.Item2, .StateColor = group.Key.Item3, .StateId = group.First().StateId,
                                             .ProductiveState = group.First().ProductiveState, .StateTotalTime = time, .StateTotalPercentage = Share(time, base)})
        Next
        Return result
    End Function

    ''' <summary>The time the shares refer to: the slave's time, without the not-to-evaluate time when that is ignored.</summary>
    Private Shared Function GetBase(slave As SlaveProductivity, options As SlaveProductivityCalculationOptions) As Double
        Return slave.TotalTime.TotalSeconds - If(options.IgnoreDoNotEvaluateStates, slave.ProductiveStates.First(Function(p) p.ProductiveState = ProductiveState.NotToEvaluate).ProductiveStateTotalTime.TotalSeconds, 0)
    End Function

    Private Shared Function Share(time As TimeSpan, base As Double) As Decimal
        Return If(base <= 0, 0D, CDec(time.TotalSeconds / base * 100))
    End Function

    ''' <summary>
    ''' Each span counts with the part inside the range and the shift; a span's lamps count for their states
    ''' (error flag: the connection error state, no lamp: the off state), time without span is a connection error.
    ''' </summary>
    Private Function CalculateSlave(slaveId As Integer, options As SlaveProductivityCalculationOptions) As SlaveProductivity
        Dim device As DataRow = mHost.DB.GetDataRow("SELECT [name], [type], [productiveOffState], [productiveErrorState] FROM [slaveDevice] WHERE [id]=?", slaveId)
        If device Is Nothing Then Throw New ArgumentException(String.Format("Der Slave {0} existiert nicht.", slaveId))
        Dim windows As List(Of Tuple(Of DateTime, DateTime)) = GetShiftWindows(slaveId, options)
        Dim inside = Function(start As DateTime, [end] As DateTime) windows.Sum(Function(w) Math.Max(0, (If([end] < w.Item2, [end], w.Item2) - If(start > w.Item1, start, w.Item1)).TotalSeconds))
        Dim slave As New SlaveProductivity With {.SlaveId = slaveId, .SlaveName = device("name").ToString(), .DeviceType = CType(CInt(device("type")), DeviceTypeEnum),
            .TotalTime = TimeSpan.FromSeconds(windows.Sum(Function(w) (w.Item2 - w.Item1).TotalSeconds)),
            .ShiftFilterSupported = options.SlaveShiftResolveMode <> ShiftResolveMode.ResolveSingle OrElse windows.Count > 0}
        slave.IsCounter = slave.DeviceType = DeviceTypeEnum.PerformanceSlave
        ' The counter productivity of the slave's orders that ran in the range: target = the time per signal, real = the running time
        ' in the range per signal (the database keeps no signal times: all the order's signals count); the order figures are the last order's.
        Dim runtime As Func(Of OrderProperties, Decimal) = Function(o) CDec(inside(o.RealBeginTime.Value, RunEnd(o)))
        Dim orders As List(Of OrderProperties) = ReadOrders("WHERE o.[slaveId]=? AND o.[realBeginTime] IS NOT NULL", slaveId).Where(Function(o) runtime(o) > 0).OrderBy(Function(o) o.RealBeginTime).ToList()
        Dim figures = Function(list As List(Of OrderProperties)) As Decimal()
                          Dim signals As Decimal = list.Sum(Function(o) o.RealSignals)
                          Dim real As Decimal = If(signals = 0, 0D, list.Sum(runtime) / signals), target As Decimal = If(signals = 0, 0D, list.Sum(Function(o) o.TimePerSignal * o.RealSignals) / signals)
                          Return {If(real = 0, 0D, target * 100D / real), real, target}
                      End Function
        Dim order As Decimal() = figures(orders.Skip(orders.Count - 1).ToList()), total As Decimal() = figures(orders)
        slave.OrderProductivityPercentage = order(0) : slave.OrderRealTimePerSignal = order(1) : slave.OrderTargetTimePerSignal = order(2)
        slave.TotalProductivityPercentage = total(0) : slave.TotalRealTimePerSignal = total(1) : slave.TotalTargetTimePerSignal = total(2)
        For Each row As DataRow In mHost.DB.GetDataTable("SELECT r.[pos], r.[blink], r.[stateId], r.[color], r.[productive], s.[name] FROM [slaveStateRef] r INNER JOIN [slaveState] s ON s.[id]=r.[stateId] WHERE r.[slaveId]=? ORDER BY r.[pos], r.[blink]", slaveId).Rows
            slave.SlaveStates.Add(New SlaveStateProductivity With {.SlaveId = slaveId, .Pos = CInt(row("pos")), .IsBlink = CBool(row("blink")), .StateId = CInt(row("stateId")),
                .StateName = row("name").ToString(), .StateColor = ColorTranslator.FromHtml("#" & row("color").ToString()), .ProductiveState = CType(CInt(row("productive")), ProductiveState)})
        Next
        Dim tiers As List(Of SlaveStateProductivity) = slave.SlaveStates
        slave.NoProductivityStatesConfigured = tiers.All(Function(s) s.ProductiveState = ProductiveState.Undefined)
        slave.OnlyProductivityStateDoNotEvaluateConfigured = tiers.All(Function(s) s.ProductiveState = ProductiveState.NotToEvaluate)
        Dim off As SlaveStateProductivity = GetInternalState(slave, SlaveStateInternalState.Off, CType(CInt(device("productiveOffState")), ProductiveState))
        Dim [error] As SlaveStateProductivity = GetInternalState(slave, SlaveStateInternalState.ConnectionError, CType(CInt(device("productiveErrorState")), ProductiveState))

        Dim times As New Dictionary(Of SlaveStateProductivity, Double)
        Dim ratings As New Dictionary(Of ProductiveState, Double)
        Dim count = Sub(states As IEnumerable(Of SlaveStateProductivity), seconds As Double)
                        For Each s In states
                            times(s) = If(times.ContainsKey(s), times(s), 0) + seconds
                        Next
                        Dim rating As ProductiveState = If(states.Any(), RATING_ORDER.First(Function(r) states.Any(Function(s) s.ProductiveState = r)), ProductiveState.Undefined)
                        ratings(rating) = If(ratings.ContainsKey(rating), ratings(rating), 0) + seconds
                    End Sub
        Dim covered As Double = 0
        For Each span As DataRow In mHost.DB.GetDataTable("SELECT [datStart], [datEnd], [channel1], [channel2], [channel3], [channel4], [error] FROM [slaveData] WHERE [slaveId]=? AND [datStart]<? AND [datEnd]>? ORDER BY [datStart]",
                                                          slaveId, options.CalculationEndTimestamp, options.CalculationStartTimestamp).Rows
            Dim start As DateTime = CDate(span("datStart")), [end] As DateTime = CDate(span("datEnd"))
            Dim seconds As Double = inside(start, [end])
            If seconds = 0 Then Continue For
            covered += seconds
            If CBool(span("error")) Then
                count({[error]}, seconds)
            ElseIf Enumerable.Range(1, 4).All(Function(pos) CInt(span("channel" & pos)) = 0) Then
                count({off}, seconds)
            Else
                ' A lamp's state is the tier's state with the span's state id, the solid one where both have it.
                count(Enumerable.Range(1, 4).Select(Function(pos) tiers.Where(Function(s) s.Pos = pos AndAlso s.StateId = CInt(span("channel" & pos))).OrderBy(Function(s) s.IsBlink).FirstOrDefault()).
                      Where(Function(s) s IsNot Nothing).ToList(), seconds)
            End If
        Next
        If slave.TotalTime.TotalSeconds > covered Then count({[error]}, slave.TotalTime.TotalSeconds - covered)

        For Each rating As ProductiveState In [Enum].GetValues(GetType(ProductiveState))
            slave.ProductiveStates.Add(New ProductiveStateProductivity With {.ProductiveState = rating, .ProductiveStateTotalTime = TimeSpan.FromSeconds(If(ratings.ContainsKey(rating), ratings(rating), 0))})
        Next
        Dim base As Double = GetBase(slave, options)
        For Each p In slave.ProductiveStates
            p.ProductiveStateTotalPercentage = Share(p.ProductiveStateTotalTime, base)
        Next
        For Each s In tiers.Concat({off, [error]})
            s.StateTotalTime = TimeSpan.FromSeconds(If(times.ContainsKey(s), times(s), 0))
            s.StateTotalPercentage = Share(s.StateTotalTime, base)
        Next
        slave.TotalConnectedTime = slave.TotalTime - [error].StateTotalTime
        slave.OffStateName = off.StateName : slave.OffStateColor = off.StateColor : slave.OffStateProductive = off.ProductiveState
        slave.OffStateTotalTime = off.StateTotalTime : slave.OffStateTotalPercentage = off.StateTotalPercentage
        slave.ConnectionErrorStateName = [error].StateName : slave.ConnectionErrorStateColor = [error].StateColor : slave.ConnectionErrorStateProductive = [error].ProductiveState
        slave.ConnectionErrorStateTotalTime = [error].StateTotalTime : slave.ConnectionErrorStateTotalPercentage = [error].StateTotalPercentage
        Return slave
    End Function

    ''' <summary>The off or connection error state ([slaveState].internalState), rated as the slave says.</summary>
    Private Function GetInternalState(slave As SlaveProductivity, internalState As SlaveStateInternalState, rating As ProductiveState) As SlaveStateProductivity
        Dim row As DataRow = mHost.DB.GetDataRow("SELECT [id], [name], [defColor] FROM [slaveState] WHERE [internalState]=?", CInt(internalState))
        Return New SlaveStateProductivity With {.SlaveId = slave.SlaveId, .StateId = CInt(row("id")), .StateName = row("name").ToString(),
            .StateColor = ColorTranslator.FromHtml("#" & row("defColor").ToString()), .ProductiveState = rating}
    End Function

    ''' <summary>
    ''' The parts of the range that count: all of it without shift filter (or, for all shifts, when the slave has none);
    ''' else the times of the slave's shifts (of the chosen one), while assigned to it.
    ''' </summary>
    Private Function GetShiftWindows(slaveId As Integer, options As SlaveProductivityCalculationOptions) As List(Of Tuple(Of DateTime, DateTime))
        Dim rangeStart As DateTime = options.CalculationStartTimestamp, rangeEnd As DateTime = options.CalculationEndTimestamp
        Dim times As List(Of DataRow) = mHost.DB.GetDataTable("SELECT a.[shiftId], a.[validFrom], a.[validTo], t.[startDayOfWeek], t.[endDayOfWeek], t.[startTime], t.[endTime] FROM [slaveShift] a INNER JOIN [shiftTime] t ON t.[shiftId]=a.[shiftId] WHERE a.[slaveId]=?", slaveId).
            Rows.Cast(Of DataRow).Where(Function(r) options.SlaveShiftResolveMode <> ShiftResolveMode.ResolveSingle OrElse CInt(r("shiftId")) = options.ShiftId).ToList()
        If options.SlaveShiftResolveMode = ShiftResolveMode.DoeNotResolve OrElse (options.SlaveShiftResolveMode = ShiftResolveMode.ResolveAll AndAlso times.Count = 0) Then
            Return If(rangeEnd > rangeStart, {Tuple.Create(rangeStart, rangeEnd)}.ToList(), New List(Of Tuple(Of DateTime, DateTime)))
        End If
        Dim windows As New List(Of Tuple(Of DateTime, DateTime))
        Dim day As DateTime = rangeStart.Date.AddDays(-7)
        Do While day <= rangeEnd
            For Each r In times.Where(Function(t) CInt(t("startDayOfWeek")) = (CInt(day.DayOfWeek) + 6) Mod 7 + 1)
                Dim start As DateTime = day + TimeSpan.Parse(r("startTime").ToString())
                Dim [end] As DateTime = day.AddDays((CInt(r("endDayOfWeek")) - CInt(r("startDayOfWeek")) + 7) Mod 7) + TimeSpan.Parse(r("endTime").ToString())
                If [end] <= start Then [end] = [end].AddDays(7)
                start = {start, rangeStart, CDate(r("validFrom"))}.Max()
                [end] = {[end], rangeEnd, If(IsDBNull(r("validTo")), DateTime.MaxValue, CDate(r("validTo")))}.Min()
                If [end] > start Then windows.Add(Tuple.Create(start, [end]))
            Next
            day = day.AddDays(1)
        Loop
        ' Overlapping times count once.
        Dim merged As New List(Of Tuple(Of DateTime, DateTime))
        For Each w In windows.OrderBy(Function(x) x.Item1)
            If merged.Count > 0 AndAlso w.Item1 <= merged.Last().Item2 Then
                merged(merged.Count - 1) = Tuple.Create(merged.Last().Item1, If(w.Item2 > merged.Last().Item2, w.Item2, merged.Last().Item2))
            Else
                merged.Add(w)
            End If
        Next
        Return merged
    End Function

End Class
