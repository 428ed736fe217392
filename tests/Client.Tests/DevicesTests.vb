Imports System.IO
Imports GARNELIA.WIN.DTO
Imports Xunit

''' <summary>GARNELIA-WIN.exe (006): the device jobs (set-up wizard, slave configuration, routing, firmware) against the stand-in's simulated devices.</summary>
Public Class DevicesTests
    Implements IDisposable

    Private ReadOnly mDevices As String = Path.Combine(DataDir, "Devices-" & Guid.NewGuid().ToString("N") & ".xml")

    Public Sub New()
        StartService()
        Environment.SetEnvironmentVariable("GARNELIA_WIN_DEVICES", mDevices)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopClient()
        For Each mac In Devices.DeviceSet.Load().Devices.Select(Function(d) d.Info.MacId).ToList()
            ServiceCommand("disconnect " & mac)
        Next
        Environment.SetEnvironmentVariable("GARNELIA_WIN_DEVICES", Nothing)
        File.Delete(mDevices)
    End Sub

    ''' <summary>Runs start, which shows the wizard; at each idle time the next step acts on it, and after the last one it closes.</summary>
    Private Shared Function RunWizard(start As Action(Of frmSetupAssistent), ParamArray steps() As Action(Of frmSetupAssistent)) As frmSetupAssistent
        Dim wizard As New frmSetupAssistent
        Dim queue As New Queue(Of Action(Of frmSetupAssistent))(steps)
        Dim busy As Boolean = False
        Dim failure As Exception = Nothing
        Dim handler As EventHandler = Sub()
                                          If busy OrElse Not wizard.Visible Then Return
                                          busy = True
                                          Try
                                              If queue.Count = 0 Then wizard.Close() Else queue.Dequeue()(wizard)
                                          Catch ex As Exception
                                              failure = ex
                                              wizard.Close()
                                          Finally
                                              busy = False
                                          End Try
                                      End Sub
        AddHandler Application.Idle, handler
        Try
            start(wizard)
        Finally
            RemoveHandler Application.Idle, handler
        End Try
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
        Return wizard
    End Function

    <Fact>
    Public Sub DeviceSetupConfiguresANewMasterAndSlave()
        ServiceCommand("connect master 0B0001 CENTRAL 30")
        Dim main As MainForm = StartClient()
        RunWizard(Sub(w) w.StartInitialConfig(main),
                  Sub(w) w.btn8ConfigMaster.PerformClick(),
                  Sub(w) w.btnSearchMaster.PerformClick(),
                  Sub(w)
                      Assert.EndsWith("(neu)", w.txtMasterScanStatus.Text)
                      w.grpNext.PerformClick()
                  End Sub,
                  Sub(w)
                      Assert.True(w.panConfig3ConfigMaster.Visible)
                      w.txtMasterName.Text = "Halle Nord"
                      w.grpNext.PerformClick()
                  End Sub,
                  Sub(w)
                      Assert.True(w.optSlaveConfig.Checked)
                      ServiceCommand("connect slave 0C0001 PerformanceSlave")
                      w.grpNext.PerformClick()
                  End Sub,
                  Sub(w) w.btnSearchSlave.PerformClick(),
                  Sub(w) w.grpNext.PerformClick(),
                  Sub(w)
                      w.cboMasterForSlave.SelectedItem = "Halle Nord"
                      w.grpNext.PerformClick()
                  End Sub,
                  Sub(w) Assert.True(w.panConfig6Finish.Visible))
        Dim master = MainModule.gService.GetMasterInfoByName("Halle Nord")
        Assert.Equal("0B0001", master.MacId)
        Dim slave = MainModule.gService.GetSlaveConfigByMacId("0C0001")
        Assert.Equal(master.Id, slave.MasterId)
        Assert.Equal("0B0001", New Connector.ClientBase("de").GetConnectedSlaves().Single().Radio.MasterMacId)
    End Sub

End Class
