' Stand-in for the connected USB and ethernet masters: the simulated devices are kept in an XML
' file that the environment variable GARNELIA_WIN_DEVICES names (default: Devices.xml in the
' data folder). Each call reads the file; writing a configuration, resetting or flashing saves it.
Imports System.IO
Imports System.Xml.Serialization

Namespace Devices

    <XmlRoot("Devices")>
    Public Class DeviceSet

        Public Const FILE_VARIABLE As String = "GARNELIA_WIN_DEVICES"

        <XmlElement("Device")>
        Public Property Devices As New List(Of SimulatedDevice)

        Public Shared ReadOnly Property FilePath As String
            Get
                Dim file As String = Environment.GetEnvironmentVariable(FILE_VARIABLE)
                Return If(String.IsNullOrEmpty(file), Path.Combine(Configuration.ProgramDataDir, "Devices.xml"), file)
            End Get
        End Property

        ''' <summary>The devices as they are now; no file means no device is connected.</summary>
        Public Shared Function Load() As DeviceSet
            If Not File.Exists(FilePath) Then Return New DeviceSet
            Using stream As FileStream = File.OpenRead(FilePath)
                Return New XmlSerializer(GetType(DeviceSet)).Deserialize(stream)
            End Using
        End Function

        Public Sub Save()
            Using stream As FileStream = File.Create(FilePath)
                Call New XmlSerializer(GetType(DeviceSet)).Serialize(stream, Me)
            End Using
        End Sub

        ''' <summary>The devices that answer on USB: a device restarting after a reset is away for a moment.</summary>
        Public Function Connected() As List(Of SimulatedDevice)
            Return Devices.Where(Function(d) d.RestartUntil <= Date.Now).ToList()
        End Function

        Public Function Find(serial As String) As SimulatedDevice
            Return Connected().FirstOrDefault(Function(d) d.Info.SerialNo = serial)
        End Function

    End Class

    Public Class SimulatedDevice

        ''' <summary>A V2 master whose firmware update was broken off waits in its boot loader.</summary>
        <XmlAttribute>
        Public Property FirmwareUpdateCancelled As Boolean

        <XmlAttribute>
        Public Property RestartUntil As Date

        Public Property Info As New USB.DeviceInfo

        Public ReadOnly Property IsV3 As Boolean
            Get
                Return Info.DeviceType = DeviceTypeEnum.CELL OrElse Info.DeviceType = DeviceTypeEnum.GATEWAY
            End Get
        End Property

        ''' <summary>The description that the device's FTDI chip reports.</summary>
        Public ReadOnly Property Description As String
            Get
                Return If(IsV3, USB.USBDeviceScanner.V3_DESCRIPTION, USB.USBDeviceScanner.V2_DESCRIPTION)
            End Get
        End Property

    End Class

End Namespace
