Partial Public Class SlaveConfig
    ''' <summary>Whether a new device's tiers can be switched by control rules: only a slave control's can.</summary>
    Public Shared Function GetCanControlDefault(deviceType As DeviceTypeEnum) As Boolean
        Return deviceType = DeviceTypeEnum.SlaveWinControl
    End Function
End Class
