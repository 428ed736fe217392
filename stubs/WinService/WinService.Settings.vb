' Stand-in for the WIN service's calls of the client's settings dialog: client settings, views,
' masters, mail and proxy settings ([config]), shifts and their assignment to slaves.
Imports System.Net.Sockets
Imports GARNELIA.WIN
Imports GARNELIA.WIN.DTO

Partial Public Class WinService

#Region "Client settings"
    Public Sub SaveClientSetting(setting As ClientSetting)
        mHost.DB.Execute("UPDATE [slaveState] SET [name]=?, [defColor]=? WHERE [internalState]=1", setting.SlaveStateOffText, Util.ColorToString(setting.SlaveStateOffColor))
        mHost.DB.Execute("UPDATE [slaveState] SET [name]=?, [defColor]=? WHERE [internalState]=2", setting.SlaveStateConnectionErrorText, Util.ColorToString(setting.SlaveStateConnectionErrorColor))
    End Sub

    ''' <summary>The states a tier of such a device can show; a performance slave's counter state too.</summary>
    Public Function GetSlaveStateDefinitionsByDeviceType(deviceType As DeviceTypeEnum) As List(Of SlaveStateDefinition)
        Return mHost.DB.GetDataTable("SELECT * FROM [slaveState] WHERE [internalState]=0 OR ([internalState]=3 AND ?=1) ORDER BY [id]", If(deviceType = DeviceTypeEnum.PerformanceSlave, 1, 0)).
            Rows.Cast(Of DataRow).Select(Function(r) New SlaveStateDefinition With {.Id = CInt(r("id")), .Name = r("name").ToString(), .DefaultColor = Util.ColorFromString(r("defColor").ToString()),
                .Productive = CType(CInt(r("defProductive")), ProductiveState), .InternalState = CType(CInt(r("internalState")), SlaveStateInternalState), .DefaultSlavePos = If(IsDBNull(r("defSlavePos")), 0, CInt(r("defSlavePos")))}).ToList()
    End Function

    Public Function IsNotifyMailEnabled() As Boolean
        Return GetNotifyMailSetting().Enabled
    End Function

    Public Function GetNotifyMailSetting() As NotifyMailSetting
        Return ReadXmlConfig(Of NotifyMailSetting)("NotifyMailSetting")
    End Function

    Public Sub SaveNotifyMailSetting(setting As NotifyMailSetting)
        WriteXmlConfig("NotifyMailSetting", setting)
    End Sub

    ''' <summary>Port 8080 until one is saved.</summary>
    Public Function GetSslProxyConfiguration() As ProxyConfiguration
        Dim config As ProxyConfiguration = ReadXmlConfig(Of ProxyConfiguration)("SslProxyConfiguration")
        If config.Port = 0 Then config.Port = 8080
        Return config
    End Function

    ''' <summary>The stand-in checks only that the proxy accepts a connection.</summary>
    Public Sub CheckSslProxyConfiguration(config As ProxyConfiguration)
        Try
            Using client As New TcpClient()
                If Not client.ConnectAsync(config.Server, config.Port).Wait(3000) Then Throw New SocketException(10060)
            End Using
        Catch ex As Exception
            Throw New UserMessageException(String.Format("Der Proxy {0}:{1} ist nicht erreichbar: {2}", config.Server, config.Port, If(ex.InnerException, ex).Message))
        End Try
    End Sub

    Public Sub SaveSslProxyConfiguration(config As ProxyConfiguration)
        WriteXmlConfig("SslProxyConfiguration", config)
    End Sub
#End Region

#Region "Views and masters"
    Public Sub DeleteView(viewId As Integer)
        mHost.DB.Execute("DELETE FROM [viewSlaves] WHERE [viewId]=?", viewId)
        mHost.DB.Execute("DELETE FROM [view] WHERE [id]=?", viewId)
        FireViewChangedEvent(viewId, True)
    End Sub

    Public Sub SwapViewNumber(viewId1 As Integer, viewId2 As Integer)
        Dim number1 As Integer = mHost.DB.GetSqlResult("SELECT [number] FROM [view] WHERE [id]=?", 0, viewId1)
        mHost.DB.Execute("UPDATE [view] SET [number]=(SELECT [number] FROM [view] WHERE [id]=?) WHERE [id]=?", viewId2, viewId1)
        mHost.DB.Execute("UPDATE [view] SET [number]=? WHERE [id]=?", number1, viewId2)
    End Sub

    ''' <summary>Its slaves stay, belonging to no master.</summary>
    Public Sub DeleteMasterDevice(masterId As Integer)
        mHost.DB.Execute("UPDATE [slaveDevice] SET [masterId]=0 WHERE [masterId]=?", masterId)
        mHost.DB.Execute("DELETE FROM [masterDevice] WHERE [id]=?", masterId)
    End Sub

    Public Function GetMasterInfoByMacId(macId As String) As MasterDevice
        Dim master As MasterDevice = GetAllMasterDevices().FirstOrDefault(Function(m) m.MacId = macId)
        If master Is Nothing Then Throw New MasterNotFoundException(String.Format("Der Master {0} existiert nicht.", macId))
        Return master
    End Function

    Public Function GetNewMasterName(deviceType As DeviceTypeEnum, preferredName As String, macId As String) As String
        Dim names = GetAllMasterDevices().Where(Function(m) m.MacId <> macId).Select(Function(m) m.Name).ToList()
        Dim baseName As String = If(preferredName = "", Util.GetDeviceTypeName(deviceType), preferredName)
        Dim name As String = If(preferredName = "", baseName & " 1", baseName)
        Dim n As Integer = 1
        While names.Contains(name)
            n += 1
            name = baseName & " " & n
        End While
        Return name
    End Function

    Public Function SaveMasterDevice(master As MasterDevice, isNew As Boolean) As MasterDevice
        If isNew Then
            mHost.DB.Execute("INSERT INTO [masterDevice] ([macId]) VALUES (?)", master.MacId)
            master.Id = mHost.DB.GetLastInsertId()
        End If
        mHost.DB.Execute("UPDATE [masterDevice] SET [macId]=?, [name]=?, [type]=?, [fwrevision]=?, [ipAddress]=?, [useDhcp]=?, [tcpPort]=?, [hostname]=?, [connectPW]=?, [channelNo]=?, [replacementOrdered]=? WHERE [id]=?",
                         master.MacId, master.Name, CInt(master.DeviceType), CInt(master.FWRevision), master.IPAddress, master.UseDhcp, master.TcpPort, master.Hostname, master.ConnectPW, master.ChannelNo, master.ReplacementOrdered, master.Id)
        Return master
    End Function

    ''' <summary>The stand-in reads the configuration at each call and keeps none to reload.</summary>
    Public Sub CacheReloadMasterConfig()
    End Sub

    ''' <summary>A slave new to the service (saved by the set-up wizard) gets its simulated device.</summary>
    Public Sub CacheReloadSlaveConfig(slaveId As Short)
        If Not mHost.Devices.ContainsKey(slaveId) Then mHost.Devices(slaveId) = New SimulatedDevice
    End Sub
#End Region

#Region "Shifts"
    Public Function GetShiftAdministrationInfo() As List(Of ShiftAdministrationShiftInfo)
        Return mHost.DB.GetDataTable("SELECT [id] FROM [shift] ORDER BY [displayOrder]").Rows.Cast(Of DataRow).Select(Function(r) GetShiftById(CInt(r("id")))).
            Select(Function(s) New ShiftAdministrationShiftInfo With {.ShiftId = s.Id.Value, .ShiftName = s.Name, .DisplayOrder = s.DisplayOrder, .ShiftTimes = s.ShiftTimes}).ToList()
    End Function

    Public Function GetShiftById(shiftId As Integer) As Shift
        Dim row As DataRow = mHost.DB.GetDataRow("SELECT * FROM [shift] WHERE [id]=?", shiftId)
        If row Is Nothing Then Return Nothing
        Return New Shift With {.Id = shiftId, .Name = row("name").ToString(), .DisplayOrder = CInt(row("displayOrder")),
            .ShiftTimes = mHost.DB.GetDataTable("SELECT * FROM [shiftTime] WHERE [shiftId]=? ORDER BY [startDayOfWeek], [startTime]", shiftId).Rows.Cast(Of DataRow).Select(Function(t) New ShiftTime With {
                .Id = CInt(t("id")), .StartDayOfWeek = CInt(t("startDayOfWeek")), .EndDayOfWeek = CInt(t("endDayOfWeek")),
                .StartTime = Date.MinValue.Add(TimeSpan.Parse(t("startTime").ToString())), .EndTime = Date.MinValue.Add(TimeSpan.Parse(t("endTime").ToString()))}).ToList(),
            .SlaveShifts = mHost.DB.GetDataTable("SELECT * FROM [slaveShift] WHERE [shiftId]=?", shiftId).Rows.Cast(Of DataRow).Select(Function(a) New SlaveShift With {
                .SlaveId = CShort(a("slaveId")), .ShiftId = shiftId, .ValidFrom = CDate(a("validFrom")), .ValidTo = If(IsDBNull(a("validTo")), New Date?(), CDate(a("validTo")))}).ToList()}
    End Function

    ''' <summary>SimpleSave (new shifts and copies) adds the shift, last; its times replace the stored ones.</summary>
    Public Function SaveShiftCore(shift As Shift, mode As SaveDTOMode) As Shift
        If shift.Name.Trim() = "" Then Throw New UserMessageException("Der Name der Schicht darf nicht leer sein.")
        If DTOToolBox.Shift.ShiftTimespansAreMisordered(shift.ShiftTimes) Then Throw New UserMessageException("Die Endzeit darf nicht vor der Startzeit liegen.")
        If DTOToolBox.Shift.ShiftTimesHaveTimespanOverlap(shift.ShiftTimes) Then Throw New UserMessageException("Die Arbeitszeiten der Schicht überschneiden sich.")
        If shift.Id Is Nothing OrElse mode = SaveDTOMode.SimpleSave Then
            mHost.DB.Execute("INSERT INTO [shift] ([name], [displayOrder]) VALUES (?, ?)", shift.Name, mHost.DB.GetSqlResult("SELECT MAX([displayOrder]) FROM [shift]", 0) + 1)
            shift.Id = mHost.DB.GetLastInsertId()
        Else
            mHost.DB.Execute("UPDATE [shift] SET [name]=? WHERE [id]=?", shift.Name, shift.Id.Value)
        End If
        mHost.DB.Execute("DELETE FROM [shiftTime] WHERE [shiftId]=?", shift.Id.Value)
        For Each t As ShiftTime In shift.ShiftTimes
            mHost.DB.Execute("INSERT INTO [shiftTime] ([shiftId], [startDayOfWeek], [endDayOfWeek], [startTime], [endTime]) VALUES (?, ?, ?, ?, ?)",
                             shift.Id.Value, t.StartDayOfWeek, t.EndDayOfWeek, t.StartTime.ToString("HH:mm:ss"), t.EndTime.ToString("HH:mm:ss"))
        Next
        Return GetShiftById(shift.Id.Value)
    End Function

    Public Sub DeleteShift(shiftId As Integer)
        mHost.DB.Execute("DELETE FROM [shiftTime] WHERE [shiftId]=?", shiftId)
        mHost.DB.Execute("DELETE FROM [slaveShift] WHERE [shiftId]=?", shiftId)
        mHost.DB.Execute("DELETE FROM [shift] WHERE [id]=?", shiftId)
    End Sub

    ''' <summary>The shift takes the place of the one at displayOrder, which takes its place.</summary>
    Public Sub MoveShiftDisplayOrder(shiftId As Integer, displayOrder As Integer)
        mHost.DB.Execute("UPDATE [shift] SET [displayOrder]=(SELECT [displayOrder] FROM [shift] WHERE [id]=?) WHERE [displayOrder]=?", shiftId, displayOrder)
        mHost.DB.Execute("UPDATE [shift] SET [displayOrder]=? WHERE [id]=?", displayOrder, shiftId)
    End Sub

    Public Function GetSlaveShiftAssignmentInfo(slaveId As Integer) As List(Of SlaveShiftAssignmentInfo)
        Dim current = GetSlaveConfigShiftInfo(slaveId).Where(Function(s) Not s.ValidTo.HasValue).Select(Function(s) s.ShiftId).ToList()
        Return GetShiftAdministrationInfo().Select(Function(s) New SlaveShiftAssignmentInfo With {.IsAssignedToSlave = current.Contains(s.ShiftId),
            .ShiftInfo = New SlaveConfigShiftInfo With {.ShiftId = s.ShiftId, .ShiftName = s.ShiftName, .DisplayOrder = s.DisplayOrder, .ValidFrom = Now}}).ToList()
    End Function

    ''' <summary>Ends the assignments left out and begins the new ones, now.</summary>
    Public Function SaveSlaveShiftAssignmentsBegin(options As SaveSlaveShiftAssignmentsOptions) As Client.Task.TaskInfo
        If Not options.ValidateOnly Then
            Dim timestamp As Date = Now
            For Each id In options.CurrentAssignedShiftIds.Except(options.NewAssignedShiftIds)
                mHost.DB.Execute("UPDATE [slaveShift] SET [validTo]=? WHERE [slaveId]=? AND [shiftId]=? AND [validTo] IS NULL", timestamp, options.SlaveId, id)
            Next
            For Each id In options.NewAssignedShiftIds.Except(options.CurrentAssignedShiftIds)
                mHost.DB.Execute("INSERT INTO [slaveShift] ([slaveId], [shiftId], [validFrom]) VALUES (?, ?, ?)", options.SlaveId, id, timestamp)
            Next
        End If
        Return StartTask(Function() Nothing)
    End Function

    Public Sub SaveSlaveShiftAssignmentsEnd(taskId As Guid)
        EndTask(Of Object)(taskId)
    End Sub
#End Region

End Class
