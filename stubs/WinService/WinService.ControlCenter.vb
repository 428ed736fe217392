' Stand-in for the WIN service's calls of the client's control center: the places of slaves on a
' view, the manual switching of a WIN slave control, the runtime left of an order and the e-mail
' notification settings of a slave.
Imports System.Threading
Imports GARNELIA.WIN
Imports GARNELIA.WIN.DTO

Partial Public Class WinService

    ''' <summary>The slave takes the next place of the view's grid, three panels (269 x 125, margin 10) a row, in its type's display mode.</summary>
    Friend Sub PlaceInView(viewId As Integer, slaveId As Short)
        Dim n As Integer = mHost.DB.GetSqlResult("SELECT COUNT(*) FROM [viewSlaves] WHERE [viewId]=?", 0, viewId)
        Dim counter As Boolean = mHost.DB.GetSqlResult("SELECT [type] FROM [slaveDevice] WHERE [id]=?", 0, slaveId) = CInt(DeviceTypeEnum.PerformanceSlave)
        mHost.DB.Execute("INSERT INTO [viewSlaves] ([viewId], [slaveId], [x], [y], [displayMode], [productiveStyle], [productiveSize]) VALUES (?, ?, ?, ?, ?, ?, 0)",
                         viewId, slaveId, 10 + (n Mod 3) * 279, 10 + (n \ 3) * 135,
                         CInt(If(counter, SlaveDisplayMode.CounterSmallSize, SlaveDisplayMode.StandardSmallSizeTwoLevels)), CInt(If(counter, ProductiveDisplayStyle.Range, ProductiveDisplayStyle.Piece)))
    End Sub

    ''' <summary>The main view (0) has no row in [view]; its background picture is kept in [config].</summary>
    Private Function ReadMainViewBackground(view As ViewInfo) As ViewInfo
        view.BackgroundImage = mHost.DB.GetSqlResult("SELECT [value] FROM [config] WHERE [name]=?", "", "MainViewBackgroundImage")
        view.BackgroundImageScale = CInt(mHost.DB.GetSqlResult("SELECT [value] FROM [config] WHERE [name]=?", "100", "MainViewBackgroundImageScale"))
        Return view
    End Function

    Private Sub SaveMainViewBackground(view As ViewInfo)
        mHost.DB.Execute("DELETE FROM [config] WHERE [name] IN (?, ?)", "MainViewBackgroundImage", "MainViewBackgroundImageScale")
        mHost.DB.Execute("INSERT INTO [config] ([name], [value]) VALUES (?, ?)", "MainViewBackgroundImage", If(view.BackgroundImage, ""))
        mHost.DB.Execute("INSERT INTO [config] ([name], [value]) VALUES (?, ?)", "MainViewBackgroundImageScale", CStr(view.BackgroundImageScale))
    End Sub

    ''' <summary>The tiers' targets are reported at once; the device takes them a second later.</summary>
    Public Sub Control_QueueSlaveState(slaveId As Short, tierStates As ControlTierState())
        Dim device As SimulatedDevice = GetDevice(slaveId)
        For Each tier As ControlTierState In tierStates
            device.Targets(tier.Pos - 1) = CType(tier.State, SlaveControlTierState)
        Next
        FireSlaveStateChangedEvent(slaveId)
        Dim timer As Timer = Nothing
        timer = ServiceHost.StartTimer(Sub()
                                           ' A slow machine may run this before timer is assigned.
                                           timer?.Dispose()
                                           SyncLock mHost.SyncRoot
                                               Dim states As SlaveTierState() = device.Tiers.ToArray()
                                               For pos As Integer = 0 To 3
                                                   If device.Targets(pos) <> SlaveControlTierState.Unknown Then states(pos) = CType(device.Targets(pos), SlaveTierState)
                                               Next
                                               device.Targets = {SlaveControlTierState.Unknown, SlaveControlTierState.Unknown, SlaveControlTierState.Unknown, SlaveControlTierState.Unknown}
                                               SetTierStates(slaveId, states)
                                           End SyncLock
                                       End Sub, 1000, Timeout.Infinite)
    End Sub

    ''' <summary>Each slave whose active shift changed since the last look (every 10 s; at first none is known) is reported.</summary>
    Friend Sub QueueShiftChanges()
        For Each info As ControlCenterSlaveShiftInfo In GetControlCenterSlaveShiftInfo(0)
            Dim known As Integer? = Nothing
            mHost.ActiveShifts.TryGetValue(info.SlaveId, known)
            mHost.ActiveShifts(info.SlaveId) = info.ActiveShiftId
            If Not Nullable.Equals(known, info.ActiveShiftId) Then
                mHost.QueueEvent(GetType(Client.Events.CurrentSlaveShiftChangedEvent), New ActiveSlaveShift With {.SlaveId = info.SlaveId, .HasShifts = info.HasShifts,
                    .ActiveShift = If(info.ActiveShiftId.HasValue, New Shift With {.Id = info.ActiveShiftId, .Name = info.ActiveShiftName}, Nothing)})
            End If
        Next
    End Sub

    ''' <summary>The rest of the target amount at the order's pace so far (its time per signal if set); the stand-in knows no breaks, so gross equals net.</summary>
    Public Function GetRemainingOrderRuntimes(order As OrderProperties, counter As CounterInfo, timestamp As DateTime) As RemainingOrderRuntime
        Dim row As DataRow = mHost.DB.GetDataRow("SELECT [realBeginTime], [timePerSignal], [piecesPerSignal] FROM [order] WHERE [id]=?", order.Id)
        Dim rest As Decimal = Math.Max(0D, order.TargetAmount - counter.CounterValue)
        Dim seconds As Double = 0
        If row IsNot Nothing AndAlso CDec(row("timePerSignal")) > 0 Then
            seconds = rest / CDec(row("piecesPerSignal")) * CDec(row("timePerSignal"))
        ElseIf row IsNot Nothing AndAlso Not IsDBNull(row("realBeginTime")) AndAlso counter.CounterValue > 0 Then
            seconds = (timestamp - CDate(row("realBeginTime"))).TotalSeconds / counter.CounterValue * rest
        End If
        Return New RemainingOrderRuntime With {.RemainingNetOrderRuntime = TimeSpan.FromSeconds(seconds), .RemainingGrossOrderRuntime = TimeSpan.FromSeconds(seconds)}
    End Function

    Private Function ReadNotifyMailConfig(slaveId As Short) As SlaveNotifyMailConfig
        Dim row As DataRow = mHost.DB.GetDataRow("SELECT * FROM [configNotifySlaveState] WHERE [slaveId]=? AND [notifyMail]=1", slaveId)
        Dim config As New SlaveNotifyMailConfig
        If row Is Nothing Then Return config
        config.NotifyStatesTier1.NotifyValue = CType(CInt(row("notifyStatesTier1")), NotifySlaveState)
        config.NotifyStatesTier2.NotifyValue = CType(CInt(row("notifyStatesTier2")), NotifySlaveState)
        config.NotifyStatesTier3.NotifyValue = CType(CInt(row("notifyStatesTier3")), NotifySlaveState)
        config.NotifyStatesTier4.NotifyValue = CType(CInt(row("notifyStatesTier4")), NotifySlaveState)
        Return config
    End Function

End Class
