' Stand-in for the WIN service's calls that the client (GARNELIA-WIN.exe) makes at its start and in
' its main window: views, masters, the shifts active now; and the connector service's masters (the
' simulated devices of stubs/Devices). The client's other calls are refused ("beantwortet ... nicht").
Imports GARNELIA.WIN
Imports GARNELIA.WIN.Devices
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.USB

Partial Public Class WinService

#Region "Views"
    Public Function GetAllViews() As List(Of ViewInfo)
        Return mHost.DB.GetDataTable("SELECT [id], [name], [number], [backgroundImage], [backgroundImageScale] FROM [view] ORDER BY [number], [id]").
            Rows.Cast(Of DataRow).Select(AddressOf ReadView).ToList()
    End Function

    ''' <summary>View 0 is the main view: all slaves, placed where [viewSlaves] of view 0 says.</summary>
    Public Function GetViewById(viewId As Integer) As ViewInfo
        If viewId = 0 Then Return ReadMainViewBackground(New ViewInfo With {.Id = 0, .Name = "Alle", .ViewSlaves = ReadViewSlaves(0)})
        Dim row As DataRow = mHost.DB.GetDataRow("SELECT [id], [name], [number], [backgroundImage], [backgroundImageScale] FROM [view] WHERE [id]=?", viewId)
        Return If(row Is Nothing, Nothing, ReadView(row))
    End Function

    ''' <summary>Adds (mode Add) or updates the view and keeps its slaves as given; of view 0 only the slaves' places.</summary>
    Public Function SaveView(view As ViewInfo, mode As SaveDTOMode, reloadCache As Boolean) As ViewInfo
        Dim before As ViewInfo = If(mode = SaveDTOMode.Add, Nothing, GetViewById(view.Id))
        If mode = SaveDTOMode.Add Then
            mHost.DB.Execute("INSERT INTO [view] ([name], [number], [backgroundImage], [backgroundImageScale]) VALUES (?, ?, ?, ?)",
                             view.Name, mHost.DB.GetSqlResult("SELECT MAX([number]) FROM [view]", 0) + 1, view.BackgroundImage, view.BackgroundImageScale)
            view.Id = mHost.DB.GetLastInsertId()
        ElseIf view.Id <> 0 Then
            mHost.DB.Execute("UPDATE [view] SET [name]=?, [backgroundImage]=?, [backgroundImageScale]=? WHERE [id]=?", view.Name, view.BackgroundImage, view.BackgroundImageScale, view.Id)
        Else
            SaveMainViewBackground(view)
        End If
        mHost.DB.Execute("DELETE FROM [viewSlaves] WHERE [viewId]=?", view.Id)
        For Each s As ViewSlaveInfo In view.ViewSlaves
            mHost.DB.Execute("INSERT INTO [viewSlaves] ([viewId], [slaveId], [x], [y], [displayMode], [productiveStyle], [productiveSize]) VALUES (?, ?, ?, ?, ?, ?, ?)",
                             view.Id, s.SlaveId, s.X, s.Y, CInt(s.DisplayMode), If(s.ProductiveStyle.HasValue, CInt(s.ProductiveStyle.Value), CObj(DBNull.Value)), CInt(s.ProductiveSize))
        Next
        ' A view that is added, renamed or shows another background picture is reported (its dialog notifies no one); a panel moved is not.
        If before Is Nothing OrElse before.Name <> view.Name OrElse before.BackgroundImage <> view.BackgroundImage OrElse before.BackgroundImageScale <> view.BackgroundImageScale Then FireViewChangedEvent(view.Id, True)
        Return GetViewById(view.Id)
    End Function

    ''' <summary>The stand-in reads the views at each call and keeps none to reload.</summary>
    Public Sub CacheReloadView(viewId As Integer)
    End Sub

    Public Sub FireViewChangedEvent(viewId As Integer, reloadData As Boolean)
        mHost.QueueEvent(GetType(Client.Events.ViewChangedEvent), viewId, reloadData)
    End Sub

    Private Function ReadView(row As DataRow) As ViewInfo
        Return New ViewInfo With {.Id = CInt(row("id")), .Name = row("name").ToString(), .Number = CInt(row("number")), .BackgroundImage = row("backgroundImage").ToString(),
                                  .BackgroundImageScale = CInt(row("backgroundImageScale")), .ViewSlaves = ReadViewSlaves(CInt(row("id")))}
    End Function

    Private Function ReadViewSlaves(viewId As Integer) As List(Of ViewSlaveInfo)
        Dim sql As String = If(viewId = 0,
            "SELECT s.[id] AS [slaveId], v.[x], v.[y], v.[displayMode], v.[productiveStyle], v.[productiveSize] FROM [slaveDevice] s LEFT JOIN [viewSlaves] v ON v.[slaveId]=s.[id] AND v.[viewId]=? ORDER BY s.[id]",
            "SELECT [slaveId], [x], [y], [displayMode], [productiveStyle], [productiveSize] FROM [viewSlaves] WHERE [viewId]=? ORDER BY [slaveId]")
        Return mHost.DB.GetDataTable(sql, viewId).Rows.Cast(Of DataRow).Select(Function(r) New ViewSlaveInfo With {
            .SlaveId = CShort(r("slaveId")), .X = If(IsDBNull(r("x")), -1, CInt(r("x"))), .Y = If(IsDBNull(r("y")), -1, CInt(r("y"))),
            .DisplayMode = If(IsDBNull(r("displayMode")), 0, CInt(r("displayMode"))),
            .ProductiveStyle = If(IsDBNull(r("productiveStyle")), New ProductiveDisplayStyle?(), CType(CInt(r("productiveStyle")), ProductiveDisplayStyle)),
            .ProductiveSize = If(IsDBNull(r("productiveSize")), 0, CInt(r("productiveSize")))}).ToList()
    End Function

    ''' <summary>The shift active now on each slave of the view: a current assignment whose working time holds this minute of the week.</summary>
    Public Function GetControlCenterSlaveShiftInfo(viewId As Integer) As List(Of ControlCenterSlaveShiftInfo)
        Dim view As ViewInfo = GetViewById(viewId)
        If view Is Nothing Then Return New List(Of ControlCenterSlaveShiftInfo)
        Dim minute As Double = WeekMinute(Weekday(Now, FirstDayOfWeek.Monday), Now.ToString("HH:mm:ss"))
        Return view.ViewSlaves.Select(Function(vs)
                                          Dim shifts = mHost.DB.GetDataTable("SELECT s.[id], s.[name] FROM [slaveShift] a INNER JOIN [shift] s ON s.[id]=a.[shiftId] WHERE a.[slaveId]=? AND a.[validTo] IS NULL", vs.SlaveId).Rows.Cast(Of DataRow)
                                          Dim active As DataRow = shifts.FirstOrDefault(Function(s) mHost.DB.GetDataTable("SELECT [startDayOfWeek], [startTime], [endDayOfWeek], [endTime] FROM [shiftTime] WHERE [shiftId]=?", s("id")).
                                              Rows.Cast(Of DataRow).Any(Function(t) WeekMinute(CInt(t("startDayOfWeek")), t("startTime").ToString()) <= minute AndAlso minute < WeekMinute(CInt(t("endDayOfWeek")), t("endTime").ToString())))
                                          Return New ControlCenterSlaveShiftInfo With {.SlaveId = vs.SlaveId, .HasShifts = shifts.Any(),
                                              .ActiveShiftId = If(active Is Nothing, New Integer?(), CInt(active("id"))), .ActiveShiftName = If(active Is Nothing, "", active("name").ToString())}
                                      End Function).ToList()
    End Function

    Private Shared Function WeekMinute(day As Integer, time As String) As Double
        Return (day - 1) * 1440 + TimeSpan.Parse(time).TotalMinutes
    End Function

    ''' <summary>The view that shows exactly these slaves, the preferred one first; Nothing if none does.</summary>
    Public Function GetViewWithSlaves(slaveIds As List(Of Integer), preferredViewId As Integer?) As ViewInfo
        Return GetAllViews().OrderBy(Function(v) v.Id <> preferredViewId.GetValueOrDefault()).FirstOrDefault(
            Function(v) v.ViewSlaves.Select(Function(s) CInt(s.SlaveId)).OrderBy(Function(id) id).SequenceEqual(slaveIds.Distinct().OrderBy(Function(id) id)))
    End Function
#End Region

#Region "Slaves and their shifts"
    Public Function GetSlaveConfigById(slaveId As Short) As SlaveInfo
        Return ReadSlaves("WHERE [id]=?", slaveId).FirstOrDefault()
    End Function

    Public Function GetSlaveConfigShiftInfo(slaveId As Integer) As List(Of SlaveConfigShiftInfo)
        Return mHost.DB.GetDataTable("SELECT a.[shiftId], s.[name], s.[displayOrder], a.[validFrom], a.[validTo] FROM [slaveShift] a INNER JOIN [shift] s ON s.[id]=a.[shiftId] WHERE a.[slaveId]=? ORDER BY s.[displayOrder]", slaveId).
            Rows.Cast(Of DataRow).Select(Function(r) New SlaveConfigShiftInfo With {.ShiftId = CInt(r("shiftId")), .ShiftName = r("name").ToString(), .DisplayOrder = CInt(r("displayOrder")),
                .ValidFrom = CDate(r("validFrom")), .ValidTo = If(IsDBNull(r("validTo")), New Date?(), CDate(r("validTo")))}).ToList()
    End Function

    ''' <summary>True when the slave had shifts but has none now.</summary>
    Public Function GetSlaveHasOnlyHistoricalShiftAssignmentsInfo(slaveId As Integer) As Boolean
        Dim shifts As List(Of SlaveConfigShiftInfo) = GetSlaveConfigShiftInfo(slaveId)
        Return shifts.Any() AndAlso shifts.All(Function(s) s.ValidTo.HasValue)
    End Function
#End Region

#Region "Masters"
    Public Function GetAllMasterDevices() As MasterDevice()
        Return mHost.DB.GetDataTable("SELECT * FROM [masterDevice] ORDER BY [id]").Rows.Cast(Of DataRow).Select(Function(r) New MasterDevice With {
            .Id = CInt(r("id")), .MacId = r("macId").ToString(), .Name = r("name").ToString(), .DeviceType = CType(CInt(r("type")), DeviceTypeEnum),
            .FWRevision = CUShort(r("fwrevision")), .IPAddress = r("ipAddress").ToString(), .UseDhcp = Not IsDBNull(r("useDhcp")) AndAlso CBool(r("useDhcp")),
            .TcpPort = If(IsDBNull(r("tcpPort")), 0, CInt(r("tcpPort"))), .Hostname = r("hostname").ToString(), .ConnectPW = r("connectPW").ToString(),
            .ChannelNo = If(IsDBNull(r("channelNo")), 0, CInt(r("channelNo"))), .ReplacementOrdered = Not IsDBNull(r("replacementOrdered")) AndAlso CBool(r("replacementOrdered"))}).ToArray()
    End Function

    ''' <summary>The masters whose firmware their slaves outgrow: a performance slave needs revision 2, a WIN slave control 3.</summary>
    Public Function GetFWUpdateRequiredMasters() As MasterDevice()
        Return GetAllMasterDevices().Where(Function(m) mHost.DB.GetSqlResult("SELECT COUNT(*) FROM [slaveDevice] WHERE [masterId]=? AND (([type]=? AND ?<2) OR ([type]=? AND ?<3))", 0,
                                                                             m.Id, CInt(DeviceTypeEnum.PerformanceSlave), CInt(m.FWRevision), CInt(DeviceTypeEnum.SlaveWinControl), CInt(m.FWRevision)) > 0).ToArray()
    End Function

    ''' <summary>The stand-in's slaves send straight to their master ([slaveDevice].[masterId]); a slave of no master is not connected.</summary>
    Public Function GetRoutingInfo() As RoutingInfo
        Dim slaves = mHost.DB.GetDataTable("SELECT [id], [macId], [name], [masterId] FROM [slaveDevice] ORDER BY [id]").Rows.Cast(Of DataRow).ToList()
        Dim toInfo = Function(r As DataRow) New RoutingSlaveInfo With {.Id = CInt(r("id")), .MacId = r("macId").ToString(), .Name = r("name").ToString(), .HopMacId = ""}
        Dim info As New RoutingInfo With {.Masters = GetAllMasterDevices().Select(Function(m) New RoutingMasterInfo With {.Id = m.Id, .MacId = m.MacId, .Name = m.Name, .DeviceType = m.DeviceType,
            .ConnectedSlaves = slaves.Where(Function(s) CInt(s("masterId")) = m.Id).Select(toInfo).ToList()}).ToList()}
        info.NotConnectedSlaves = slaves.Where(Function(s) Not info.Masters.Any(Function(m) m.Id = CInt(s("masterId")))).Select(toInfo).ToList()
        Return info
    End Function

    Public Sub Connector_KeepAlive()
    End Sub

    ''' <summary>The masters among the simulated devices that are plugged in now.</summary>
    Public Function Connector_GetConnectedMasters() As List(Of MasterConfig)
        Return DeviceSet.Load().Connected().Where(Function(d) Util.IsMasterDevice(d.Info.DeviceType)).Select(Function(d) USBToolBox.DeviceInfoToMasterConfig(d.Info)).ToList()
    End Function
#End Region

End Class
