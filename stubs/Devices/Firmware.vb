' Stand-in for the masters' firmware packages and the flash protocols (YModem for V2 masters,
' ASFI update): the firmware file names its revision in its first line, and flashing a simulated
' device of the device file (see DeviceSet) gives it that revision.
Imports System.IO
Imports GARNELIA.WIN.Devices

Namespace USB.V2

    Public Class UpdateUtil

        ''' <summary>The revision of the firmware that the packages bring.</summary>
        Public Const FIRMWARE_REVISION As Integer = 30

        Public Shared Function GetAvailableRevision(deviceType As DeviceTypeEnum) As Integer
            Return FIRMWARE_REVISION
        End Function

        ''' <summary>Extracts the firmware of a device type into a folder of its own.</summary>
        Public Shared Function GetUpdateInfo(deviceType As DeviceTypeEnum, extract As Boolean) As UpdateInfo
            Dim dir As String = Path.Combine(Path.GetTempPath(), "WIN-FW-" & Guid.NewGuid().ToString("N"))
            Dim file As String = Path.Combine(dir, deviceType.ToString() & ".fw")
            Directory.CreateDirectory(dir)
            IO.File.WriteAllText(file, "GARNELIA-WIN firmware " & deviceType.ToString() & " revision " & FIRMWARE_REVISION & vbLf & New String("0"c, 16 * 1024))
            Dim info As New UpdateInfo
            info.Files.Add(New UpdateFileInfo With {.Type = FirmwareFileType.Firmware, .Filename = file})
            Return info
        End Function

        Public Shared Sub CleanupFWInfo(info As UpdateInfo)
            For Each f As UpdateFileInfo In info.Files
                Directory.Delete(Path.GetDirectoryName(f.Filename), True)
            Next
        End Sub

    End Class

    Public Class USBYModem

        Private mComm As USBComm

        Public Sub New(comm As USBComm)
            mComm = comm
        End Sub

        ''' <summary>Sends the file in blocks of 1 KB; a cancel from the progress leaves the device in its boot loader.</summary>
        Public Function SendFile(fileName As String, progress As IProgress, info As String, tag As Object) As Boolean
            Dim blocks As Integer = (New FileInfo(fileName).Length + 1023) \ 1024
            Dim cancel As Boolean = False
            Dim devices As DeviceSet = DeviceSet.Load()
            Dim device As SimulatedDevice = devices.Find(mComm.Serial)
            If device Is Nothing Then Return False
            For block As Integer = 1 To blocks
                Threading.Thread.Sleep(20)
                progress?.Progress(block, blocks, tag, info, cancel)
                If cancel Then Exit For
            Next
            device.FirmwareUpdateCancelled = cancel
            If Not cancel Then device.Info.FirmwareRevision = CInt(File.ReadLines(fileName).First().Split(" "c).Last())
            devices.Save()
            Return Not cancel
        End Function

    End Class

    Public Class ASFILib

        ''' <summary>Flashes the firmware package of the device type onto the device.</summary>
        Public Shared Function UpdateDevice(serial As String, deviceType As DeviceTypeEnum, progress As IProgress, onlyIfNewer As Boolean,
                                            tag As Object, ByRef errorMessage As String) As Boolean
            Using comm As New USBComm
                If Not comm.Open(serial, 0) Then
                    errorMessage = "Gerät " & serial & " nicht gefunden"
                    Return False
                End If
                Dim info As UpdateInfo = UpdateUtil.GetUpdateInfo(deviceType, True)
                Try
                    If New USBYModem(comm).SendFile(info.Files.First().Filename, progress, "", tag) Then Return True
                    errorMessage = "Übertragung abgebrochen"
                    Return False
                Finally
                    UpdateUtil.CleanupFWInfo(info)
                End Try
            End Using
        End Function

    End Class

End Namespace
