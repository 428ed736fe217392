Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Data
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The stand-in service in-process on a free loopback port, with its own data folder and a database from the schema and the seed file.</summary>
Friend Module TestService

    ''' <summary>
    ''' Created on first access through Host and shared by every test in the assembly.
    ''' </summary>
    Private mHost As WinService.ServiceHost

    Public ReadOnly Property Host As WinService.ServiceHost
        Get
            If mHost Is Nothing Then
                ' The data-folder variable is set before the host is created and before
                ' DBConfigPath is used below, and each run gets a fresh folder named by a GUID.
                Dim dataFolder As String = Path.Combine(Path.GetTempPath(), "Cli.Tests-" & Guid.NewGuid().ToString("N"))
                Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, dataFolder)
                mHost = New WinService.ServiceHost(dataFolder, "GARNELIA", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinService.seed.txt"))
                ' Port 0 lets the host pick a free port, which is then written to the connect file
                ' for clients that read their port from it.
                mHost.Start(0)
                INI.SetValue(Configuration.DBConfigPath, "Service", "Port", mHost.Port)
            End If
            Return mHost
        End Get
    End Property

    Public Function NewClient() As WinServiceClient
        ' The server and port are given explicitly, with no exception handler.
        Return New WinServiceClient("de", New ServiceConnectInfo With {.Server = "127.0.0.1", .Port = Host.Port}, Nothing)
    End Function

    ''' <summary>Connects to the port that the connect file names.</summary>
    Public Function NewEventClient(handler As IServiceExceptionHandler) As WinEventServiceClient
        ' Reading Host also starts the host if needed, which writes the port to the connect file
        ' that WinEventServiceClient connects through.
        Assert.NotEqual(0, Host.Port)
        Return New WinEventServiceClient("de", handler)
    End Function

    ''' <summary>
    ''' Each call opens its own connection and closes it in Finally even if the query throws; the
    ''' values fill the ? placeholders in order.
    ''' </summary>
    Public Function Sql(Of T)(query As String, ParamArray values() As Object) As T
        Dim db As New SqlDatabase(Nothing)
        db.Open("localhost", "GARNELIA", "", "")
        Try
            Return db.GetSqlResult(Of T)(query, Nothing, values)
        Finally
            db.Close()
        End Try
    End Function

    ''' <summary>WMain's steps behind the licence check, through 007's StartupOptions and module subs.</summary>
    Public Function RunCli(ParamArray args() As String) As StartupOptions
        ' /server with Host.Port is put ahead of the caller's arguments, so the client reaches
        ' this test host.
        Dim startup As New StartupOptions({"Cli.exe", "/server", "127.0.0.1:" & Host.Port}.Concat(args).ToArray())
        ' The module's shared Startup field is set through reflection, so the module subs called
        ' below read these same options.
        CliModule.GetField("Startup").SetValue(Nothing, startup)
        Dim client As New WinServiceClient("en", New ServiceConnectInfo With {.Server = startup.ServerName, .Port = startup.ServerPort}, Nothing)
        Try
            ' The steps run in this fixed order, with PrepareSlaveIds always first.
            CallCli("PrepareSlaveIds", client, startup)
            If startup.FlushCounter Then client.FlushCounter()
            If startup.ReloadOrderId.HasValue Then CallCli("ReloadOrder", client, startup.ReloadOrderId.Value, startup.ReloadSlave)
            If startup.StopOrderId.HasValue Then client.StopOrder(startup.StopOrderId.Value)
            ' And, unlike AndAlso, evaluates both HasValue checks; the call runs only when both an
            ' order id and a wait mode are given.
            If startup.StartOnSignalOrderId.HasValue And startup.StartOnSignalWaitMode.HasValue Then client.StartOrderOnSignal(startup.StartOnSignalOrderId.Value, startup.StartOnSignalWaitMode)
            If startup.StartOrderId.HasValue Then client.StartOrder(startup.StartOrderId.Value)
            If startup.ResetCounterSlave <> "" Then CallCli("ResetSlaveCounter", client, startup.ResetCounterSlave)
            For Each opts As SwitchControlOptions In startup.SwitchControlOptions
                CallCli("SwitchControl", client, opts.Slave, opts.Tiers)
            Next
            If startup.ExportSlaves <> "" Then CallCli("ExportSlaves", client, startup.ExportSlaves)
        Finally
            ' Logout and Close are in Finally, so the session ends even when a step throws.
            client.Logout()
            client.Close()
        End Try
        Return startup
    End Function

    ''' <summary>
    ''' The module type is looked up by name in the assembly that defines StartupOptions.
    ''' </summary>
    Private ReadOnly CliModule As Type = GetType(StartupOptions).Assembly.GetType("GARNELIA.WIN.MainModule")

    Private Sub CallCli(name As String, ParamArray args() As Object)
        Try
            ' Both public and non-public shared methods are found; Invoke wraps any exception in
            ' TargetInvocationException, so the inner exception is rethrown with its own stack and
            ' the tests see the module's own exception type and message.
            CliModule.GetMethod(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

End Module
