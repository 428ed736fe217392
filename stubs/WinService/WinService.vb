' Stand-in for the WIN service's calls: one public method per call of WinServiceClient, same name.
Imports System.Collections.Concurrent
Imports System.Globalization
Imports GARNELIA.WIN
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.DTO

''' <summary>
''' A session's calls. Slaves, rules and orders are rows of the database; lamp states and counters
''' are those of the simulated devices.
''' </summary>
Partial Public Class WinService

    ''' <summary>[colorList] "Auftragssignal": a tier of this colour signals the start of an order.</summary>
    Private Const ORDER_SIGNAL_COLOR As String = "3D008E"

    Private ReadOnly mHost As ServiceHost
    Friend EventQueue As BlockingCollection(Of String)

    Public Sub New(host As ServiceHost)
        mHost = host
    End Sub

    Public Sub Login(language As String)
        Console.WriteLine("Anmeldung (Sprache {0})", language)
    End Sub

    ''' <summary>Makes this session an event client: the events are sent to it from now on.</summary>
    Public Sub Listen(language As String)
        EventQueue = mHost.AddEventQueue()
    End Sub

    Public Sub KeepAlive()
    End Sub

    ''' <summary>The session ends after this answer.</summary>
    Public Sub Logout()
    End Sub

#Region "Orders and counters"
    Public Sub StartOrder(id As Integer)
        Dim slaveId As Short = GetOrderSlaveId(id)
        Dim running As Integer = RunningOrderId(slaveId)
        If running <> 0 AndAlso running <> id Then
            Throw New SlaveWorkingException(String.Format("Auf dem Slave {0} läuft bereits der Auftrag {1}.", slaveId, running)) With {.OrderId = running}
        End If
        mHost.DB.Execute("UPDATE [order] SET [orderState]=?, [waitMode]=?, [realBeginTime]=ISNULL([realBeginTime], ?), [realEndTime]=NULL WHERE [id]=?",
                         CInt(OrderState.Working), CInt(OrderWaitForStartMode.None), Now, id)
        FireOrderChangedEvent(GetSlaveState(slaveId))
    End Sub

    Public Sub StopOrder(id As Integer)
        Dim slaveId As Short = GetOrderSlaveId(id)
        mHost.DB.Execute("UPDATE [order] SET [orderState]=?, [waitMode]=?, [realEndTime]=? WHERE [id]=?",
                         CInt(OrderState.Stopped), CInt(OrderWaitForStartMode.None), Now, id)
        FireOrderChangedEvent(GetSlaveState(slaveId))
    End Sub

    ''' <summary>The order starts at the signal that waitMode names (OrderWaitForStartMode); None ends the wait.</summary>
    Public Sub StartOrderOnSignal(id As Integer, waitMode As Integer?)
        Dim slaveId As Short = GetOrderSlaveId(id)
        If Not [Enum].IsDefined(GetType(OrderWaitForStartMode), If(waitMode, 0)) Then
            Throw New ArgumentException(String.Format("Unbekannte Warteart {0}.", waitMode))
        End If
        mHost.DB.Execute("UPDATE [order] SET [waitMode]=? WHERE [id]=?", If(waitMode, 0), id)
        FireOrderChangedEvent(GetSlaveState(slaveId))
    End Sub

    ''' <summary>The stand-in reads the order configuration at each call and keeps none to reload.</summary>
    Public Sub CacheReloadOrderConfig(slaveId As Short)
        GetDevice(slaveId)
    End Sub

    ''' <summary>Adds the signals counted since the last flush to the running order of each slave.</summary>
    Public Sub FlushCounter()
        For Each pair In mHost.Devices.Where(Function(d) d.Value.Pending > 0)
            mHost.DB.Execute("UPDATE [order] SET [realSignals]=[realSignals]+? WHERE [slaveId]=? AND [orderState]=?", pair.Value.Pending, pair.Key, CInt(OrderState.Working))
            pair.Value.Pending = 0
        Next
    End Sub

    Public Sub ResetCounter(slaveId As Short)
        GetDevice(slaveId).Counter = 0
        FireSlaveStateChangedEvent(slaveId)
    End Sub

    Private Function GetOrderSlaveId(id As Integer) As Short
        Dim row As DataRow = mHost.DB.GetDataRow("SELECT [slaveId] FROM [order] WHERE [id]=?", id)
        If row Is Nothing Then Throw New ArgumentException(String.Format("Der Auftrag {0} existiert nicht.", id))
        If IsDBNull(row("slaveId")) Then Throw New InvalidOperationException(String.Format("Der Auftrag {0} ist keinem Slave zugeordnet.", id))
        Return CShort(row("slaveId"))
    End Function

    Private Function RunningOrderId(slaveId As Short) As Integer
        Return mHost.DB.GetSqlResult("SELECT [id] FROM [order] WHERE [slaveId]=? AND [orderState]=?", 0, slaveId, CInt(OrderState.Working))
    End Function
#End Region

#Region "Slaves"
    ''' <summary>The stand-in has no PneuTec slaves; its plain and counting slaves count as Tastercode slaves.</summary>
    Public Function GetAllSlavesConfig(filter As DeviceTypeFilter) As SlaveInfo()
        Return ReadSlaves("").Where(Function(s) ((s.DeviceType = DeviceTypeEnum.Slave OrElse s.DeviceType = DeviceTypeEnum.PerformanceSlave) AndAlso filter.HasFlag(DeviceTypeFilter.Tastercode)) OrElse
                                                (s.DeviceType = DeviceTypeEnum.SlaveWinControl AndAlso filter.HasFlag(DeviceTypeFilter.WinControl))).ToArray()
    End Function

    Public Function GetSlaveConfigByMacId(macId As String) As SlaveInfo
        Return ReadSlaves("WHERE [macId]=?", macId).FirstOrDefault()
    End Function

    Public Function GetSlaveState(slaveId As Short) As SlaveStateInfo
        Return ReadSlaves("WHERE [id]=?", slaveId).Select(AddressOf GetState).FirstOrDefault()
    End Function

    ''' <summary>View 0: all slaves.</summary>
    Public Function GetControlCenterViewInfo(viewId As Integer) As ControlCenterViewInfo
        Dim slaves = If(viewId = 0, ReadSlaves(""), ReadSlaves("WHERE [id] IN (SELECT [slaveId] FROM [viewSlaves] WHERE [viewId]=?)", viewId))
        Return New ControlCenterViewInfo With {.ViewInfo = GetViewById(viewId), .SlaveStates = slaves.Select(AddressOf GetState).ToList()}
    End Function

    Public Sub FireSlaveStateChangedEvent(slaveId As Short)
        GetDevice(slaveId)
        mHost.QueueEvent(GetType(SlaveStateChangedEvent), GetSlaveState(slaveId))
    End Sub

    ''' <summary>The slave's state holds its order, so its state changes too.</summary>
    Public Sub FireOrderChangedEvent(slaveState As SlaveStateInfo)
        mHost.QueueEvent(GetType(SlaveStateChangedEvent), slaveState)
        mHost.QueueEvent(GetType(OrderChangedEvent), slaveState)
    End Sub

    Private Function GetDevice(slaveId As Short) As SimulatedDevice
        If Not mHost.Devices.ContainsKey(slaveId) Then Throw New ArgumentException(String.Format("Der Slave {0} existiert nicht.", slaveId))
        Return mHost.Devices(slaveId)
    End Function

    ''' <summary>The slaves with their fitted tiers (a row of [slaveStateRef] per tier and solid or blink).</summary>
    Private Function ReadSlaves(where As String, ParamArray values() As Object) As List(Of SlaveInfo)
        Dim refs As DataTable = mHost.DB.GetDataTable("SELECT r.[slaveId], r.[pos], r.[blink], r.[color], s.[name] FROM [slaveStateRef] r LEFT JOIN [slaveState] s ON s.[id]=r.[stateId]")
        Dim result As New List(Of SlaveInfo)
        For Each row As DataRow In mHost.DB.GetDataTable("SELECT [id], [macId], [name], [type], [masterId], [fwrevision], (SELECT m.[macId] FROM [masterDevice] m WHERE m.[id]=[slaveDevice].[masterId]) AS [masterMacId] FROM [slaveDevice] " & where & " ORDER BY [id]", values).Rows
            Dim slave As New SlaveInfo With {.Id = CShort(row("id")), .MacId = CStr(row("macId")), .Name = CStr(row("name")), .DeviceType = CType(CInt(row("type")), DeviceTypeEnum),
                .MasterId = CInt(row("masterId")), .MasterMacId = row("masterMacId").ToString(), .FWRevision = CUShort(row("fwrevision"))}
            slave.NotifyMailConfig = ReadNotifyMailConfig(slave.Id)
            For Each ref As DataRow In refs.Select("slaveId=" & slave.Id)
                GetType(SlaveInfo).GetProperty("Tier" & CInt(ref("pos")) & If(CBool(ref("blink")), "Blink", "Solid")).
                    SetValue(slave, New SlaveStateRef With {.Name = ref("name").ToString(), .Color = ColorTranslator.FromHtml("#" & ref("color").ToString())})
            Next
            For Each tier As DataRow In mHost.DB.GetDataTable("SELECT [pos] FROM [slaveDeviceTier] WHERE [slaveId]=? AND [isControl]=1", slave.Id).Rows
                GetType(SlaveInfo).GetProperty("Tier" & CInt(tier("pos"))).SetValue(slave, New SlaveTierInfo With {.IsControl = True})
            Next
            result.Add(slave)
        Next
        Return result
    End Function

    Private Function GetState(slave As SlaveInfo) As SlaveStateInfo
        Dim device As SimulatedDevice = GetDevice(slave.Id)
        Dim state As New SlaveStateInfo With {.Config = slave}
        state.SignalState = New SlaveSignalStateInfo With {.Tier1State = device.Tiers(0), .Tier2State = device.Tiers(1), .Tier3State = device.Tiers(2), .Tier4State = device.Tiers(3)}
        state.CounterInfo.RawCounterValue = device.Counter
        state.CounterInfo.SlaveId = slave.Id
        Dim order As DataRow = mHost.DB.GetDataRow("SELECT [id], [number], [reference], [description], [targetAmount], [piecesPerSignal] FROM [order] WHERE [id]=?", RunningOrderId(slave.Id))
        state.CounterInfo.CounterValue = device.Counter * If(order Is Nothing, 1D, CDec(order("piecesPerSignal")))
        If order IsNot Nothing Then state.OrderInfo = New OrderProperties With {.Id = CInt(order("id")), .Number = order("number").ToString(),
            .Reference = order("reference").ToString(), .Description = order("description").ToString(), .TargetAmount = CDec(order("targetAmount"))}
        If slave.DeviceType = DeviceTypeEnum.SlaveWinControl Then
            Dim ruled As List(Of Integer) = mHost.DB.GetDataTable("SELECT t.[pos] FROM [controlRuleSwitchTier] t INNER JOIN [controlRule] r ON r.[id]=t.[ruleId] WHERE t.[slaveId]=? AND r.[enabled]=1", slave.Id).
                Rows.Cast(Of DataRow).Select(Function(r) CInt(r("pos"))).ToList()
            state.ControlTargetState = New ControlTargetState With {.Tier1RuleSwitched = ruled.Contains(1), .Tier2RuleSwitched = ruled.Contains(2), .Tier3RuleSwitched = ruled.Contains(3), .Tier4RuleSwitched = ruled.Contains(4),
                .Tier1State = device.Targets(0), .Tier2State = device.Targets(1), .Tier3State = device.Targets(2), .Tier4State = device.Targets(3)}
        End If
        Return state
    End Function
#End Region

#Region "Devices and seed"
    ''' <summary>The slave's lamps show these states; a tier of the order-signal colour turning on starts an order waiting for it.</summary>
    Friend Sub SetTierStates(slaveId As Short, states As SlaveTierState())
        Dim device As SimulatedDevice = GetDevice(slaveId)
        Dim signal As Boolean = Enumerable.Range(1, 4).Any(Function(pos) states(pos - 1) <> SlaveTierState.Off AndAlso device.Tiers(pos - 1) = SlaveTierState.Off AndAlso
            mHost.DB.GetSqlResult("SELECT COUNT(*) FROM [slaveStateRef] WHERE [slaveId]=? AND [pos]=? AND [color]=?", 0, slaveId, pos, ORDER_SIGNAL_COLOR) > 0)
        device.Tiers = states
        RecordStates(slaveId, states)
        If signal Then StartWaitingOrder(slaveId, OrderWaitForStartMode.OrderSignal)
        FireSlaveStateChangedEvent(slaveId)
        ApplyRules()
    End Sub

    ''' <summary>The state history: the slave's current span of [slaveData] ends now and a new one begins (channel n: the state of tier n, 0 off).</summary>
    Private Sub RecordStates(slaveId As Short, states As SlaveTierState())
        Dim time As DateTime = DateTime.Now
        mHost.DB.Execute("UPDATE [slaveData] SET [datEnd]=? WHERE [id]=(SELECT [slaveDataId] FROM [currentSlaveState] WHERE [slaveId]=?)", time, slaveId)
        Dim channels As Integer() = Enumerable.Range(1, 4).Select(Function(pos) If(states(pos - 1) = SlaveTierState.Off, 0,
            mHost.DB.GetSqlResult("SELECT [stateId] FROM [slaveStateRef] WHERE [slaveId]=? AND [pos]=? AND [blink]=?", 0, slaveId, pos, states(pos - 1) = SlaveTierState.Blink))).ToArray()
        mHost.DB.Execute("INSERT INTO [slaveData] ([slaveId], [datStart], [datEnd], [channel1], [channel2], [channel3], [channel4], [error]) VALUES (?, ?, ?, ?, ?, ?, ?, 0)",
                         slaveId, time, time, channels(0), channels(1), channels(2), channels(3))
        Dim spanId As Integer = mHost.DB.GetLastInsertId()
        mHost.DB.Execute("DELETE FROM [currentSlaveState] WHERE [slaveId]=?", slaveId)
        mHost.DB.Execute("INSERT INTO [currentSlaveState] ([slaveId], [slaveDataId]) VALUES (?, ?)", slaveId, spanId)
    End Sub

    Friend Sub CountSignals(slaveId As Short, count As Integer)
        Dim device As SimulatedDevice = GetDevice(slaveId)
        device.Counter += count
        StartWaitingOrder(slaveId, OrderWaitForStartMode.Counter)
        ' Signals counted while no order runs belong to no order.
        If RunningOrderId(slaveId) <> 0 Then device.Pending += count
        FireSlaveStateChangedEvent(slaveId)
    End Sub

    ''' <summary>Starts the first order of the slave that waits for this signal, unless one runs.</summary>
    Private Sub StartWaitingOrder(slaveId As Short, mode As OrderWaitForStartMode)
        Dim id As Integer = mHost.DB.GetSqlResult("SELECT TOP 1 [id] FROM [order] WHERE [slaveId]=? AND [waitMode]=? AND [orderState]=? ORDER BY [id]", 0, slaveId, CInt(mode), CInt(OrderState.Stopped))
        If id <> 0 AndAlso RunningOrderId(slaveId) = 0 Then StartOrder(id)
    End Sub

    ''' <summary>A console line or a line of the seed file (see seed.txt).</summary>
    Friend Sub Command(line As String)
        Dim words As String() = line.Trim().Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim fields As String() = line.Trim().Split(";"c)
        If words.Length = 0 OrElse words(0).StartsWith("#") Then Return
        Select Case If(fields.Length > 1, fields(0), words(0))
            Case "state"
                SetTierStates(CShort(words(1)), words.Skip(2).Select(Function(w) CType(CInt(w), SlaveTierState)).ToArray())
            Case "count"
                CountSignals(CShort(words(1)), If(words.Length > 2, CInt(words(2)), 1))
            Case "slave"
                AddSlave(fields(1), fields(2), CType([Enum].Parse(GetType(DeviceTypeEnum), fields(3)), DeviceTypeEnum), fields.Skip(4).ToArray())
            Case "rule"
                mHost.DB.Execute("INSERT INTO [controlRule] ([name]) VALUES (?)", fields(1))
                mHost.DB.Execute("INSERT INTO [controlRuleSwitchTier] ([ruleId], [slaveId], [pos]) VALUES (?, ?, ?)", mHost.DB.GetLastInsertId(), GetSlaveId(fields(2)), CInt(fields(3)))
            Case "order"
                SaveOrder(New OrderProperties With {.Number = fields(1), .SlaveId = GetSlaveId(fields(2)), .TargetAmount = Decimal.Parse(fields(3), CultureInfo.InvariantCulture), .AutoStopTime = Date.Today}, True, Nothing)
            Case "master"
                mHost.DB.Execute("INSERT INTO [masterDevice] ([name], [macId], [type], [fwrevision]) VALUES (?, ?, ?, ?)", fields(1), fields(2), CInt([Enum].Parse(GetType(DeviceTypeEnum), fields(3))), CInt(fields(4)))
            Case "connect", "disconnect"
                DeviceCommand(words)
            Case "view"
                mHost.DB.Execute("INSERT INTO [view] ([name], [number]) VALUES (?, ?)", fields(1), mHost.DB.GetSqlResult("SELECT MAX([number]) FROM [view]", 0) + 1)
                Dim viewId As Integer = mHost.DB.GetLastInsertId()
                For Each slaveName As String In fields.Skip(2)
                    PlaceInView(viewId, GetSlaveId(slaveName))
                Next
            Case Else
                Throw New ArgumentException("Unbekannter Befehl. " & ServiceHost.COMMANDS)
        End Select
    End Sub

    ''' <summary>A new slave reports itself: tiers are "-", "solid", "blink" or "signal", each showing the default state of its position.</summary>
    Private Sub AddSlave(name As String, macId As String, type As DeviceTypeEnum, tiers As String())
        mHost.DB.Execute("INSERT INTO [slaveDevice] ([macId], [name], [type], [masterId]) VALUES (?, ?, ?, ?)", macId, name, CInt(type), mHost.DB.GetSqlResult("SELECT MAX([id]) FROM [masterDevice]", 0))
        Dim id As Short = CShort(mHost.DB.GetLastInsertId())
        For pos As Integer = 1 To 4
            If tiers(pos - 1) = "-" Then Continue For
            If type = DeviceTypeEnum.SlaveWinControl Then mHost.DB.Execute("INSERT INTO [slaveDeviceTier] ([slaveId], [pos], [isControl]) VALUES (?, ?, 1)", id, pos)
            For Each blink As Boolean In If(tiers(pos - 1) = "blink", {False, True}, {False})
                mHost.DB.Execute("INSERT INTO [slaveStateRef] ([slaveId], [pos], [blink], [stateId], [color], [productive]) SELECT ?, ?, ?, [id], ISNULL(?, [defColor]), [defProductive] FROM [slaveState] WHERE [defSlavePos]=?",
                                 id, pos, blink, If(tiers(pos - 1) = "signal", ORDER_SIGNAL_COLOR, Nothing), pos)
            Next
        Next
        mHost.Devices(id) = New SimulatedDevice
        PlaceInView(0, id)
        mHost.QueueEvent(GetType(NewSlaveEvent), id, "", mHost.Devices.Count)
    End Sub

    Private Function GetSlaveId(name As String) As Short
        Dim id As Short = mHost.DB.GetSqlResult(Of Short)("SELECT [id] FROM [slaveDevice] WHERE [name]=?", 0, name)
        If id = 0 Then Throw New ArgumentException(String.Format("Der Slave '{0}' existiert nicht.", name))
        Return id
    End Function
#End Region

End Class
