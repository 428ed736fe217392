Partial Public Class SlaveConfig
    ''' <summary>Whether a new device's tiers can be switched by control rules: only a slave control's can.</summary>
    Public Shared Function GetCanControlDefault(deviceType As DeviceTypeEnum) As Boolean
        Return deviceType = DeviceTypeEnum.SMART_SLAVE_TOOL_OPERATION_INTERVAL
    End Function
End Class
