Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.DTO

Partial Module MainModule

    ''' <summary>
    ''' Turns each slave argument ("id:", "name:" or "macid:") into the "id:" form that ParseSlaveId
    ''' reads, looking the slave up among those that the CLI works on.
    ''' </summary>
    Private Sub PrepareSlaveIds(client As WinServiceClient, options As StartupOptions)
        If options.ReloadSlave = "" AndAlso options.ResetCounterSlave = "" AndAlso options.SwitchControlOptions.Count = 0 Then Return

        Dim slaves = client.GetAllSlavesConfig(DeviceTypeFilter.Tastercode Or DeviceTypeFilter.WinControl Or DeviceTypeFilter.PneuTec)
        Dim slaveTypes = {DeviceTypeEnum.Slave, DeviceTypeEnum.SlaveWinControl, DeviceTypeEnum.PerformanceSlave}
        If options.ReloadSlave <> "" Then
            options.ReloadSlave = "id:" & GetSlaveIdFromCommandLineArg(slaves, options.ReloadSlave, slaveTypes)
        End If
        If options.ResetCounterSlave <> "" Then
            options.ResetCounterSlave = "id:" & GetSlaveIdFromCommandLineArg(slaves, options.ResetCounterSlave, slaveTypes)
        End If
        For Each _switchControlOption As SwitchControlOptions In options.SwitchControlOptions
            _switchControlOption.Slave = "id:" & GetSlaveIdFromCommandLineArg(slaves, _switchControlOption.Slave, slaveTypes)
        Next _switchControlOption
    End Sub

End Module
