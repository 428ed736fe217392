' Stand-in for the WIN service's master and slave-state calls of the client's device set-up, and for
' the connector service: the masters plugged in are the simulated devices of stubs/Devices (DeviceSet),
' the slaves plugged in by USB are kept by the host; console: connect master|slave <macid> <type> [<fw>],
' disconnect <macid>.
Imports GARNELIA.WIN
Imports GARNELIA.WIN.Connector.Events
Imports GARNELIA.WIN.Devices
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.USB

Partial Public Class WinService

#Region "Masters"
    Public Function GetMasterInfoById(masterId As Integer) As MasterDevice
        Return FindMaster(Function(m) m.Id = masterId)
    End Function

    Public Function GetMasterInfoByName(name As String) As MasterDevice
        Return FindMaster(Function(m) m.Name = name)
    End Function

    Private Function FindMaster(match As Func(Of MasterDevice, Boolean)) As MasterDevice
        Dim master As MasterDevice = GetAllMasterDevices().FirstOrDefault(match)
        If master Is Nothing Then Throw New MasterNotFoundException
        Return master
    End Function

    ''' <summary>The revision that the master's slaves need (as in GetFWUpdateRequiredMasters); 1 for a master not stored.</summary>
    Public Function GetRequiredMasterVersion(macId As String, deviceType As DeviceTypeEnum) As Integer
        Dim id As Integer = mHost.DB.GetSqlResult("SELECT [id] FROM [masterDevice] WHERE [macId]=?", 0, macId)
        Dim types As List(Of Integer) = mHost.DB.GetDataTable("SELECT [type] FROM [slaveDevice] WHERE [masterId]=?", id).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("type"))).ToList()
        Return If(types.Contains(DeviceTypeEnum.SlaveWinControl), 3, If(types.Contains(DeviceTypeEnum.PerformanceSlave), 2, 1))
    End Function

    Public Function GetEthernetMasterConnectPW(macId As String) As String
        Return GetMasterInfoByMacId(macId).ConnectPW
    End Function

    ''' <summary>The two masters exchange their MAC ids, so each takes the other's configuration and slaves.</summary>
    Public Sub SwitchMasterConfig(macId1 As String, macId2 As String)
        Dim id1 As Integer = GetMasterInfoByMacId(macId1).Id
        Dim id2 As Integer = GetMasterInfoByMacId(macId2).Id
        mHost.DB.Execute("UPDATE [masterDevice] SET [macId]=? WHERE [id]=?", macId2, id1)
        mHost.DB.Execute("UPDATE [masterDevice] SET [macId]=? WHERE [id]=?", macId1, id2)
    End Sub

#End Region

#Region "Connector"
    Public Function Connector_GetConnectedSlaves() As List(Of SlaveConfig)
        Return mHost.ConnectedSlaves.ToList()
    End Function

    Public Function Connector_ReadMasterConfig(macId As String) As MasterConfig
        Return USBToolBox.DeviceInfoToMasterConfig(FindDevice(DeviceSet.Load(), macId).Info)
    End Function

    Public Sub Connector_WriteMasterConfig(macId As String, options As MasterFactoryConfig2Options)
        Dim devices As DeviceSet = DeviceSet.Load()
        Dim device As Devices.SimulatedDevice = FindDevice(devices, macId)
        device.Info.MacId = options.MacId
        device.Info.ChannelNo = options.ChannelNo
        devices.Save()
    End Sub

    Public Function Connector_ReadEthernetConfig(macId As String) As EthernetConfig
        Return FindDevice(DeviceSet.Load(), macId).Info.EthernetConfig
    End Function

    Public Sub Connector_WriteEthernetConfig(macId As String, config As EthernetConfig)
        Dim devices As DeviceSet = DeviceSet.Load()
        FindDevice(devices, macId).Info.EthernetConfig = config
        devices.Save()
    End Sub

    Public Sub Connector_WriteSlaveConfig(config As SlaveConfig)
        Dim index As Integer = mHost.ConnectedSlaves.FindIndex(Function(s) s.MacId = config.MacId)
        If index < 0 Then Throw New UserMessageException("Der Slave ist nicht angeschlossen.")
        mHost.ConnectedSlaves(index) = config
        Console.WriteLine("Slave {0}: Master {1}, Kanal {2}, Zählerstufe {3}", config.MacId, config.Radio.MasterMacId, config.Radio.ChannelNumber, config.Counter.CounterTier)
    End Sub

    ''' <summary>The master restarts: for a second it does not answer.</summary>
    Public Sub Connector_ReconnectMaster(serialNo As String)
        Dim devices As DeviceSet = DeviceSet.Load()
        Dim device As Devices.SimulatedDevice = devices.Find(serialNo)
        If device Is Nothing Then Throw New MasterNotFoundException
        device.RestartUntil = Date.Now.AddSeconds(1)
        devices.Save()
    End Sub

    Private Shared Function FindDevice(devices As DeviceSet, macId As String) As Devices.SimulatedDevice
        Dim device As Devices.SimulatedDevice = devices.Connected().FirstOrDefault(Function(d) d.Info.MacId = macId AndAlso Util.IsMasterDevice(d.Info.DeviceType))
        If device Is Nothing Then Throw New MasterNotFoundException
        Return device
    End Function

    ''' <summary>connect master|slave &lt;macid&gt; &lt;type&gt; [&lt;firmware revision&gt;] plugs a device in; disconnect &lt;macid&gt; pulls it.</summary>
    Private Sub DeviceCommand(words As String())
        Dim devices As DeviceSet = DeviceSet.Load()
        If words(0) = "disconnect" Then
            devices.Devices.RemoveAll(Function(d) d.Info.MacId = words(1))
            devices.Save()
            mHost.ConnectedSlaves.RemoveAll(Function(s) s.MacId = words(1))
            mHost.QueueEvent(GetType(DeviceDisconnectedEvent), words(1))
            Return
        End If
        Dim info As New DeviceInfo With {.MacId = words(2), .DeviceType = CType([Enum].Parse(GetType(DeviceTypeEnum), words(3)), DeviceTypeEnum), .SerialNo = "SIM" & words(2),
                                         .FirmwareRevision = If(words.Length > 4, CInt(words(4)), 1), .Country = DeviceCountry.Europe, .ChannelNo = 103,
                                         .EthernetConfig = New EthernetConfig With {.IPAddress = "192.168.0.10", .Netmask = "255.255.255.0", .Gateway = "192.168.0.1", .DNS = "192.168.0.1", .TcpPort = 8081}}
        If words(1) = "master" Then
            devices.Devices.Add(New Devices.SimulatedDevice With {.Info = info})
            devices.Save()
        Else
            mHost.ConnectedSlaves.Add(New SlaveConfig With {.MacId = info.MacId, .DeviceType = info.DeviceType, .SerialNo = info.SerialNo, .FirmwareRevision = info.FirmwareRevision})
        End If
        mHost.QueueEvent(GetType(DeviceConnectedEvent), info)
    End Sub
#End Region

End Class
