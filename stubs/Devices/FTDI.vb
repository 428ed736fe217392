' Stand-in for the FTDI D2XX driver: its device list holds the simulated devices of the device
' file (see DeviceSet) that are connected now.
Imports GARNELIA.WIN.Devices

Namespace USB.V2

    Public Class FTDI

        Private Shared mList As List(Of SimulatedDevice)

        ''' <summary>Builds the driver's device list and returns the number of its entries.</summary>
        Public Shared Function CreateDeviceInfoList(ByRef count As Integer) As Boolean
            mList = DeviceSet.Load().Connected()
            count = mList.Count
            Return True
        End Function

        ''' <summary>One entry of the list; chipInfoOK is set for a chip that runs its firmware (not its boot loader).</summary>
        Public Shared Function GetDeviceInfo(index As Integer, ByRef serial As String, ByRef description As String,
                                             ByRef chipInfoOK As Boolean, ByRef driverInfoOK As Boolean) As Boolean
            If mList Is Nothing OrElse index >= mList.Count Then Return False
            Dim device As SimulatedDevice = mList(index)
            serial = device.Info.SerialNo
            description = device.Description
            chipInfoOK = Not device.FirmwareUpdateCancelled
            driverInfoOK = True
            Return True
        End Function

    End Class

End Namespace

Namespace USB.V3

    Public Class FTDI

        Public Shared Function GetFTDIDeviceInfoList() As List(Of USB.FTDI.FTDIDeviceInfo)
            Return DeviceSet.Load().Connected().Select(Function(d) New USB.FTDI.FTDIDeviceInfo With {
                                                           .SerialNumber = d.Info.SerialNo,
                                                           .Description = d.Description}).ToList()
        End Function

    End Class

End Namespace
