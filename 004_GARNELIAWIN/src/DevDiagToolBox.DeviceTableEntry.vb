Partial Friend NotInheritable Class DevDiagToolBox

    ''' <summary>One row of the device tables.</summary>
    Public Class DeviceTableEntry
        ''' <summary>
        ''' DeviceType is the only input to DeviceTypeName below; changing it changes the display
        ''' name on the next read.
        ''' </summary>
        Public Property DeviceType As DeviceTypeEnum
        Public Property MacId As String
        Public Property SerialNo As String
        Public Property FWRevision As Integer
        Public Property IPAddress As String
        Public Property Port As Integer
        Public Property NetId As String
        Public Property PW As String
        Public Property Ping As String
        Public Property ConnectOk As String

        ''' <summary>
        ''' Computed on every read through Util.GetDeviceTypeName and has no setter, so it can never
        ''' disagree with DeviceType.
        ''' </summary>
        Public ReadOnly Property DeviceTypeName As String
            Get
                Return Util.GetDeviceTypeName(DeviceType)
            End Get
        End Property
    End Class

    Public Class USBScanResult
        Public Property DeviceCount As Integer
        ''' <summary>
        ''' Starts as an empty list, so callers can add entries without a null check. DeviceCount is
        ''' a separate property, and nothing in this class keeps it equal to DeviceInfos.Count.
        ''' </summary>
        Public Property DeviceInfos As New List(Of DeviceTableEntry)
    End Class

    ''' <summary>A property whose value differs between A (the file) and B (the device).</summary>
    Public Class MemberCompareResult
        Public Property NameProp As String
        Public Property ValuePropA As String
        Public Property ValuePropB As String
    End Class

    ''' <summary>
    ''' Builds a fresh V3 config on each call by copying fields one by one from the USB device info.
    ''' The copied fields are identity, country, firmware, net id, and the control, blink and
    ''' power-on settings of tiers 1 to 4. The device type is not copied.
    ''' </summary>
    Private Shared Function GetDeviceConfigFromDeviceInfo(info As USB.DeviceInfo) As USB.V3.DeviceConfig

        Dim config As New USB.V3.DeviceConfig

        ' As for the gateway, the type is always forced, here to CELL.
        config.DeviceType = DeviceTypeEnum.CELL
        config.MacId = info.MacId
        config.Country = info.Country
        config.FirmwareVersion = info.FirmwareRevision
        config.NetId = info.RadioConfigV3.NetId

        ' The With block evaluates info.SlaveTiersConfig once; the twelve assignments below read
        ' its Tier1 to Tier4 members.
        With info.SlaveTiersConfig
            config.Tier1CanControl = .Tier1.CanControl
            config.Tier1CanBlink = .Tier1.CanBlink
            config.Tier1PowerOnState = .Tier1.PowerOnState
            config.Tier2CanControl = .Tier2.CanControl
            config.Tier2CanBlink = .Tier2.CanBlink
            config.Tier2PowerOnState = .Tier2.PowerOnState
            config.Tier3CanControl = .Tier3.CanControl
            config.Tier3CanBlink = .Tier3.CanBlink
            config.Tier3PowerOnState = .Tier3.PowerOnState
            config.Tier4CanControl = .Tier4.CanControl
            config.Tier4CanBlink = .Tier4.CanBlink
            config.Tier4PowerOnState = .Tier4.PowerOnState
        End With

        Return config

    End Function

End Class

''' <summary>
''' Shows the progress of a firmware transfer on one console line.
''' </summary>
Friend Class ConsoleProgressWriter
    Implements IProgress

    ''' <summary>
    ''' Rewrites one console line in place: the leading carriage return moves the cursor back over
    ''' the previous percentage. Integer division gives whole percents; for pos 250 and count 1000
    ''' it prints info followed by " 25%", padded to width 3. The cancel flag is never set here.
    ''' </summary>
    Public Sub Progress(pos As Long, count As Long, tag As Object, info As String, ByRef cancel As Boolean) Implements IProgress.Progress

        ' A zero or negative count would make the division below fail or be meaningless, so
        ' nothing is printed.
        If count <= 0 Then Return
        Console.Write(vbCr & "{0}{1,3}%", info, pos * 100 \ count)
        ' Ends the line once the transfer is complete, so later console output starts on a fresh
        ' line.
        If pos >= count Then Console.WriteLine()

    End Sub

End Class
