Imports System.IO
Imports System.Threading
Imports DevExpress.XtraBars
Imports GARNELIA.WIN.DTO
Imports Xunit

''' <summary>GARNELIA-WIN.exe (006): the start behind the licence check and the jobs of the main window's shell.</summary>
Public Class ClientTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance of this class for every test and disposes it afterwards.
    ''' StopClient therefore runs after each test, including failed ones, and each test starts its
    ''' own client.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopClient()
    End Sub

    <Fact>
    Public Sub LicenceCheckRefusesAsStarted()
        Dim exe As String = Path.Combine(Configuration.ApplicationDir, "GARNELIA-WIN.exe")
        ' The program runs as a separate mono process, not inside the test process, so its start
        ' is checked from outside through the window list.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ --noruncheck") With {.UseShellExecute = False})
            Dim windows As String = ""
            ' Polls the X window tree every 500 ms, at most 60 times (about 30 s). xwininfo prints
            ' window names in double quotes, so the loop ends once a window named OK exists.
            ' windows keeps the last listing for the assertion.
            For i As Integer = 1 To 60
                Thread.Sleep(500)
                Using tree As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    windows = tree.StandardOutput.ReadToEnd()
                End Using
                If windows.Contains("""OK""") Then Exit For
            Next
            ' The process is killed before the assertion so it does not outlive a failing test.
            p.Kill()
            Assert.Contains("""GARNELIA-WIN""", windows)
        End Using
    End Sub

    <Fact>
    Public Sub StartConnectsAndOpensTheMainWindowWithItsPages()
        Using main As MainForm = StartClient("--noruncheck", "--nosplash")
            main.Show()
            Assert.True(MainModule.gDB.Connected)
            ' All six ribbon pages must be visible after a connected start without splash.
            ' Counting over the array names exactly which six.
            Assert.Equal(6, {main.ControlCenterRibbonPage, main.ProductivenessRibbonPage, main.SlaveRuntimeRibbonPage, main.OrdersRibbonPage, main.RulesRibbonPage, main.RoutingRibbonPage}.Count(Function(p) p.Visible))
            Assert.Equal(Translate._T("Bereit."), main.MainFormStatusBarAppStatusItem.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub PagesFollowTheUserPermissions()
        StartService()
        ' The permission is written before StartClient so the new main window reads it. Finally
        ' writes True back so later tests see the routing page again.
        INI.SetValue(Configuration.DBINIPath, "UserPermission", "CanOpenRoutingModul", False)
        Try
            Using main As MainForm = StartClient()
                Assert.False(main.RoutingRibbonPage.Visible)
                Assert.True(main.RulesRibbonPage.Visible)
            End Using
        Finally
            INI.SetValue(Configuration.DBINIPath, "UserPermission", "CanOpenRoutingModul", True)
        End Try
    End Sub

    <Fact>
    Public Sub ViewButtonsShowFourAndTheRestUnderMore()
        ' This first start only connects gService and gDB so views can be counted and inserted;
        ' its form is not kept.
        StartClient()
        ' Tops the list up to eight views. With three views, i runs from 3 to 7 and inserts five
        ' rows, "Ansicht 3" to "Ansicht 7", numbered 13 to 17. With eight or more views the loop
        ' does nothing.
        For i = MainModule.gService.GetAllViews().Count To 7
            MainModule.gDB.Execute("INSERT INTO [view] ([name], [number]) VALUES (?, ?)", "Ansicht " & i, 10 + i)
        Next
        ' A second start builds the ribbon group from the larger view list.
        Using main As MainForm = StartClient()
            Dim links = main.ControlCenterViewsRibbonGroup.ItemLinks.Cast(Of BarItemLink).Select(Function(l) l.Item).ToList()
            ' Five places: four views, then "Weitere" with the rest in its menu.
            Assert.Equal(5, links.Count)
            Dim more = DirectCast(links.Last(), BarButtonItem)
            Assert.Equal("Weitere", more.Caption)
            ' The menu holds every view with an Id other than 0, less the four buttons. Eight
            ' views, one of them with Id 0, give 7 - 4 = 3 menu entries.
            Assert.Equal(MainModule.gService.GetAllViews().Where(Function(v) v.Id <> 0).Count() - 4, DirectCast(more.DropDownControl, PopupMenu).ItemLinks.Count)
            main.Show()
            links.First().PerformClick()
            Assert.IsType(Of frmControlCenter)(main.ActiveMdiChild)
        End Using
    End Sub

    <Fact>
    Public Sub InfoShowsTheProgramAndExitCloses()
        Using main As MainForm = StartClient()
            main.Show()
            ' Answer is expected to report "Info" for the dialog the menu item opens; the dialog
            ' is closed with its OK button.
            Assert.Equal("Info", Answer(AddressOf main.InfoMenuItem.PerformClick, "OK"))
            main.MainFormApplicationMenuExitMenuItem.PerformClick()
            Assert.False(main.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAskForTheConfigurationPassword()
        Using main As MainForm = StartClient()
            main.Show()
            ' Storing a password checksum makes the settings item ask for the password first.
            ' After Abbrechen, no frmSettings may be open. Finally writes the stored value back
            ' whatever the assertions do.
            ConfigurationOld.SetConfigPassword(MainModule.gDB, PasswordUtil.GetPasswordChecksum("geheim"))
            Try
                Assert.NotNull(Answer(AddressOf main.SettingsMenuItem.PerformClick, "Abbrechen"))
                Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is frmSettings)
            Finally
                ConfigurationOld.SetConfigPassword(MainModule.gDB, "")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TrayMenuOpensAndExits()
        Using main As MainForm = StartClient()
            main.Show()
            ' The window is hidden first, so the tray item has to bring it back.
            main.Hide()
            main.OpenContextMenuItem.PerformClick()
            Assert.True(main.Visible)
            main.ExitContextMenuItem.PerformClick()
            Assert.False(main.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub WindowPositionIsKeptBetweenStarts()
        Using main As MainForm = StartClient()
            main.Show()
            main.Bounds = New Rectangle(40, 30, 900, 700)
            ' Closing the form is what stores its bounds. The second start must restore the 900 x
            ' 700 size.
            main.Close()
        End Using
        Using main As MainForm = StartClient()
            main.Show()
            Assert.Equal(New Size(900, 700), main.Size)
        End Using
    End Sub

    <Fact>
    Public Sub AutostartOpensTheModuleOfTheCommandLine()
        Using main As MainForm = StartClient("--module", "1")
            main.Show()
            ' The autostart is expected only after SplashClosed, so the test calls it itself. The
            ' loop then pumps messages with DoEvents every 50 ms for up to 10 s, until an MDI
            ' child is active.
            main.SplashClosed()
            Dim until = Date.Now.AddSeconds(10)
            Do Until main.ActiveMdiChild IsNot Nothing OrElse Date.Now > until
                Application.DoEvents()
                Thread.Sleep(50)
            Loop
            Assert.IsType(Of frmControlCenter)(main.ActiveMdiChild)
        End Using
    End Sub

    <Fact>
    Public Sub CtrlF12OpensTheRuntimeOfTheFirstSlave()
        Using main As MainForm = StartClient()
            main.Show()
            ' OnKeyDown is protected, so it is reached by reflection on Control. Invoke still
            ' dispatches to MainForm's override, as a real key press would.
            GetType(Control).GetMethod("OnKeyDown", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(main, {New KeyEventArgs(Keys.Control Or Keys.F12)})
            Dim runtime = Assert.IsType(Of frmSlaveRuntime)(main.ActiveMdiChild)
            ' The runtime window's title must end with the slave name that sorts first.
            Assert.EndsWith(MainModule.gDB.GetSqlResult("SELECT TOP 1 [name] FROM [slaveDevice] ORDER BY [name]", ""), runtime.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LostServiceConnectionAsksToRetry()
        Using main As MainForm = StartClient()
            main.Show()
            MainModule.gService.Close()
            ' An event that reaches the main window meanwhile calls the service too and asks again.
            Assert.Equal("Verbindungsfehler", Answer(AddressOf main.RefreshMasterPollingState, "Wiederholen", every:=True))
            Assert.True(MainModule.gService.Connected)
        End Using
    End Sub

    <Fact>
    Public Sub StoppedServiceLeavesTheClientRunningAndItResumesOnRetry()
        Using main As MainForm = StartClient()
            main.Show()
            StopService()
            ' The event client asks first, on its own thread; the main window's polling waits for it.
            Dim question As Form = Nothing
            Dim until = Date.Now.AddSeconds(10)
            Do Until question IsNot Nothing OrElse Date.Now > until
                Thread.Sleep(50)
                ' Only a dialog whose handle exists is taken, because the Invoke below needs a
                ' handle.
                question = Application.OpenForms.OfType(Of ServiceExceptionForm)().FirstOrDefault(Function(f) f.IsHandleCreated)
            Loop
            ' The service is back before Retry is clicked, so the reconnect can succeed. The click
            ' goes through Invoke because the dialog belongs to the event client's thread.
            StartService()
            question.Invoke(Sub() FindButton(question, "Wiederholen").PerformClick())
            ' Waits until the reconnect dialog has gone before the main window is tested.
            Do While ServiceExceptionHandler.ReconnectDialogVisible
                Thread.Sleep(50)
            Loop
            ' The main window's connections (service and connector) were ended too.
            Assert.Equal("Verbindungsfehler", Answer(AddressOf main.RefreshMasterPollingState, "Wiederholen", every:=True))
            Dim changed As SlaveStateInfo = Nothing
            ' changed is set on the event thread, and the loop below polls it for up to 10 s. The
            ' state must belong to slave 1, given as the Short 1S.
            MainModule.gEventService.Subscribe(New Client.Events.SlaveStateChangedEvent(Sub(state) changed = state))
            ServiceCommand("state 1 0 0 0 0")
            until = Date.Now.AddSeconds(10)
            Do Until changed IsNot Nothing OrElse Date.Now > until
                Thread.Sleep(50)
            Loop
            Assert.Equal(1S, changed.Config.Id)
        End Using
    End Sub

    <Fact>
    Public Sub LampStateOfTheNotifyConfigurationQueuesAPopup()
        Using main As MainForm = StartClient()
            Dim config As New DB.DTO.SlaveNotifyConfig(1)
            config.NotifyStateTier1.NotifyValue = NotifySlaveState.On
            ' Tier 1 of slave 1 is watched for the On state. The queue is cleared so only popups
            ' caused by the two state pushes below count.
            NotifyPopupHandler.SetSlaveNotifyConfig(config)
            NotifyPopupFormHandler.Clear()
            ServiceCommand("state 1 0 1 0 0")
            ServiceCommand("state 1 1 0 0 0")
            Dim until = Date.Now.AddSeconds(5)
            ' CheckSlaves is called every 100 ms for up to 5 s until a popup is queued. Exactly
            ' one must be queued, so the second dequeue returns Nothing.
            Do Until NotifyPopupFormHandler.GetNotifyCount() > 0 OrElse Date.Now > until
                Thread.Sleep(100)
                NotifyPopupHandler.CheckSlaves()
            Loop
            Dim data = NotifyPopupFormHandler.DequeueNextNotify()
            Assert.True(data.Channel1State)
            Assert.Equal(MainModule.gService.GetSlaveConfigById(1).Name, data.SlaveName)
            Assert.Null(NotifyPopupFormHandler.DequeueNextNotify())
        End Using
    End Sub

    <Fact>
    Public Sub StatusBarNamesTheConnectedMaster()
        StartService()
        Dim devices = Path.Combine(DataDir, "Devices.sample.xml")
        ' The sample devices file is copied from the stubs folder four levels above the
        ' application directory, and the environment variable points to the copy. Finally clears
        ' the variable and deletes the file.
        File.Copy(Path.Combine(Configuration.ApplicationDir, "../../../../stubs/Devices/Devices.sample.xml"), devices, True)
        Environment.SetEnvironmentVariable("GARNELIA_WIN_DEVICES", devices)
        Try
            Using main As MainForm = StartClient()
                main.Show()
                main.RefreshMasterPollingState()
                Assert.Contains("Master 1", main.MainFormStatusBarCommStatusItem.Caption)
            End Using
        Finally
            Environment.SetEnvironmentVariable("GARNELIA_WIN_DEVICES", Nothing)
            File.Delete(devices)
        End Try
    End Sub

    <Fact>
    Public Sub StartupOptionsReadTheCommandLine()
        StartService()
        ' "--NoSplash" shows that option names are matched regardless of case. The 42 is read as a
        ' number, "--module 3" picks the SlaveRuntime autostart, and the view and time values stay
        ' strings.
        Dim startup As New StartupOptions({"GARNELIA-WIN.exe", "--NoSplash", "--noruncheck", "--waitforprocess", "42", "--module", "3", "--view", "2", "--time", "5"})
        Assert.False(startup.Splash)
        Assert.True(startup.NoRunCheck)
        Assert.Equal(42, startup.WaitForProcess)
        Assert.Equal(StartupOptions.AutostartModules.SlaveRuntime, startup.AutostartModule)
        Assert.Equal("2", startup.AutostartView)
        Assert.Equal("5", startup.AutostartTime)
        Assert.True(New StartupOptions({"x", "--minimized"}).Minimized)
        ' Naming an autostart module turns --minimized off.
        Assert.False(New StartupOptions({"x", "--minimized", "--module", "1"}).Minimized)
    End Sub

End Class
