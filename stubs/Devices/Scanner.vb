' Stand-in for the device scans over USB and UDP: they find the simulated devices of the device
' file (see DeviceSet).
Imports GARNELIA.WIN.Devices

Namespace USB

    Public Class USBDeviceScanner

        Public Const V2_DESCRIPTION As String = "GARNELIA WIN USB V2"
        Public Const V3_DESCRIPTION As String = "GARNELIA WIN USB V3"

        Public Shared Function IsV2Device(description As String) As Boolean
            Return description = V2_DESCRIPTION
        End Function

        ''' <summary>Reads the device info of every GARNELIA device in the FTDI list.</summary>
        Public Shared Function GetUSBDeviceInfoList(ftdiDevices As List(Of FTDI.FTDIDeviceInfo)) As List(Of DeviceInfo)
            Dim devices As DeviceSet = DeviceSet.Load()
            Return ftdiDevices.Where(Function(f) IsV2Device(f.Description) OrElse f.Description = V3_DESCRIPTION).
                               Select(Function(f) devices.Find(f.SerialNumber)).
                               Where(Function(d) d IsNot Nothing).Select(Function(d) d.Info).ToList()
        End Function

    End Class

End Namespace

Namespace UDPLocator

    Public Class NetworkScan

        ''' <summary>The ethernet masters (CENTRAL) and gateways with an IP address answer; the masters listen from then on.</summary>
        Public Function QueryServices() As List(Of ServiceInfo)
            Dim found As List(Of SimulatedDevice) = DeviceSet.Load().Connected().
                Where(Function(d) (d.Info.DeviceType = DeviceTypeEnum.CENTRAL OrElse d.Info.DeviceType = DeviceTypeEnum.GATEWAY) AndAlso
                                  Not String.IsNullOrEmpty(d.Info.EthernetConfig.IPAddress)).ToList()
            SimulatedEthernetMaster.Listen(found.Where(Function(d) d.Info.DeviceType = DeviceTypeEnum.CENTRAL))
            Return found.Select(Function(d) New ServiceInfo With {.Type = d.Info.DeviceType, .MacId = d.Info.MacId, .IPAddress = d.Info.EthernetConfig.IPAddress,
                                                         .TcpPort = d.Info.EthernetConfig.TcpPort, .NetId = d.Info.RadioConfigV3.NetId}).ToList()
        End Function

    End Class

End Namespace
