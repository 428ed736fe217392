' Stand-in for the USB connection to a V2 or V3 master: it reads and changes the simulated device
' of the device file (see DeviceSet) with the serial number opened.
Imports GARNELIA.WIN.Devices

Namespace USB.V2

    Public Class USBComm
        Implements IDisposable

        Friend Property Serial As String

        ''' <summary>False if no device with this serial number is connected.</summary>
        Public Function Open(serial As String, retries As Integer) As Boolean
            If DeviceSet.Load().Find(serial) Is Nothing Then Return False
            Me.Serial = serial
            Return True
        End Function

        ''' <summary>Reads type and state of the device; False while it waits in its boot loader.</summary>
        Public Function DoDeviceScan(address As Integer, ByRef deviceType As DeviceTypeEnum, ByRef macId As String, ByRef name As String,
                                     ByRef firmwareRevision As Integer, ByRef hardwareRevision As Integer,
                                     ByRef firmwareUpdateCancelled As Boolean, ByRef country As DeviceCountry) As Boolean
            Dim device As SimulatedDevice = DeviceSet.Load().Find(Serial)
            If device Is Nothing Then Return False
            deviceType = device.Info.DeviceType
            macId = device.Info.MacId
            firmwareRevision = device.Info.FirmwareRevision
            firmwareUpdateCancelled = device.FirmwareUpdateCancelled
            country = device.Info.Country
            Return Not device.FirmwareUpdateCancelled
        End Function

        Public Function DoScanEthernet() As EthernetConfig
            Return DeviceSet.Load().Find(Serial)?.Info.EthernetConfig
        End Function

        Public Sub Close()
            Serial = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

End Namespace

Namespace USB.V3

    Public Class USBCommConnectionConfiguration
        Public Shared ReadOnly Property DefaultConfiguration As New USBCommConnectionConfiguration
    End Class

    Public Class USBComm
        Implements IDisposable

        Private mSerial As String

        ''' <summary>Throws FTDIException if no device with this serial number is connected.</summary>
        Public Sub Open(serial As String, config As USBCommConnectionConfiguration)
            mSerial = serial
            GetDevice(DeviceSet.Load())
        End Sub

        Private Function GetDevice(devices As DeviceSet) As SimulatedDevice
            Dim device As SimulatedDevice = devices.Find(mSerial)
            If device Is Nothing OrElse Not device.IsV3 Then Throw New USB.FTDI.FTDIException("Device not found: " & mSerial)
            Return device
        End Function

        Public Function GetHardwareInfo() As DeviceHardwareInfo
            Dim info As DeviceInfo = GetDeviceInfo()
            Return New DeviceHardwareInfo With {.DeviceType = info.DeviceType, .MacId = info.MacId, .FirmwareRevision = info.FirmwareRevision,
                                                .Country = info.Country, .EthernetMac = info.EthernetConfig.EthernetMac}
        End Function

        Public Function GetDeviceInfo() As DeviceInfo
            Return GetDevice(DeviceSet.Load()).Info
        End Function

        ''' <summary>Restarts the device: it leaves the USB for two seconds.</summary>
        Public Sub ResetDevice()
            Dim devices As DeviceSet = DeviceSet.Load()
            GetDevice(devices).RestartUntil = Date.Now.AddSeconds(2)
            devices.Save()
        End Sub

        ''' <summary>Identity (type, MAC, country, firmware) stays the device's own; the rest is taken.</summary>
        Public Sub SaveGatewayConfig(config As GatewayConfig)
            Dim devices As DeviceSet = DeviceSet.Load()
            Dim info As DeviceInfo = GetDevice(devices).Info
            With info.RadioConfigV3
                .NetId = config.NetId
                .EnableChannel1 = config.SupportedChannels.HasFlag(SupportedGatewayChannels.Channel1)
                .EnableChannel2 = config.SupportedChannels.HasFlag(SupportedGatewayChannels.Channel2)
                .EnableChannel3 = config.SupportedChannels.HasFlag(SupportedGatewayChannels.Channel3)
                .EnableChannel4 = config.SupportedChannels.HasFlag(SupportedGatewayChannels.Channel4)
                .EnableChannel5 = config.SupportedChannels.HasFlag(SupportedGatewayChannels.Channel5)
                .EnableChannel6 = config.SupportedChannels.HasFlag(SupportedGatewayChannels.Channel6)
            End With
            With info.EthernetConfig
                .GatewayConnectPW = config.ConnectionPassword
                .DNS = config.DNSServerIPAddress
                .Gateway = config.Gateway
                .IPAddress = config.IPAddress
                .Netmask = config.Netmask
                .TcpPort = config.TcpPort
                .UseDHCP = config.UseDHCP
            End With
            devices.Save()
        End Sub

        Public Function GetGatewayConfig() As GatewayConfig
            Dim info As DeviceInfo = GetDeviceInfo()
            Dim radio As RadioConfigV3 = info.RadioConfigV3
            Dim channels As SupportedGatewayChannels = SupportedGatewayChannels.None
            For Each flag In {radio.EnableChannel1, radio.EnableChannel2, radio.EnableChannel3, radio.EnableChannel4, radio.EnableChannel5, radio.EnableChannel6}.
                             Select(Function(enabled, i) If(enabled, 1 << i, 0))
                channels = channels Or flag
            Next
            Dim eth As EthernetConfig = info.EthernetConfig
            Return New GatewayConfig With {.DeviceType = info.DeviceType, .MacId = info.MacId, .Country = info.Country,
                                           .FirmwareVersion = info.FirmwareRevision, .SupportedChannels = channels, .NetId = radio.NetId,
                                           .ConnectionPassword = eth.GatewayConnectPW, .DNSServerIPAddress = eth.DNS, .EthernetMac = eth.EthernetMac,
                                           .Gateway = eth.Gateway, .IPAddress = eth.IPAddress, .Netmask = eth.Netmask, .TcpPort = eth.TcpPort, .UseDHCP = eth.UseDHCP}
        End Function

        ''' <summary>Identity (type, MAC, country, firmware) stays the device's own; the rest is taken.</summary>
        Public Sub SaveDeviceConfig(config As DeviceConfig)
            Dim devices As DeviceSet = DeviceSet.Load()
            Dim info As DeviceInfo = GetDevice(devices).Info
            info.RadioConfigV3.NetId = config.NetId
            With info.SlaveTiersConfig
                SetTier(.Tier1, config.Tier1CanControl, config.Tier1CanBlink, config.Tier1PowerOnState)
                SetTier(.Tier2, config.Tier2CanControl, config.Tier2CanBlink, config.Tier2PowerOnState)
                SetTier(.Tier3, config.Tier3CanControl, config.Tier3CanBlink, config.Tier3PowerOnState)
                SetTier(.Tier4, config.Tier4CanControl, config.Tier4CanBlink, config.Tier4PowerOnState)
            End With
            devices.Save()
        End Sub

        Private Shared Sub SetTier(tier As SlaveTierConfig, canControl As Boolean, canBlink As Boolean, powerOnState As Boolean)
            tier.CanControl = canControl
            tier.CanBlink = canBlink
            tier.PowerOnState = powerOnState
        End Sub

        Public Function GetDeviceConfig() As DeviceConfig
            Dim info As DeviceInfo = GetDeviceInfo()
            Dim t As SlaveTiersConfig = info.SlaveTiersConfig
            Return New DeviceConfig With {.DeviceType = info.DeviceType, .MacId = info.MacId, .Country = info.Country,
                                          .FirmwareVersion = info.FirmwareRevision, .NetId = info.RadioConfigV3.NetId,
                                          .Tier1CanControl = t.Tier1.CanControl, .Tier1CanBlink = t.Tier1.CanBlink, .Tier1PowerOnState = t.Tier1.PowerOnState,
                                          .Tier2CanControl = t.Tier2.CanControl, .Tier2CanBlink = t.Tier2.CanBlink, .Tier2PowerOnState = t.Tier2.PowerOnState,
                                          .Tier3CanControl = t.Tier3.CanControl, .Tier3CanBlink = t.Tier3.CanBlink, .Tier3PowerOnState = t.Tier3.PowerOnState,
                                          .Tier4CanControl = t.Tier4.CanControl, .Tier4CanBlink = t.Tier4.CanBlink, .Tier4PowerOnState = t.Tier4.PowerOnState}
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mSerial = Nothing
        End Sub

    End Class

End Namespace
