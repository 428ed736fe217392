''' <summary>
''' Flashes the newest firmware onto a connected device and shows the progress; Abbrechen stops it.
''' </summary>
Public Class frmFWProgress
    Inherits Form
    Implements IProgress

    Public Enum FwUpdateStateEnum
        Success
        OldHardware
        Canceled
        Failed
    End Enum

    Public Class FwUpdateResult
        Public Property Result As FwUpdateStateEnum
        Public Property DeviceType As DeviceTypeEnum
        Public Property MacId As String
        Public Property NewFwRevision As Integer
    End Class

    Private ReadOnly lblInfo As New Label With {.Dock = DockStyle.Top, .Height = 40}
    Private ReadOnly prgUpdate As New ProgressBar With {.Dock = DockStyle.Top}
    Private WithEvents btnCancel As New Button With {.Text = Translate._T("Abbrechen"), .Dock = DockStyle.Bottom}
    Private mCancel As Boolean

    Public Sub New()
        Text = Translate._T("Firmwareupdate")
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 110)
        ControlBox = False
        ' The last control added is docked first, so lblInfo sits at the top with the progress bar
        ' beneath it.
        Controls.AddRange({btnCancel, prgUpdate, lblInfo})
    End Sub

    Public Function DoUpdate(macId As String, deviceType As DeviceTypeEnum, owner As IWin32Window) As FwUpdateResult
        ' The result starts as Failed, which is what is returned when, for example, no connected
        ' device has this MAC id.
        Dim result As New FwUpdateResult With {.MacId = macId, .DeviceType = deviceType, .Result = FwUpdateStateEnum.Failed}
        lblInfo.Text = Translate._T("Die Firmware von %1 wird aktualisiert ...", UtilOld.FormatMAC(macId))
        Dim device = USB.USBDeviceScanner.GetUSBDeviceInfoList(USB.V3.FTDI.GetFTDIDeviceInfoList()).FirstOrDefault(Function(d) d.MacId = macId)
        ' The update runs in the Shown handler so the window is visible first. ShowDialog blocks
        ' until this handler calls Close, and only then is result returned.
        AddHandler Shown, Sub()
                              Dim errorMessage As String = ""
                              ' Me is passed as the progress sink, so UpdateDevice reports through
                              ' Progress below.
                              If device IsNot Nothing AndAlso USB.V2.ASFILib.UpdateDevice(device.SerialNo, device.DeviceType, Me, False, Nothing, errorMessage) Then
                                  result.Result = FwUpdateStateEnum.Success
                                  ' The new revision is taken from the constant, not read back
                                  ' from the device.
                                  result.NewFwRevision = USB.V2.UpdateUtil.FIRMWARE_REVISION
                              ElseIf mCancel Then
                                  result.Result = FwUpdateStateEnum.Canceled
                              End If
                              Close()
                          End Sub
        ShowDialog(owner)
        Return result
    End Function

    Public Sub Progress(pos As Long, count As Long, tag As Object, info As String, ByRef cancel As Boolean) Implements IProgress.Progress
        prgUpdate.Maximum = CInt(count)
        ' The position is capped at count. For example, pos 120 with count 100 shows 100.
        prgUpdate.Value = CInt(Math.Min(pos, count))
        ' DoEvents lets a click on Abbrechen be handled during the update, and the flag is then
        ' handed back through cancel.
        Application.DoEvents()
        cancel = mCancel
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        mCancel = True
    End Sub
End Class
