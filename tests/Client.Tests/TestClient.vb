Imports System.IO
Imports System.Reflection
Imports GARNELIA.WIN.Client
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The stand-in service in-process, its own data folder, and GARNELIA-WIN.exe's start behind the licence check.</summary>
Friend Module TestClient

    Public ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "Client.Tests-" & Guid.NewGuid().ToString("N"))
    Private mHost As WinService.ServiceHost
    Private mHeartbeat As Windows.Forms.Timer
    Private mStoppedPort As Integer?

    ''' <summary>A line for the stand-in's console (state, count ...).</summary>
    Public Sub ServiceCommand(line As String)
        mHost.Command(line)
    End Sub

    ''' <summary>Stops the stand-in as the WIN service stops; StartService starts it again on its port.</summary>
    Public Sub StopService()
        mStoppedPort = mHost.Port
        mHost.Stop()
    End Sub

    Public Sub StartService()
        If mStoppedPort.HasValue Then mHost.Start(mStoppedPort.Value)
        mStoppedPort = Nothing
        If mHost IsNot Nothing Then Return
        ' Under Mono a message loop may miss the wake-up of a message posted from another thread (a
        ' BackgroundWorker's completion) and sleep until the next event; the program's own timers and the
        ' user's mouse give it one, here a timer on the tests' thread does.
        mHeartbeat = New Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
        Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, DataDir)
        Configuration.Initialize(ConfigurationMode.Client)
        mHost = New WinService.ServiceHost(DataDir, "GARNELIA", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinService.seed.txt"))
        mHost.Start(0)
        INI.SetValue(Configuration.DBConfigPath, "Database", "Database", "GARNELIA")
        INI.SetValue(Configuration.DBConfigPath, "Service", "Port", mHost.Port)
        Configuration.ResolutionWarningShowed = True
    End Sub

    ''' <summary>WMain's steps after the licence check, up to the main window (not yet shown).</summary>
    Public Function StartClient(ParamArray args() As String) As MainForm
        StartService()
        StopClient()
        Dim languages As New List(Of String) From {Configuration.Language}
        For Each file In {"WIN.Core.dll", "WIN.Core.Types.dll", "WIN.Client.dll", "WIN.Connector.Client.dll", "WIN.Reporting.Controls.dll", "GARNELIA-WIN.exe"}
            Translation.InitAssemblyFrom(file, languages)
        Next
        Translation.SetThreadLanguage(Configuration.Language)
        MainModule.Startup = New StartupOptions({"GARNELIA-WIN.exe"}.Concat(args).ToArray())
        If MainModule.Startup.Splash Then
            MainModule.gfSplash = New frmSplash
            MainModule.gfSplash.Show()
        End If
        MainModule.gService = New WinServiceClient(Configuration.Language, New Service.ServiceExceptionHandler("Serverdienst"))
        MainModule.ConnectDB()
        Assert.True(CBool(GetType(MainForm).Assembly.GetType("GARNELIA.WIN.MainModule").GetMethod("CheckSameDatabase", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)))
        MainModule.gEventService = New WinEventServiceClient(Configuration.Language, New Service.ServiceExceptionHandler("Serverdienst"))
        Reporting.DbStorage.Register()
        MainModule.gbAllSplashUnload = True
        MainModule.gfMain = New MainForm With {.Text = MainModule.gsMainWindowTitle}
        NotifyPopupHandler.LoadConfig()
        NotifyPopupHandler.InitializeCurrentSlaveState(MainModule.gService)
        UtilOld.GenerateShapeArrays()
        Return MainModule.gfMain
    End Function

    ''' <summary>WMain's clean-up.</summary>
    Public Sub StopClient()
        MainModule.gfSplash?.Close()
        MainModule.gfSplash = Nothing
        MainModule.gfMain?.CloseConnectorEventListener()
        MainModule.gfMain?.Close()
        MainModule.gfMain = Nothing
        MainModule.DisconnectDB()
        MainModule.gEventService?.Close()
        MainModule.gService?.Close()
    End Sub

    ''' <summary>Runs the action; the first new window (with the button) is answered at idle time (after prepare, if given) by a click on the button. With every also each later new window. Returns the first one's text (a message box's message).</summary>
    Public Function Answer(action As Action, button As String, Optional prepare As Action(Of Form) = Nothing, Optional every As Boolean = False) As String
        Dim known = Application.OpenForms.Cast(Of Form).ToList()
        Dim message As String = Nothing
        Dim handler As EventHandler = Nothing
        handler = Sub()
                      Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso Not known.Contains(f) AndAlso FindButton(f, button) IsNot Nothing)
                      If dialog Is Nothing Then Return
                      If Not every Then RemoveHandler Application.Idle, handler
                      known.Add(dialog)
                      Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                      If message Is Nothing Then message = If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog)))
                      prepare?.Invoke(dialog)
                      FindButton(dialog, button).PerformClick()
                  End Sub
        AddHandler Application.Idle, handler
        Try
            action()
        Finally
            RemoveHandler Application.Idle, handler
        End Try
        Return message
    End Function

    ''' <summary>Lets the windows work until the condition holds (at most 5 s).</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 5) As Boolean
        Dim until = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ''' <summary>A left click on the grid cell, as the stand-in grid handles one (focus, RowCellClick, check box toggle).</summary>
    Friend Sub ClickCell(view As DevExpress.XtraGrid.Views.Grid.GridView, rowHandle As Integer, column As DevExpress.XtraGrid.Columns.GridColumn)
        GetType(DevExpress.XtraGrid.Views.Grid.GridView).GetMethod("ClickCell", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view, {rowHandle, column, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
    End Sub

    Friend Function FindButton(parent As Control, text As String) As Button
        For Each c As Control In parent.Controls
            ' A button of the Softwork command panels carries its caption on the panel.
            If TypeOf c Is Button AndAlso (c.Text.Replace("&", "") = text OrElse c.Parent.Text = text) Then Return DirectCast(c, Button)
            Dim inner = FindButton(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

End Module
