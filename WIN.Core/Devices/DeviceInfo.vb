Imports System.Net

Namespace USB

    ''' <summary>What a master reports about itself: identity and configuration (saved as XML).</summary>
    Public Class DeviceInfo
        Public Property DeviceType As DeviceTypeEnum
        Public Property MacId As String
        Public Property SerialNo As String
        Public Property FirmwareRevision As Integer
        Public Property Country As DeviceCountry
        ''' <summary>A V2 master's radio channel (103, 105, 107 or 109).</summary>
        Public Property ChannelNo As Byte
        ''' <summary>
        ''' The three nested settings start out as empty objects, so a new DeviceInfo can be read,
        ''' such as RadioConfigV3.NetId, without first assigning them.
        ''' </summary>
        Public Property RadioConfigV3 As New RadioConfigV3
        Public Property EthernetConfig As New EthernetConfig
        Public Property SlaveTiersConfig As New SlaveTiersConfig
    End Class

    ''' <summary>
    ''' This holds the net id plus one separate Boolean per radio channel 1 to 6, unlike
    ''' SupportedGatewayChannels, which packs channels into one flag value.
    ''' </summary>
    Public Class RadioConfigV3
        Public Property NetId As String
        Public Property EnableChannel1 As Boolean
        Public Property EnableChannel2 As Boolean
        Public Property EnableChannel3 As Boolean
        Public Property EnableChannel4 As Boolean
        Public Property EnableChannel5 As Boolean
        Public Property EnableChannel6 As Boolean
    End Class

    ''' <summary>The network settings of an ethernet master; ConnectPW is a V2 master's, GatewayConnectPW a V3 gateway's.</summary>
    Public Class EthernetConfig
        ''' <summary>
        ''' When UseDHCP is True, the address fields below may not reflect what the master actually
        ''' uses.
        ''' </summary>
        Public Property UseDHCP As Boolean
        Public Property IPAddress As String
        Public Property Gateway As String
        Public Property Netmask As String
        Public Property DNS As String
        Public Property TcpPort As Integer
        Public Property EthernetMac As String
        Public Property ConnectPW As String
        Public Property GatewayConnectPW As String
    End Class

    ''' <summary>
    ''' There are four tiers, each with the same three settings. The V3 DeviceConfig keeps the same
    ''' twelve values as flat properties, Tier1CanControl through Tier4PowerOnState.
    ''' </summary>
    Public Class SlaveTiersConfig
        Public Property Tier1 As New SlaveTierConfig
        Public Property Tier2 As New SlaveTierConfig
        Public Property Tier3 As New SlaveTierConfig
        Public Property Tier4 As New SlaveTierConfig
    End Class

    Public Class SlaveTierConfig
        Public Property CanControl As Boolean
        Public Property CanBlink As Boolean
        Public Property PowerOnState As Boolean
    End Class

    ''' <summary>
    ''' Firmware is the only member, so each UpdateFileInfo currently has this type.
    ''' </summary>
    Public Enum FirmwareFileType
        Firmware
    End Enum

    Public Class UpdateFileInfo
        Public Property Type As FirmwareFileType
        Public Property Filename As String
    End Class

    ''' <summary>The firmware files of one update, extracted to disk.</summary>
    Public Class UpdateInfo
        ''' <summary>
        ''' Files starts as an empty list, never Nothing, so callers can add to it or loop over it
        ''' directly.
        ''' </summary>
        Public Property Files As New List(Of UpdateFileInfo)
    End Class

End Namespace

Namespace USB.FTDI

    ''' <summary>One entry of the FTDI driver's device list.</summary>
    Public Class FTDIDeviceInfo
        Public Property SerialNumber As String
        Public Property Description As String
    End Class

    ''' <summary>
    ''' Only a message constructor exists, so no inner exception can be attached.
    ''' </summary>
    Public Class FTDIException
        Inherits Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace

Namespace USB.V3

    ''' <summary>
    ''' Each channel is its own power of two, so values combine with Or. For example, Channel1 Or
    ''' Channel3 = 5, and (value And Channel3) &lt;&gt; 0 tests a single channel; None (0) means no
    ''' channel.
    ''' </summary>
    <Flags>
    Public Enum SupportedGatewayChannels
        None = 0
        Channel1 = 1
        Channel2 = 2
        Channel3 = 4
        Channel4 = 8
        Channel5 = 16
        Channel6 = 32
    End Enum

    ''' <summary>
    ''' This carries the same network settings as EthernetConfig but under its own names:
    ''' ConnectionPassword, DNSServerIPAddress and FirmwareVersion.
    ''' </summary>
    Public Class GatewayConfig
        Public Property DeviceType As DeviceTypeEnum
        Public Property MacId As String
        Public Property Country As DeviceCountry
        Public Property FirmwareVersion As Integer
        Public Property SupportedChannels As SupportedGatewayChannels
        Public Property NetId As String
        Public Property ConnectionPassword As String
        Public Property DNSServerIPAddress As String
        Public Property EthernetMac As String
        Public Property Gateway As String
        Public Property IPAddress As String
        Public Property Netmask As String
        Public Property TcpPort As Integer
        Public Property UseDHCP As Boolean
    End Class

    ''' <summary>The configuration of a cell: its radio net and its four slave tiers.</summary>
    Public Class DeviceConfig
        Public Property DeviceType As DeviceTypeEnum
        Public Property MacId As String
        Public Property Country As DeviceCountry
        Public Property FirmwareVersion As Integer
        Public Property NetId As String
        Public Property Tier1CanControl As Boolean
        Public Property Tier1CanBlink As Boolean
        Public Property Tier1PowerOnState As Boolean
        Public Property Tier2CanControl As Boolean
        Public Property Tier2CanBlink As Boolean
        Public Property Tier2PowerOnState As Boolean
        Public Property Tier3CanControl As Boolean
        Public Property Tier3CanBlink As Boolean
        Public Property Tier3PowerOnState As Boolean
        Public Property Tier4CanControl As Boolean
        Public Property Tier4CanBlink As Boolean
        Public Property Tier4PowerOnState As Boolean
    End Class

    ''' <summary>
    ''' This holds identity only. It uses FirmwareRevision where the other V3 classes use
    ''' FirmwareVersion.
    ''' </summary>
    Public Class DeviceHardwareInfo
        Public Property DeviceType As DeviceTypeEnum
        Public Property MacId As String
        Public Property FirmwareRevision As Integer
        Public Property Country As DeviceCountry
        Public Property EthernetMac As String
    End Class

End Namespace

Namespace UDPLocator

    ''' <summary>A master that answered the network scan.</summary>
    Public Class ServiceInfo
        ''' <summary>
        ''' IPAddress and TcpPort together give the address at which the answering master can be
        ''' reached.
        ''' </summary>
        Public Property Type As DeviceTypeEnum
        Public Property MacId As String
        Public Property IPAddress As String
        Public Property TcpPort As Integer
        Public Property NetId As String
    End Class

End Namespace

Namespace EthernetMaster

    Public Class Util

        ''' <summary>Sends a GET request to an ethernet master; an HTTP error status throws a WebException.</summary>
        Public Shared Function GetHttpResponse(url As String) As HttpWebResponse
            ' WebRequest.Create picks the request class by URL scheme. An http or https URL yields
            ' an HttpWebRequest, while any other scheme fails the conversion with an
            ' InvalidCastException.
            Dim request As HttpWebRequest = WebRequest.Create(url)
            ' The timeout is in milliseconds and bounds GetResponse. When it runs out, a
            ' WebException with status Timeout is thrown.
            request.Timeout = 5000
            ' The caller receives an open response and has to close or dispose it to release the
            ' connection.
            Return request.GetResponse()
        End Function

    End Class

End Namespace
