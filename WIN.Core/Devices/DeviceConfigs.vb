Namespace USB

    ''' <summary>A master as the connector reads it from the device: identity and radio channel.</summary>
    Public Class MasterConfig
        Public Property DeviceType As DeviceTypeEnum
        Public Property MacId As String
        Public Property SerialNo As String
        Public Property FirmwareRevision As Integer
        Public Property Country As DeviceCountry
        Public Property ChannelNo As Byte
    End Class

    ''' <summary>The factory settings written to a master: its MAC id and radio channel.</summary>
    Public Class MasterFactoryConfig2Options
        Public Property MacId As String
        Public Property ChannelNo As Byte
    End Class

    ''' <summary>A slave as the connector reads it from the device.</summary>
    Public Class SlaveConfig
        Public Property DeviceType As DeviceTypeEnum
        Public Property MacId As String
        Public Property SerialNo As String
        Public Property FirmwareRevision As Integer
        Public Property Radio As New SlaveRadioConfig
        Public Property Counter As New SlaveCounterConfig
        Public Property Control As New SlaveControlConfig
    End Class

    Public Class SlaveRadioConfig
        Public Property MasterMacId As String
        Public Property ChannelNumber As Byte
    End Class

    Public Class SlaveCounterConfig
        ''' <summary>The tier (1-4) that counts; 0: none.</summary>
        Public Property CounterTier As Integer
    End Class

    ''' <summary>A WIN slave control: switched by an external input, and its tiers' state at power-on.</summary>
    Public Class SlaveControlConfig
        Public Property SwitchExtern As Boolean
        Public Property PowerOnTier1 As DTO.SlaveTierState
        Public Property PowerOnTier2 As DTO.SlaveTierState
        Public Property PowerOnTier3 As DTO.SlaveTierState
        Public Property PowerOnTier4 As DTO.SlaveTierState
    End Class

    Public NotInheritable Class USBToolBox
        Public Shared Function DeviceInfoToMasterConfig(info As DeviceInfo) As MasterConfig
            Return New MasterConfig With {.DeviceType = info.DeviceType, .MacId = info.MacId, .SerialNo = info.SerialNo,
                                          .FirmwareRevision = info.FirmwareRevision, .Country = info.Country, .ChannelNo = info.ChannelNo}
        End Function
    End Class

End Namespace
