Imports System.Reflection
Imports System.Threading
Imports GARNELIA.WIN.DTO
Imports Xunit

''' <summary>GARNELIA-WIN.exe (006): the jobs of the control center (frmControlCenter and its panels).</summary>
Public Class ControlCenterTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates one instance per test and disposes it afterwards, so every test here starts
    ''' and stops its own client.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopClient()
    End Sub

    ''' <summary>The main view as the ribbon opens it.</summary>
    Private Function OpenControlCenter(main As MainForm) As frmControlCenter
        ' The window is shown before the ribbon click. The cast gives Nothing when no MDI child is
        ' active, and throws when a form of another type is active.
        main.Show()
        main.ControlCenterMainViewMenuItem.PerformClick()
        Return DirectCast(main.ActiveMdiChild, frmControlCenter)
    End Function

    Private Function Panel(cc As frmControlCenter, slaveName As String) As ControlPanel
        ' SingleOrDefault returns Nothing when no panel has the name, which the tests use to wait
        ' for a panel to appear or vanish. It throws when two panels share the name.
        Return cc.panContent.Controls.OfType(Of ControlPanel).SingleOrDefault(Function(p) p.SlaveName = slaveName)
    End Function

    ''' <summary>A mouse or click event as the control gets it from Windows.</summary>
    Private Sub Raise(control As Control, method As String, e As EventArgs)
        ' The method is looked up on Control, because the On* methods are protected there. Invoke
        ' still dispatches virtually, so a derived control's override runs as it would for a real
        ' event.
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
    End Sub

    ''' <summary>At idle time the first new window of type T is handed to the answer; a failed answer closes it.</summary>
    Private Sub WithDialog(Of T As Form)(action As Action, answer As Action(Of T))
        Dim failure As Exception = Nothing
        Dim handler As EventHandler = Nothing
        handler = Sub()
                      ' Application.Idle is raised by any running message loop, including the
                      ' modal loop of a dialog that action opens. So the handler finds the dialog
                      ' while action() is still blocked inside it.
                      Dim dialog = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                      If dialog Is Nothing Then Return
                      ' The handler removes itself first, so the answer runs once even if the
                      ' dialog stays open through more idle events.
                      RemoveHandler Application.Idle, handler
                      Try
                          answer(dialog)
                      Catch ex As Exception
                          failure = ex
                          ' Closing the dialog ends its modal loop, so action() returns and the
                          ' failure is rethrown on the test's own path instead of hanging.
                          dialog.Close()
                      End Try
                  End Sub
        AddHandler Application.Idle, handler
        Try
            action()
        Finally
            ' The handler is also removed when no dialog of type T appeared. The answer then never
            ' ran, and the caller's later assertions catch that.
            RemoveHandler Application.Idle, handler
        End Try
        If failure IsNot Nothing Then Throw failure
    End Sub

    <Fact>
    Public Sub OpenShowsEachSlaveAtItsPlaceWithItsLampsAndTheCounterPanel()
        Using main As MainForm = StartClient()
            Dim cc = OpenControlCenter(main)
            ' One panel is expected per row of slaveDevice; the 0 is GetSqlResult's fallback
            ' value.
            Assert.Equal(MainModule.gDB.GetSqlResult("SELECT COUNT(*) FROM [slaveDevice]", 0), cc.panContent.Controls.OfType(Of ControlPanel).Count())
            Dim saw = Panel(cc, "Saw2")
            Dim place = MainModule.gDB.GetDataRow("SELECT [x], [y] FROM [viewSlaves] WHERE [viewId]=0 AND [slaveId]=2")
            ' Saw2 must sit at the x and y that view 0 stores for slave 2.
            Assert.Equal(New Point(CInt(place("x")), CInt(place("y"))), saw.Location)
            Assert.Equal("Störung", saw.SlaveState3Name)
            ' The state 3 lamp colour is compared as ARGB integers: ColorFromString gives a Color,
            ' and the tower's StateColor3 is compared against its ToArgb value.
            Assert.Equal(Util.ColorFromString(MainModule.gDB.GetSqlResult("SELECT [color] FROM [slaveStateRef] WHERE [slaveId]=2 AND [pos]=3", "")).ToArgb(), saw.Tower.StateColor3)
            Dim counter = Panel(cc, "Counter4")
            Assert.Equal(SlaveDisplayMode.CounterSmallSize, counter.DisplayMode)
            Assert.True(counter.Controls.OfType(Of CounterInfoPanel).Single().Visible)
            ServiceCommand("state 3 0 2 0 0")
            Dim lathe = Panel(cc, "Lathe3")
            Assert.True(WaitFor(Function() lathe.SlaveState2Blink))
            Dim hidden = lathe.Tower.BlinkHidden
            ' BlinkHidden must change from the value just read, which shows the blinking actually
            ' runs rather than only being flagged.
            Assert.True(WaitFor(Function() lathe.Tower.BlinkHidden <> hidden))
        End Using
    End Sub

    <Fact>
    Public Sub StateNewSlaveViewAndShiftChangesReachTheOpenView()
        Using main As MainForm = StartClient()
            Dim cc = OpenControlCenter(main)
            Dim saw = Panel(cc, "Saw2")
            ServiceCommand("state 2 1 0 0 0")
            Assert.True(WaitFor(Function() saw.SlaveState1 AndAlso Not saw.SlaveState2))
            ' TickCount makes the slave's name and hex key differ from run to run, so a repeated
            ' run does not meet an earlier slave.
            Dim drill = "Drill" & Environment.TickCount
            ServiceCommand("slave;" & drill & ";" & Environment.TickCount.ToString("X6") & ";Slave;solid;-;-;-")
            Assert.True(WaitFor(Function() Panel(cc, drill) IsNot Nothing))
            MainModule.gDB.Execute("UPDATE [viewSlaves] SET [x]=? WHERE [viewId]=0 AND [slaveId]=2", 700)
            ' The new x reaches the open view only through the view-changed event fired for view
            ' 0.
            MainModule.gService.FireViewChangedEvent(0, True)
            Assert.True(WaitFor(Function() saw.Left = 700))
            MainModule.gDB.Execute("INSERT INTO [shift] ([name]) VALUES (?)", "Frühschicht")
            Dim shiftId = MainModule.gDB.GetLastInsertId()
            ' The shift covers every weekday and the whole day and is valid from today. So the
            ' drill's current shift is Frühschicht whenever the test runs.
            MainModule.gDB.Execute("INSERT INTO [shiftTime] ([shiftId], [startDayOfWeek], [endDayOfWeek], [startTime], [endTime]) VALUES (?, 1, 7, '00:00:00', '23:59:59')", shiftId)
            Dim drillId = Panel(cc, drill).SlaveId
            MainModule.gDB.Execute("INSERT INTO [slaveShift] ([slaveId], [shiftId], [validFrom]) VALUES (?, ?, ?)", drillId, shiftId, Date.Today)
            Try
                Assert.True(WaitFor(Function() Panel(cc, drill).ShiftInfoDisplayText = "Frühschicht", 12))
            Finally
                ' The other tests find the seed's slaves and shifts.
                MainModule.gDB.Execute("DELETE FROM [slaveShift] WHERE [shiftId]=?", shiftId)
                MainModule.gDB.Execute("DELETE FROM [shiftTime] WHERE [shiftId]=?", shiftId)
                MainModule.gDB.Execute("DELETE FROM [shift] WHERE [id]=?", shiftId)
                ' Rows that refer to the drill are deleted before its slaveDevice row, just as
                ' slaveShift and shiftTime go before shift.
                MainModule.gDB.Execute("DELETE FROM [viewSlaves] WHERE [slaveId]=?", drillId)
                MainModule.gDB.Execute("DELETE FROM [slaveStateRef] WHERE [slaveId]=?", drillId)
                MainModule.gDB.Execute("DELETE FROM [slaveDevice] WHERE [id]=?", drillId)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ReconnectOfTheEventsReloadsTheView()
        Using main As MainForm = StartClient()
            Dim cc = OpenControlCenter(main)
            Dim saw = Panel(cc, "Saw2")
            ' The stored x moves by 30 before the connection drops. Only a reload after the
            ' reconnect can bring Saw2 to that place.
            MainModule.gDB.Execute("UPDATE [viewSlaves] SET [x]=? WHERE [viewId]=0 AND [slaveId]=2", saw.Left + 30)
            ' mTcp is private to ServiceClientBase, so the event client's socket is read by
            ' reflection. Shutting its receive side ends the event stream, and the client then
            ' shows the reconnect dialog.
            Dim tcp = DirectCast(GetType(Client.ServiceClientBase).GetField("mTcp", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(MainModule.gEventService), Net.Sockets.TcpClient)
            tcp.Client.Shutdown(Net.Sockets.SocketShutdown.Receive)
            Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of ServiceExceptionForm).Any()))
            Dim dialog = Application.OpenForms.OfType(Of ServiceExceptionForm).Single()
            ' Under Mono the event thread's dialog can miss the wake-up of a post until its next window event: the click is posted again until it closes.
            Do
                dialog.BeginInvoke(New Action(Sub() dialog.cmdOK.PerformClick()))
            Loop Until WaitFor(Function() Not dialog.Visible, 3)
            ' The panel must follow the stored x, not keep the place it had before the reconnect.
            Assert.True(WaitFor(Function() saw.Left = CInt(MainModule.gDB.GetSqlResult("SELECT [x] FROM [viewSlaves] WHERE [viewId]=0 AND [slaveId]=2", 0))))
        End Using
    End Sub

    <Fact>
    Public Sub ArrangementIsSavedAndThereOnTheNextStart()
        Dim cc As frmControlCenter
        Dim moved As Point
        Using main As MainForm = StartClient()
            cc = OpenControlCenter(main)
            Dim press = Panel(cc, "Press1")
            ' On the caption the pointer moves from (5, 5) to (35, 80), a step of (30, 75). The
            ' test expects the panel to move by (60, 150).
            moved = press.Location + New Size(60, 150)
            Raise(press.picCaption, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Raise(press.picCaption, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 35, 80, 0))
            Raise(press.picCaption, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 35, 80, 0))
            Assert.Equal(moved, press.Location)
        End Using
        Using main As MainForm = StartClient()
            cc = OpenControlCenter(main)
            ' The second start reads the arrangement from storage, so the dragged place must
            ' survive the restart.
            Assert.Equal(moved, Panel(cc, "Press1").Location)
            ViewHandler.ResetView(0)
            ' Resetting view 0 is expected to put Counter4 at (10, 10).
            Assert.True(WaitFor(Function() Panel(cc, "Counter4").Location = New Point(10, 10)))
        End Using
    End Sub

    <Fact>
    Public Sub SlaveIsAddedToAViewAndRemoved()
        Using main As MainForm = StartClient()
            Dim cc = OpenControlCenter(main)
            ' First throws if every view other than 0 already holds slave 4.
            Dim view = MainModule.gService.GetAllViews().First(Function(v) v.Id <> 0 AndAlso Not v.ViewSlaves.Any(Function(s) s.SlaveId = 4))
            cc.LoadView(view.Id, False)
            WithDialog(Of frmSelectSlave)(AddressOf cc.ShowAddSlaveDialog,
                                          Sub(d)
                                              ' The list item whose text is Counter4 is chosen by
                                              ' index; First throws if no such item exists.
                                              d.broSlaves.SelectedIndex = Enumerable.Range(0, d.broSlaves.Items.Count).First(Function(i) d.broSlaves.ItemText(i) = "Counter4")
                                              d.cmdOK.PerformClick()
                                          End Sub)
            Assert.True(WaitFor(Function() Panel(cc, "Counter4") IsNot Nothing))
            ' "Yes" confirms the removal question, after which the panel must disappear.
            Answer(Sub() ViewHandler.RemoveSlave(view.Id, 4, cc), "Yes")
            Assert.True(WaitFor(Function() Panel(cc, "Counter4") Is Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub EditIconOpensTheSlavesConfiguration()
        Using main As MainForm = StartClient()
            Dim cc = OpenControlCenter(main)
            Dim opened As Boolean
            ' opened is set only inside the answer, so it stays False when the click opens no
            ' frmConfigSlave.
            WithDialog(Of frmConfigSlave)(Sub() Raise(Panel(cc, "Saw2").picEdit, "OnClick", EventArgs.Empty), Sub(d)
                                                                                                                opened = True
                                                                                                                d.Close()
                                                                                                            End Sub)
            Assert.True(opened)
        End Using
    End Sub

    <Fact>
    Public Sub BackgroundIsChosenWithItsZoomAndDeleted()
        Dim file = IO.Path.Combine(DataDir, "Halle.png")
        ' The image is 400 x 300; at a custom zoom of 50 it must be shown 200 wide.
        Using bitmap As New Bitmap(400, 300)
            bitmap.Save(file)
        End Using
        Using main As MainForm = StartClient()
            Dim cc = OpenControlCenter(main)
            WithDialog(Of frmConfigBackground)(AddressOf cc.ShowChooseBackgroundDialog,
                                               Sub(d)
                                                   d.optCustomBackground.Checked = True
                                                   d.txtBackgroundFile.Text = file
                                                   d.optSizeCustom.Checked = True
                                                   d.txtSizeCustom.Value = 50
                                                   d.grpOk.PerformClick()
                                               End Sub)
            Assert.True(WaitFor(Function() cc.panBackgroundImage.Visible AndAlso cc.panBackgroundImage.Width = 200))
            ' Deleting the background of view 0 must hide the image panel of the open view.
            ViewHandler.DeleteBackground(MainModule.gService, 0)
            Assert.True(WaitFor(Function() Not cc.panBackgroundImage.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub SwitchQueuesTheStateAndFlickersUntilTheTierFollows()
        Using main As MainForm = StartClient()
            Dim cc = OpenControlCenter(main)
            ServiceCommand("state 1 0 0 0 0")
            Dim press = Panel(cc, "Press1")
            ' Press1's tier 2 switch is expected to show only after the state push.
            Assert.True(WaitFor(Function() press.picSwitch2.Visible))
            Raise(press.picSwitch2, "OnClick", EventArgs.Empty)
            Dim popup = Application.OpenForms.OfType(Of SlaveControlStatePopupForm).Single()
            Dim items = popup.GalleryControl.Gallery.Groups(0).Items.Where(Function(i) i.Visible).ToList()
            Assert.Equal(MainModule.gService.GetClientSetting().SlaveStateOffText, items.Single(Function(i) CStr(i.Value) = "OFF").Caption)
            ' The buttons inside the gallery control are taken in the same order as the visible
            ' items, so ON's index among the items picks its button.
            popup.GalleryControl.Controls.OfType(Of Button)()(items.FindIndex(Function(i) CStr(i.Value) = "ON")).PerformClick()
            Assert.True(WaitFor(Function() press.tmrPendingSwitchCommand.Enabled))
            Assert.Equal(SlaveControlTierState.On, press.TargetSwitchStateTier2)
            ' After the click the panel keeps tmrPendingSwitchCommand running with tier 2 targeted
            ' to On. The timer must stop once SlaveState2 reports the tier on.
            Assert.True(WaitFor(Function() press.SlaveState2 AndAlso Not press.tmrPendingSwitchCommand.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub CounterPanelShowsTheOrderProgressAndResets()
        Using main As MainForm = StartClient()
            Dim cc = OpenControlCenter(main)
            Dim counter = Panel(cc, "Counter4").Controls.OfType(Of CounterInfoPanel).Single()
            Dim order = MainModule.gDB.GetSqlResult("SELECT [id] FROM [order] WHERE [number]=?", 0, "1006")
            ' The counter is reset before the order starts, so the 50 counted all belong to this
            ' order.
            MainModule.gService.ResetCounter(4)
            MainModule.gService.StartOrder(order)
            ServiceCommand("count 4 50")
            Assert.True(WaitFor(Function() counter.prgState.Visible AndAlso counter.txtRealAmount.Text = "50"))
            ' The tooltip below reports 150 remaining after 50 counted, which makes a target of
            ' 200. 50 of 200 is 25 percent.
            Assert.Equal(25, counter.prgState.Position)
            Raise(counter.prgState, "OnMouseEnter", EventArgs.Empty)
            Dim tip = Application.OpenForms.OfType(Of frmCounterInfoPanelToolTip).Single()
            Assert.Equal("150", tip.RemainingAmountTextBox.Text)
            Assert.Equal("1006", tip.OrderNumberTextBox.Text)
            Assert.NotEqual("", tip.RemainingNettoRuntimeTextBox.Text)
            Raise(counter.prgState, "OnMouseLeave", EventArgs.Empty)
            MainModule.gService.StopOrder(order)
            Assert.True(WaitFor(Function() counter.picReset.Visible))
            ' The reset icon shows only after the order stops. "Yes" confirms the reset, and the
            ' count must return to 0.
            Answer(Sub() Raise(counter.picReset, "OnClick", EventArgs.Empty), "Yes")
            Assert.True(WaitFor(Function() counter.txtRealAmount.Text = "0"))
        End Using
    End Sub

    <Fact>
    Public Sub CounterPanelCreatesAnOrderForItsSlave()
        Using main As MainForm = StartClient()
            Dim running = MainModule.gDB.GetSqlResult("SELECT [id] FROM [order] WHERE [slaveId]=4 AND [orderState]=?", 0, CInt(OrderState.Working))
            ' A working order of slave 4 is stopped first, so the panel starts without a running
            ' order.
            If running <> 0 Then MainModule.gService.StopOrder(running)
            Dim cc = OpenControlCenter(main)
            Dim counter = Panel(cc, "Counter4").Controls.OfType(Of CounterInfoPanel).Single()
            Dim slaveText As String = Nothing
            WithDialog(Of Modules.OrderManagement.EditOrderForm)(Sub() Raise(counter.picOrder, "OnClick", EventArgs.Empty),
                                                                 Sub(d)
                                                                     slaveText = d.cboSlave.Text
                                                                     d.Close()
                                                                 End Sub)
            ' The order form opened from the panel must already name Counter4 in its slave box.
            Assert.Contains("Counter4", slaveText)
        End Using
    End Sub

    <Fact>
    Public Sub NotifySettingsOfAPanelAreKept()
        Using main As MainForm = StartClient()
            Dim cc = OpenControlCenter(main)
            Dim saw = Panel(cc, "Saw2")
            Assert.False(saw.NotifyChange)
            WithDialog(Of frmNotifySlavePopupSettings)(Sub() Raise(saw.picNotifyPopup, "OnClick", EventArgs.Empty),
                                                       Sub(d)
                                                           ' Checking the first tier 1 entry and confirming
                                                           ' marks the panel as changed.
                                                           d.Tier1Combo.Properties.Items(0).CheckState = CheckState.Checked
                                                           d.cmdOK.PerformClick()
                                                       End Sub)
            Assert.True(saw.NotifyChange)
            ' The notify configuration is reloaded from storage, so the setting must have been
            ' saved, not only held by the panel.
            NotifyPopupHandler.LoadConfig()
            Assert.True(DTOToolBox.SlaveNotifyConfig.IsAnySet(NotifyPopupHandler.GetSlaveNotifyConfig(2, False).NotifyStateTier1))
            ' Mail notification is enabled with a server first. Finally writes a default
            ' NotifyMailSetting back.
            MainModule.gService.SaveNotifyMailSetting(New NotifyMailSetting With {.Enabled = True, .SmtpServer = "mail.example"})
            Try
                WithDialog(Of frmNotifySlaveMailSettings)(Sub() Raise(saw.picNotifyMail, "OnClick", EventArgs.Empty),
                                                          Sub(d)
                                                              ' lstTier1 is found by name, searching child
                                                              ' controls too.
                                                              DirectCast(d.Controls.Find("lstTier1", True).Single(), CheckedListBox).SetItemChecked(0, True)
                                                              d.AcceptButton.PerformClick()
                                                          End Sub)
                Assert.True(WaitFor(Function() saw.NotifyMail))
            Finally
                MainModule.gService.SaveNotifyMailSetting(New NotifyMailSetting)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WatchedStateShowsTheNotifyPopupInTheSlavesColours()
        Using main As MainForm = StartClient()
            Dim config As New DB.DTO.SlaveNotifyConfig(2)
            config.NotifyStateTier1.NotifyValue = NotifySlaveState.On
            NotifyPopupHandler.SetSlaveNotifyConfig(config)
            NotifyPopupFormHandler.Clear()
            ' The popup handler's thread is started here and stopped in Finally. Its popup belongs
            ' to that thread, so the popup's controls are read and the form is closed through
            ' Invoke.
            NotifyPopupFormHandler.StartThread()
            Try
                ServiceCommand("state 2 0 1 0 0")
                ' Leaves a second between the two state pushes.
                Thread.Sleep(1000)
                ServiceCommand("state 2 1 0 0 0")
                Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of NotifyPopupForm).Any()))
                Dim popup = Application.OpenForms.OfType(Of NotifyPopupForm).Single()
                Dim tower = popup.Invoke(Function() popup.Controls.Find("Tower", True).OfType(Of Controls.SignalTower).Single())
                ' The popup's tier 1 lamp must use slave 2's configured solid colour for tier 1.
                Assert.Equal(MainModule.gService.GetSlaveConfigById(2).Tier1Solid.Color.ToArgb(), tower.StateColor1)
                popup.Invoke(Sub() popup.Close())
            Finally
                NotifyPopupFormHandler.StopThread()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SwitchesShowOnlyOnTheFittedTiersOfAControlSlaveWithoutError()
        StartService()
        Using form As New Form, panel As New ControlPanel
            form.Controls.Add(panel)
            form.Show()
            ' The panel runs standalone in a plain form. Only tier 1 is given state properties.
            panel.SetSlaveStateProps(1, "Produktion", "", Color.Lime.ToArgb())
            panel.DeviceType = DeviceTypeEnum.SlaveWinControl
            panel.SlaveStateErr = False
            ' For a SlaveWinControl without error, only the tier 1 switch shows. An error hides
            ' it, and the plain Slave type hides it too.
            Assert.True(panel.picSwitch1.Visible)
            Assert.False(panel.picSwitch2.Visible)
            panel.SlaveStateErr = True
            Assert.False(panel.picSwitch1.Visible)
            panel.SlaveStateErr = False
            panel.DeviceType = DeviceTypeEnum.Slave
            Assert.False(panel.picSwitch1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub CounterProgressGrowsPastHundredPercent()
        StartService()
        Using counter As New CounterInfoPanel
            counter.SetPerformanceInfo(New CounterInfo With {.SlaveId = 4, .RawCounterValue = 250}, New OrderProperties With {.Number = "A-1", .TargetAmount = 200})
            ' 250 counted of a target of 200 is 125 percent. The bar's maximum is raised to 125,
            ' so the position stays within its range.
            Assert.Equal(125, counter.prgState.Position)
            Assert.Equal(125, counter.prgState.Properties.Maximum)
        End Using
    End Sub

    <Fact>
    Public Sub FullscreenIsEnteredByAutostartOrRibbonAndLeftWithEscCtrlF4OrClose()
        Using main As MainForm = StartClient("--module", "1", "", "1")
            main.Show()
            main.SplashClosed()
            Assert.True(WaitFor(Function() TypeOf main.ActiveMdiChild Is frmControlCenter, 15))
            Dim cc = DirectCast(main.ActiveMdiChild, frmControlCenter)
            ' The mode is recognised by the close icon showing and the ribbon being hidden.
            Assert.True(WaitFor(Function() cc.picClose.Visible AndAlso Not main.Ribbon.Visible))
            Raise(cc, "OnKeyUp", New KeyEventArgs(Keys.Escape))
            Assert.False(cc.picClose.Visible)
            main.ControlCenterFullscreenMenuItem.PerformClick()
            Assert.True(cc.picClose.Visible)
            ' ProcessCmdKey is protected, so it is called by reflection with an empty Message and
            ' only the key data filled in.
            Dim cmdKey = Sub(keys As Keys) GetType(frmControlCenter).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cc, {New Message(), keys})
            ' Ctrl with another function key (F12 holds F4's bits) stays in full screen.
            cmdKey(Keys.Control Or Keys.F12)
            ' F12 is 123 (0x7B) and F4 is 115 (0x73). 123 And 115 gives 115, so a bitwise check
            ' for F4 would also match F12, yet full screen must stay.
            Assert.True(cc.picClose.Visible)
            cmdKey(Keys.Control Or Keys.F4)
            Assert.False(cc.picClose.Visible)
            cc.EnterFullscreenMode()
            ' Clicking the close icon leaves full screen and brings the ribbon back.
            Raise(cc.picClose, "OnClick", EventArgs.Empty)
            Assert.False(cc.picClose.Visible)
            Assert.True(main.Ribbon.Visible)
        End Using
    End Sub

End Class
