Imports System.IO
Imports System.Reflection
Imports GARNELIA.WIN.DTO
Imports Xunit

''' <summary>GARNELIA-WIN.exe (006): the device jobs (set-up wizard, slave configuration, routing, firmware) against the stand-in's simulated devices.</summary>
Public Class DevicesTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates one instance per test, so every test gets its own device file, named with a
    ''' fresh GUID.
    ''' </summary>
    Private ReadOnly mDevices As String = Path.Combine(DataDir, "Devices-" & Guid.NewGuid().ToString("N") & ".xml")

    ''' <summary>The last ids before the test: what the test adds is deleted again, for the other test classes.</summary>
    Private ReadOnly mLastIds As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Starts the service, points the devices environment variable at this instance's file, and
    ''' records the highest id of each table. Dispose deletes the rows above those ids.
    ''' </summary>
    Public Sub New()
        StartService()
        Environment.SetEnvironmentVariable("GARNELIA_WIN_DEVICES", mDevices)
        Dim db = MainModule.GetDBObject()
        For Each table In {"masterDevice", "slaveDevice", "slaveState", "view"}
            mLastIds(table) = db.GetSqlResult("SELECT MAX([id]) FROM [" & table & "]", 0)
        Next
        db.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The order matters. The client is stopped, every simulated slave and every device in the
        ' file is disconnected, and only then is the variable cleared and the file deleted.
        ' Dispose loads the device set before that, so the load still sees this test's devices.
        StopClient()
        Using connector As New Connector.ClientBase("de")
            For Each slave In connector.GetConnectedSlaves()
                ServiceCommand("disconnect " & slave.MacId)
            Next
        End Using
        For Each mac In Devices.DeviceSet.Load().Devices.Select(Function(d) d.Info.MacId).ToList()
            ServiceCommand("disconnect " & mac)
        Next
        Environment.SetEnvironmentVariable("GARNELIA_WIN_DEVICES", Nothing)
        File.Delete(mDevices)
        Dim db = MainModule.GetDBObject()
        ' Rows keyed by slaveId go first, then viewSlaves by viewId, then the main tables by id.
        ' If slaveDevice's highest id was 12, a slave 13 added by the test loses its dependent
        ' rows before its own row.
        For Each table In {"slaveStateRef", "slaveDeviceTier", "slaveData", "currentSlaveState", "configNotifySlaveState", "viewSlaves"}
            db.Execute("DELETE FROM [" & table & "] WHERE [slaveId]>?", mLastIds("slaveDevice"))
        Next
        db.Execute("DELETE FROM [viewSlaves] WHERE [viewId]>?", mLastIds("view"))
        For Each table In mLastIds.Keys
            db.Execute("DELETE FROM [" & table & "] WHERE [id]>?", mLastIds(table))
        Next
        db.Close()
    End Sub

    ''' <summary>Runs start, which shows a dialog T; every 50 ms the next step acts on it, and after the last one it closes.</summary>
    Private Shared Sub RunDialog(Of T As Form)(start As Action, ParamArray steps() As Action(Of T))
        ' busy guards against re-entry. A step that opens a message box keeps pumping messages, so
        ' the timer ticks inside it; those ticks skip the queue and only run the 20-second check.
        Dim queue As New Queue(Of Action(Of T))(steps)
        Dim busy As Boolean = False
        Dim failure As Exception = Nothing
        Dim watch As New Stopwatch
        Dim handler As EventHandler = Sub()
                                          If busy AndAlso watch.Elapsed.TotalSeconds > 20 Then
                                              ' A window that no step answers: it fails the test instead of hanging it.
                                              Dim top = Application.OpenForms.Cast(Of Form).Last()
                                              ' The first failure is kept. Its message is the
                                              ' hanging form's msgbox_text field when it has one,
                                              ' and the form's caption otherwise.
                                              failure = If(failure, New TimeoutException(CStr(If(top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(top), top.Text))))
                                              ' Restarting means a further hanging window is
                                              ' closed only after another 20 seconds.
                                              watch.Restart()
                                              top.Close()
                                          End If
                                          ' The newest open form of type T is used, so an older
                                          ' instance of the same type is ignored.
                                          Dim dialog = Application.OpenForms.OfType(Of T).LastOrDefault()
                                          If busy OrElse dialog Is Nothing OrElse Not dialog.Visible Then Return
                                          busy = True
                                          watch.Restart()
                                          Try
                                              ' After the last step, the next tick closes the
                                              ' dialog, so start can return. A failing step closes
                                              ' it at once.
                                              If queue.Count = 0 Then dialog.Close() Else queue.Dequeue()(dialog)
                                          Catch ex As Exception
                                              failure = ex
                                              dialog.Close()
                                          Finally
                                              busy = False
                                          End Try
                                      End Sub
        ' A timer, not Application.Idle: it also ticks in a dialog that the main window opens from an event.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, handler
        timer.Start()
        Try
            start()
        Finally
            timer.Dispose()
        End Try
        ' The original exception is wrapped with its full text, including its stack trace.
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    ''' <summary>Runs trigger, then lets the main window work until the dialog T that it opens has run its steps and closed (at most 20 s).</summary>
    Private Shared Sub RunEventDialog(Of T As Form)(trigger As Action, ParamArray steps() As Action(Of T))
        ' The dialog is opened by the main window in reaction to an event, not by trigger itself.
        ' Messages are therefore pumped until the prepended step marks the dialog as seen, for at
        ' most 20 seconds. If the dialog is shown modally from a handler run inside DoEvents, that
        ' call returns only after the dialog has closed.
        Dim seen As Boolean = False
        RunDialog(Of T)(Sub()
                            trigger()
                            Dim watch = Stopwatch.StartNew()
                            Do Until seen OrElse watch.Elapsed.TotalSeconds > 20
                                Application.DoEvents()
                                Threading.Thread.Sleep(10)
                            Loop
                        End Sub, New Action(Of T)() {Sub(d) seen = True}.Concat(steps).ToArray())
        Assert.True(seen)
    End Sub

    <Fact>
    Public Sub DeviceSetupConfiguresANewMasterAndSlave()
        ' The master is connected before the client starts, so the scan finds it as new.
        ServiceCommand("connect master 0B0001 CENTRAL 30")
        Dim main As MainForm = StartClient()
        RunDialog(Of frmSetupAssistent)(Sub() Call New frmSetupAssistent().StartInitialConfig(main),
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
                      ' The slave is connected only now, so the later slave search finds it.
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
        Using connector As New Connector.ClientBase("de")
            ' The simulated slave's radio must now point at the new master's MAC.
            Assert.Equal("0B0001", connector.GetConnectedSlaves().Single().Radio.MasterMacId)
        End Using
    End Sub

    <Fact>
    Public Sub SlaveConfigurationIsSavedFromTheControlCenter()
        ' Fields separated by semicolons: name, MAC, type and four tier settings; the view command
        ' puts the slave into a new view.
        ServiceCommand("slave;Mill9;0483B9;Slave;solid;solid;solid;solid")
        ServiceCommand("view;Halle Test;Mill9")
        Dim main As MainForm = StartClient()
        Dim slaveId = MainModule.gDB.GetSqlResult("SELECT [id] FROM [slaveDevice] WHERE [name]=?", 0, "Mill9")
        Dim viewId = MainModule.gDB.GetSqlResult("SELECT [viewId] FROM [viewSlaves] WHERE [slaveId]=?", 0, slaveId)
        RunDialog(Of frmConfigSlave)(Sub() ViewHandler.ShowSlaveConfig(slaveId, viewId, main),
                  Sub(f)
                      Assert.True(f.SlaveConfig.ShowDesignTab)
                      f.SlaveConfig.txtSlaveName.Text = "Fräse 9"
                      ' Clearing the selection before setting Text enters a state name as free
                      ' text instead of picking an existing entry.
                      f.SlaveConfig.cboSlaveState2.SelectedIndex = -1
                      f.SlaveConfig.cboSlaveState2.Text = "Pause"
                      f.SlaveConfig.chkChannelBlink1.Checked = True
                      f.SlaveConfig.cboSlaveBlink1.SelectedIndex = -1
                      f.SlaveConfig.cboSlaveBlink1.Text = "Warten"
                      f.SlaveConfig.optDesignSingleLamp.Checked = True
                      f.grpOk.PerformClick()
                  End Sub)
        Assert.Equal("0483B9", MainModule.gDB.GetSqlResult("SELECT [macId] FROM [slaveDevice] WHERE [name]=?", "", "Fräse 9"))
        Dim states = MainModule.gDB.GetDataTable("SELECT r.[pos], r.[blink], s.[name] FROM [slaveStateRef] r INNER JOIN [slaveState] s ON s.[id]=r.[stateId] WHERE r.[slaveId]=? ORDER BY r.[blink], r.[pos]", slaveId).Rows.Cast(Of DataRow).Select(Function(r) r("pos").ToString() & CBool(r("blink")) & r("name").ToString()).ToList()
        ' Sorting by blink and then by position puts the four steady tiers first; the single
        ' blinking entry is tier 1, named Warten.
        Assert.Equal({"1FalseProduktion", "2FalsePause", "3FalseStörung", "4FalseMaterial", "1TrueWarten"}, states)
        Assert.Equal(CInt(SlaveDisplayMode.StandardSmallSizeSingleLamp), MainModule.gDB.GetSqlResult("SELECT [displayMode] FROM [viewSlaves] WHERE [slaveId]=?", 0, slaveId))
    End Sub


    <Fact>
    Public Sub NextSlaveInTheWizardLoadsItsOwnConfiguration()
        ServiceCommand("slave;Drill8;0483B8;Slave;solid;solid;solid;solid")
        ServiceCommand("connect slave 0483B8 Slave")
        Dim main As MainForm = StartClient()
        RunDialog(Of frmSetupAssistent)(Sub() Call New frmSetupAssistent().StartSlaveConfig(main),
                  Sub(w) w.grpNext.PerformClick(),
                  Sub(w) w.grpNext.PerformClick(),
                  Sub(w)
                      ' The first slave is swapped for another one before the wizard moves on, so
                      ' the following pages must load the second slave's stored settings.
                      ServiceCommand("disconnect 0483B8")
                      ServiceCommand("connect slave 0483A2 Slave")
                      w.optSlaveConfig.Checked = True
                      w.grpNext.PerformClick()
                  End Sub,
                  Sub(w) w.btnSearchSlave.PerformClick(),
                  Sub(w) w.grpNext.PerformClick(),
                  Sub(w)
                      Dim config = w.panConfig5ConfigSlave.Controls.OfType(Of SlaveConfig).Single()
                      Assert.Equal("Lathe3", config.txtSlaveName.Text)
                      Assert.True(config.chkChannelBlink2.Checked)
                  End Sub)
    End Sub


    <Fact>
    Public Sub RoutingShowsTheMastersWithTheirSlavesAndTheConnectionState()
        ServiceCommand("slave;Lost7;0483B7;Slave;solid;-;-;-")
        ServiceCommand("connect master 0A12F0 CENTRAL 30")
        Dim main As MainForm = StartClient()
        ' Changed after the client has started but before the routing view opens, so the view
        ' reads the slave without a master.
        MainModule.gDB.Execute("UPDATE [slaveDevice] SET [masterId]=0 WHERE [name]=?", "Lost7")
        main.RoutingMainViewMenuItem.PerformClick()
        Dim routing = main.MdiChildren.OfType(Of frmRouting).Single()
        ' The routing data is private to RoutingTree and is read by reflection.
        Dim info = DirectCast(GetType(RoutingTree).GetField("mRoutingInfo", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(routing.RoutingTree), RoutingInfo)
        Assert.Equal("Master 1", info.RoutingTree.Single(Function(e) e.DeviceName = "Press1").ParentNode.DeviceName)
        ' The slave without a master is expected as the last not-connected entry.
        Assert.Equal("Lost7", info.GetNotConnectedEntry(info.NotConnectedSlavesCount - 1).DeviceName)
        Assert.False(routing.SplitContainer1.Panel2Collapsed)
        RunDialog(Of MasterConnectionForm)(AddressOf main.RoutingShowConnectionStateMenuItem.PerformClick,
                  Sub(f)
                      Dim row = f.lvMasters.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Master 1")
                      Assert.Equal("Ja", row.SubItems(2).Text)
                  End Sub)
    End Sub


    <Fact>
    Public Sub NewlyConnectedMasterGetsTheFirmwareItsSlavesNeed()
        ServiceCommand("master;Alt 5;0D0005;CENTRAL;1")
        ServiceCommand("slave;Count5;0483B5;PerformanceSlave;solid;solid;solid;-")
        ServiceCommand("connect master 0D0005 CENTRAL 1")
        Dim main As MainForm = StartClient()
        Assert.Contains("Alt 5", MainModule.gService.GetFWUpdateRequiredMasters().Select(Function(m) m.Name))
        RunDialog(Of frmSetupAssistent)(Sub() Call New frmSetupAssistent().StartMasterConfig(main),
                  Sub(w)
                      Assert.True(w.panConfig2ScanMaster.Visible)
                      ' Nested Answer calls: the inner one wraps the Next click with "Yes", and
                      ' the outer one wraps that with "OK". The outer call's result is checked for
                      ' the success text.
                      Assert.Contains("Das Firmwareupdate wurde erfolgreich", Answer(Sub() Answer(AddressOf w.grpNext.PerformClick, "Yes"), "OK"))
                  End Sub)
        ' After the update the master reports revision 30 and leaves the list of masters needing
        ' an update.
        Assert.Equal(30, MainModule.gService.GetMasterInfoByName("Alt 5").FWRevision)
        Assert.DoesNotContain("Alt 5", MainModule.gService.GetFWUpdateRequiredMasters().Select(Function(m) m.Name))
    End Sub

    <Fact>
    Public Sub ReplacementRequestTellsHowToGetANewMaster()
        StartClient()
        RunDialog(Of frmFWUpdateRequestReplacement)(Sub() Call New frmFWUpdateRequestReplacement().ShowDialog("0A12F0", False, Nothing),
                  Sub(f)
                      ' The MAC passed in appears in the description with dashes between byte
                      ' pairs.
                      Assert.Contains("0A-12-F0", f.lblDescription.Text)
                      Assert.False(f.lnkWebsite.Visible)
                  End Sub)
    End Sub


    <Fact>
    Public Sub ConnectedSlaveStartsTheSlaveConfiguration()
        Dim main As MainForm = StartClient()
        main.Show()
        ' The slave is connected only after the main window is shown, so the client reacts by
        ' opening the wizard at the slave scan page.
        RunEventDialog(Of frmSetupAssistent)(Sub() ServiceCommand("connect slave 0E0001 Slave"),
                  Sub(w)
                      Assert.True(w.panConfig4ScanSlave.Visible)
                      Assert.Contains("0E-00-01 (neu)", w.txtSlaveScanStatus.Text)
                  End Sub)
    End Sub

    <Fact>
    Public Sub ReplacementMasterTakesTheOldMastersConfiguration()
        ServiceCommand("connect master FFFFFF CENTRAL 30")
        Dim main As MainForm = StartClient()
        RunDialog(Of frmSetupAssistent)(Sub() Call New frmSetupAssistent().StartMasterReplacement(main),
                  Sub(w)
                      Assert.True(w.panConfig9MasterReplacement.Visible)
                      w.cbo9Master.SelectedItem = "Master 1"
                      Assert.Contains("erfolgreich konfiguriert", Answer(AddressOf w.grpNext.PerformClick, "OK"))
                  End Sub)
        ' After the replacement, the device file holds a single device with the old master's MAC.
        Assert.Equal("0A12F0", Devices.DeviceSet.Load().Devices.Single().Info.MacId)
    End Sub


    <Fact>
    Public Sub SlaveConfigurationRefusesATakenNameAndBlinkingOnTheCounterTier()
        ServiceCommand("slave;Count6;0483B6;PerformanceSlave;solid;solid;solid;solid")
        Dim main As MainForm = StartClient()
        Dim slaveId = MainModule.gDB.GetSqlResult("SELECT [id] FROM [slaveDevice] WHERE [name]=?", 0, "Count6")
        RunDialog(Of frmConfigSlave)(Sub() ViewHandler.ShowSlaveConfig(slaveId, 0, main),
                  Sub(f)
                      f.SlaveConfig.txtSlaveName.Text = "Press1"
                      ' The name check comes first; the counter-tier rules are only reached once
                      ' the name is free again.
                      Assert.Contains("bereits für einen anderen", Answer(AddressOf f.grpOk.PerformClick, "OK"))
                      f.SlaveConfig.txtSlaveName.Text = "Count6"
                      Assert.Contains("genau eine Stufe als Zählereingang", Answer(AddressOf f.grpOk.PerformClick, "OK"))
                      ' The counter colour entry is found by comparing each ColorComboEntry's RGB
                      ' late-bound with the configured counter colour string.
                      f.SlaveConfig.cboSlaveColor4.SelectedItem = f.SlaveConfig.cboSlaveColor4.Items.Cast(Of Object).Single(Function(c As Object) c.GetType().Name = "ColorComboEntry" AndAlso c.RGB = Configuration.Colors.ColorCounterString)
                      f.SlaveConfig.chkChannelBlink4.Checked = True
                      ' With the counter colour set, blinking on that tier is refused as well.
                      Assert.Contains("Blinkerkennung nicht verwendet", Answer(AddressOf f.grpOk.PerformClick, "OK"))
                  End Sub)
    End Sub


    <Fact>
    Public Sub FirstStartSetsUpTheMasterPackageWithItsEthernetSettings()
        ServiceCommand("connect master 1C2002 GATEWAY 15")
        Dim main As MainForm = StartClient()
        ' All masters are copied and deleted so that the wizard starts with the package selection.
        ' The Finally block puts them back, even when the test fails.
        Dim masters = MainModule.gDB.GetDataTable("SELECT * FROM [masterDevice]")
        MainModule.gDB.Execute("DELETE FROM [masterDevice]")
        Try
            RunDialog(Of frmSetupAssistent)(Sub() Call New frmSetupAssistent().StartInitialConfig(main),
                      Sub(w)
                          Assert.True(w.panConfig0PackageSelect.Visible)
                          w.grpNext.PerformClick()
                      End Sub,
                      Sub(w)
                          Assert.True(w.opt13UseStatic.Checked)
                          w.txt13IPAddress.Text = "192.168.10.20"
                          w.txt13Netmask.Text = "255.255.0.255"
                          ' A netmask whose bits are not contiguous is refused, and the OK answer
                          ' returns to the same page.
                          Assert.Contains("Subnetzmaske ist nicht gültig", Answer(AddressOf w.grpNext.PerformClick, "OK"))
                          w.txt13Netmask.Text = "255.255.255.0"
                          w.grpNext.PerformClick()
                          Dim watch = Stopwatch.StartNew()
                          ' The configuration finishes later. Pumping messages here is safe
                          ' because busy makes the timer's ticks skip the queue meanwhile.
                          Do Until w.panConfig7WINtelligentFinish.Visible OrElse watch.Elapsed.TotalSeconds > 15
                              Application.DoEvents()
                              Threading.Thread.Sleep(50)
                          Loop
                          Assert.True(w.panConfig7WINtelligentFinish.Visible)
                      End Sub)
            Dim master = MainModule.gService.GetMasterInfoByMacId("1C2002")
            Assert.Equal({"WIN NetController 1", "192.168.10.20"}, {master.Name, master.IPAddress})
        Finally
            MainModule.gDB.Execute("DELETE FROM [masterDevice]")
            For Each row As DataRow In masters.Rows
                ' One placeholder per column, filled from the row's values, so the masters return
                ' with their original ids.
                MainModule.gDB.Execute("INSERT INTO [masterDevice] (" & String.Join(", ", masters.Columns.Cast(Of DataColumn).Select(Function(c) "[" & c.ColumnName & "]")) & ") VALUES (" &
                                       String.Join(", ", masters.Columns.Cast(Of DataColumn).Select(Function(c) "?")) & ")", row.ItemArray)
            Next
        End Try
    End Sub


    <Fact>
    Public Sub NewSlaveControlGetsItsPowerOnStatesWritten()
        ServiceCommand("connect slave 0F0001 SlaveWinControl")
        Dim main As MainForm = StartClient()
        RunDialog(Of frmSetupAssistent)(Sub() Call New frmSetupAssistent().StartSlaveConfig(main),
                  Sub(w) w.grpNext.PerformClick(),
                  Sub(w)
                      w.cboMasterForSlave.SelectedItem = "Master 1"
                      w.grpNext.PerformClick()
                  End Sub,
                  Sub(w)
                      Assert.True(w.panConfig10SwitchPowerOn.Visible)
                      ' Index 2 of the tier 2 power-on list is expected to be written to the
                      ' device as Blink.
                      w.cbo10PowerOnState2.SelectedIndex = 2
                      w.grpNext.PerformClick()
                  End Sub,
                  Sub(w)
                      ' The default answer on this page is accepted unchanged.
                      Assert.True(w.opt11SwitchExternOff.Checked)
                      w.grpNext.PerformClick()
                  End Sub,
                  Sub(w) Assert.True(w.panConfig6Finish.Visible))
        Using connector As New Connector.ClientBase("de")
            Assert.Equal(SlaveTierState.Blink, connector.GetConnectedSlaves().Single().Control.PowerOnTier2)
        End Using
    End Sub

End Class
