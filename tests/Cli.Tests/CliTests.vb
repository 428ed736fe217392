Imports System.Collections.Concurrent
Imports System.IO
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.DTO
Imports Xunit

''' <summary>Each option of Cli.exe through 007's own code (behind the licence check), and the rules it rests on.</summary>
Public Class CliTests

    ''' <summary>
    ''' Reads the order's state straight from the database through Sql, without going through the
    ''' service client.
    ''' </summary>
    Private Shared Function OrderState(id As Integer) As Integer
        Return Sql(Of Integer)("SELECT [orderState] FROM [order] WHERE [id]=?", id)
    End Function

    <Fact>
    Public Sub StopOrder_LeavesTheOrderStopped()
        Using client As WinServiceClient = NewClient()
            ' Order 5 is started through the service first; after /stoporder its state must be 0
            ' and realEndTime must not be empty.
            client.StartOrder(5)
        End Using
        RunCli("/stoporder", "5")
        Assert.Equal(0, OrderState(5))
        Assert.NotEqual("", Sql(Of String)("SELECT [realEndTime] FROM [order] WHERE [id]=5"))
    End Sub

    <Fact>
    Public Sub StartOrder_SetsTheOrderWorking()
        RunCli("/startorder", "3")
        ' After /startorder the state must be 2; the order is then stopped through the client so
        ' it does not stay started for the other tests that share the database.
        Assert.Equal(2, OrderState(3))
        Using client As WinServiceClient = NewClient()
            client.StopOrder(3)
        End Using
    End Sub

    <Fact>
    Public Sub StartOnSignal_OrderWaitsAndStartsAtTheOrderSignal()
        ' After /startonsignal, order 2 must have waitMode 2, and it must reach state 2 only after
        ' the host sends the signal state below.
        RunCli("/startonsignal", "2", "2")
        Assert.Equal(2, Sql(Of Integer)("SELECT [waitMode] FROM [order] WHERE [id]=2"))
        Host.Command("state 2 0 0 0 1")
        Assert.Equal(2, OrderState(2))
        ' The signal and the order are reset so the slave and order are left as they were.
        Host.Command("state 2 0 0 0 0")
        RunCli("/stoporder", "2")
    End Sub

    <Fact>
    Public Sub FlushCounter_AddsTheCountedSignalsToTheRunningOrder()
        Using client As WinServiceClient = NewClient()
            client.StartOrder(1)
            ' After the count command, /flushcounter must carry the counted signals into order 1,
            ' whose realSignals must read 3 once the order is stopped.
            Host.Command("count 2 3")
            RunCli("/flushcounter")
            client.StopOrder(1)
        End Using
        Assert.Equal(3, Sql(Of Integer)("SELECT [realSignals] FROM [order] WHERE [id]=1"))
    End Sub

    <Fact>
    Public Sub ResetCounter_ByName_ZeroesTheSlavesCounter()
        ' Both slaves get counts first, so zero afterwards shows that the reset worked: slave 3 is
        ' addressed by its name, Lathe3, and slave 4 by its id.
        Host.Command("count 3 2")
        Host.Command("count 4 2")
        RunCli("/resetcounter", "name:Lathe3")
        ' The counting slave too.
        RunCli("/resetcounter", "id:4")
        Using client As WinServiceClient = NewClient()
            Assert.Equal(0D, client.GetSlaveState(3).CounterInfo.RawCounterValue)
            Assert.Equal(0D, client.GetSlaveState(4).CounterInfo.RawCounterValue)
        End Using
    End Sub

    <Fact>
    Public Sub ReloadOrder_ByMacId_FiresTheSlaveAndOrderEvents()
        ' Order events and slave events go to separate queues, and TryTake with a 5-second timeout
        ' turns a missing event into False.
        Dim orders As New BlockingCollection(Of SlaveStateInfo)
        Dim states As New BlockingCollection(Of SlaveStateInfo)
        Dim events As WinEventServiceClient = NewEventClient(Nothing)
        events.Subscribe(New OrderChangedEvent(AddressOf orders.Add))
        events.Subscribe(New SlaveStateChangedEvent(AddressOf states.Add))
        Using client As WinServiceClient = NewClient()
            client.StartOrder(4)
            Dim received As SlaveStateInfo = Nothing
            ' Starting order 4 fires an order event of its own, which is taken here so that the
            ' next take sees the event from /reloadorder.
            Assert.True(orders.TryTake(received, 5000))
            ' The MAC id is given in lower case; the slave export lists 0483A0 as id 1, which is
            ' the id the slave event must carry.
            RunCli("/reloadorder", "4", "macid:0483a0")
            Assert.True(states.TryTake(received, 5000))
            Assert.Equal(CShort(1), received.Config.Id)
            Assert.True(orders.TryTake(received, 5000))
            Assert.Equal(4, received.OrderInfo.Id)
            client.StopOrder(4)
        End Using
        events.Close()
    End Sub

    <Fact>
    Public Sub SwitchControl_ByName_SwitchesTheTierAndTheEventReachesASubscriber()
        Dim states As New BlockingCollection(Of SlaveStateInfo)
        Dim events As WinEventServiceClient = NewEventClient(Nothing)
        events.Subscribe(New SlaveStateChangedEvent(AddressOf states.Add))
        ' One command line holds two /switchcontrol blocks aimed at the same slave, first by its
        ' name Press1 and then by its id 1.
        RunCli("/switchcontrol", "name:Press1", "1", "2", "/switchcontrol", "id:1", "2", "1")
        Dim received As SlaveStateInfo = Nothing
        ' The targets are reported first; the device follows.
        Do
            ' Events are taken until one shows both requested tier states, and each take may wait
            ' up to 5 seconds.
            Assert.True(states.TryTake(received, 5000))
        Loop Until received.SignalState.Tier1State = SlaveTierState.Blink AndAlso received.SignalState.Tier2State = SlaveTierState.On
        events.Close()
    End Sub

    <Theory>
    <InlineData("name:Saw2 1 1", "slave is not a WIN slave control")>
    <InlineData("name:Press1 4 1", "tier of the WIN slave control is not configured.")>
    <InlineData("name:Press1 3 1", "switch by a rule")>
    <InlineData("name:Press1 2 2", "not configured for blinking state")>
    <InlineData("name:Nobody 1 1", "slave not found")>
    <InlineData("Press1 1 1", "Parameter <slave> is invalid")>
    Public Sub SwitchControl_RefusesWhatTheSlaveCannotDo(args As String, message As String)
        ' Each case is split at spaces after /switchcontrol; "Press1 1 1" has no name: or id:
        ' prefix, so the slave parameter is refused.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() RunCli({"/switchcontrol"}.Concat(args.Split(" "c)).ToArray()))
        Assert.Contains(message, ex.Message)
    End Sub

    <Fact>
    Public Sub ExportSlaves_WritesEverySlaveAsCsv()
        Dim file As String = Path.Combine(Configuration.ProgramDataDir, "slaves.csv")
        RunCli("/export-slaves", file)
        Dim lines As String() = IO.File.ReadAllLines(file, Text.Encoding.UTF8)
        ' The file is read as UTF-8 with semicolons between fields; only the header and the first
        ' three rows are compared, so further slaves may follow.
        Assert.Equal({"id;macid;name;type", "1;0483A0;Press1;11", "2;0483A1;Saw2;10", "3;0483A2;Lathe3;10"}, lines.Take(4))
        ' A directory given as the target must raise ValidationException.
        Assert.Throws(Of ValidationException)(Sub() RunCli("/export-slaves", Configuration.ProgramDataDir))
    End Sub

    <Fact>
    Public Sub Help_StandsAloneAndWritesTheOptions()
        Dim startup As New StartupOptions({"Cli.exe", "/help"})
        Assert.True(startup.Help)
        Dim output As New StringWriter
        ' Console output is captured in a StringWriter and then restored to a fresh auto-flushing
        ' standard output writer, so later output still appears.
        Console.SetOut(output)
        startup.WriteCommandLineOptions()
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        Assert.Contains("name:<slave-name>", output.ToString())
    End Sub

    <Fact>
    Public Sub Server_DefaultsFromTheConnectFile_PortDefaultsTo9710()
        Dim startup As New StartupOptions({"Cli.exe", "/flushcounter"})
        Assert.Equal("127.0.0.1", startup.ServerName)
        Assert.Equal(Host.Port, startup.ServerPort)
        startup = New StartupOptions({"Cli.exe", "/switchcontrol", "id:1", "1", "1", "/switchcontrol", "id:1", "2", "0", "/server", "server01"})
        Assert.Equal(2, startup.SwitchControlOptions.Count)
        ' A /server value without a port gives 9710, even though the connect file names a
        ' different port.
        Assert.Equal(9710, startup.ServerPort)
    End Sub

    <Theory>
    <InlineData("/stoporder 1 /startorder 2", "You cannot combine /startorder with /stoporder")>
    <InlineData("/stoporder 1 --stoporder 2", "You cannot use /stoporder multiple times.")>
    <InlineData("/flushcounter /help", "cannot be combined with other options")>
    <InlineData("/server server01:abc /flushcounter", "invalid port")>
    <InlineData("/switchcontrol id:1 5 1", "Parameter <tier> '5' is invalid")>
    <InlineData("/switchcontrol id:1 1 3", "Parameter <state> '3' is invalid")>
    <InlineData("/reloadorder 1", "Invalid options for /reloadorder")>
    <InlineData("/frobnicate", "Unknown command line parameter")>
    <InlineData("", "No command line parameters defined.")>
    Public Sub Options_WrongCombinationOrValue_IsACommandLineError(args As String, message As String)
        ' Empty entries are dropped, so the "" case passes only Cli.exe and must fail with "No
        ' command line parameters defined."
        Dim ex = Assert.Throws(Of CommandLineParameterException)(Function() New StartupOptions({"Cli.exe"}.Concat(args.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)).ToArray()))
        Assert.Contains(message, ex.Message)
    End Sub

End Class
