Namespace DTO

    ''' <summary>A master ([masterDevice]); USBSerial is the MAC id that the master reports when plugged in.</summary>
    Public Class MasterDevice
        Public Property Id As Integer
        Public Property MacId As String = ""
        Public Property Name As String = ""
        Public Property DeviceType As DeviceTypeEnum
        Public Property FWRevision As UShort
        Public Property IPAddress As String = ""
        Public Property UseDhcp As Boolean = True
        Public Property TcpPort As Integer
        Public Property Hostname As String = ""
        Public Property ConnectPW As String = ""
        Public Property ChannelNo As Integer
        Public Property ReplacementOrdered As Boolean
        Public Property ConnectionType As ConnectionType

        Public ReadOnly Property USBSerial As String
            Get
                Return MacId
            End Get
        End Property
    End Class

    ''' <summary>The radio routes: each slave's way over repeaters (HopMacId) to its master.</summary>
    Public Class RoutingInfo
        Public Property Masters As New List(Of RoutingMasterInfo)
        Public Property NotConnectedSlaves As New List(Of RoutingSlaveInfo)
    End Class

    Public Class RoutingMasterInfo
        Public Property Id As Integer
        Public Property MacId As String
        Public Property Name As String
        Public Property DeviceType As DeviceTypeEnum
        Public Property ConnectionType As ConnectionType
        Public Property ConnectedSlaves As New List(Of RoutingSlaveInfo)
    End Class

    Public Class RoutingSlaveInfo
        Public Property Id As Integer
        Public Property MacId As String
        Public Property Name As String
        ''' <summary>The device the slave sends over; the master's MAC id for a direct route.</summary>
        Public Property HopMacId As String
        ''' <summary>The signal strength the slave is received with.</summary>
        Public Property RSSI As Integer
    End Class

    ''' <summary>The proxy the service reaches the internet by.</summary>
    Public Class ProxyConfiguration
        Public Property Server As String = ""
        Public Property Port As Integer
        Public Property Username As String = ""
        Public Property Password As String = ""
    End Class

End Namespace
