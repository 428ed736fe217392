Imports System.Collections.Concurrent
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.DTO
Imports Xunit

''' <summary>WinServiceClient and WinEventServiceClient against the stand-in service.</summary>
Public Class ServiceClientTests

    ''' <summary>Asks to retry once, then gives up.</summary>
    Private Class RetryOnceHandler
        Implements IServiceExceptionHandler
        ''' <summary>
        ''' Records the retryCount of each connect failure, in the order the client reports them.
        ''' </summary>
        Public Asked As New List(Of Integer)
        Public Reconnected As Boolean
        Public Property ServerDisplayName As String Implements IServiceExceptionHandler.ServerDisplayName
        Public Sub ConnectException(ex As Exception, retryCount As Integer, ByRef retry As Boolean) Implements IServiceExceptionHandler.ConnectException
            Asked.Add(retryCount)
            Thread.Sleep(200)
            ' Retry is True at count 1 and False at count 2, so the handler is asked exactly twice
            ' before the client gives up.
            retry = retryCount < 2
        End Sub
        Public Sub ServiceException(ex As Exception, retryCount As Integer, ByRef retry As Boolean) Implements IServiceExceptionHandler.ServiceException
            ' Service exceptions are always retried.
            retry = True
        End Sub
        Public Sub ReconnectEvent(reconnected As Boolean) Implements IServiceExceptionHandler.ReconnectEvent
            Me.Reconnected = reconnected
        End Sub
    End Class

    <Fact>
    Public Sub Connect_Refused_AsksTheHandlerThenThrowsConnectException()
        ' Binding to port 0 yields a free port, and stopping the listener makes connections to
        ' that port be refused.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = DirectCast(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim handler As New RetryOnceHandler
        Assert.Throws(Of ConnectException)(Sub() Call New WinServiceClient("de", New ServiceConnectInfo With {.Server = "127.0.0.1", .Port = port}, handler).Close())
        ' The handler must have been called with retry counts 1 and 2, in that order.
        Assert.Equal({1, 2}, handler.Asked)
    End Sub

    <Fact>
    Public Sub EventClient_CallsSubscribersUntilUnsubscribed()
        Dim states As New BlockingCollection(Of SlaveStateInfo)
        Dim orders As New BlockingCollection(Of SlaveStateInfo)
        Dim onState As Delegates.SlaveStateChanged = AddressOf states.Add
        Dim client As WinEventServiceClient = NewEventClient(Nothing)
        client.Subscribe(New SlaveStateChangedEvent(onState))
        client.Subscribe(New OrderChangedEvent(AddressOf orders.Add))
        Host.Command("state 3 1 0 2 0")
        Dim received As SlaveStateInfo = Nothing
        Assert.True(states.TryTake(received, 5000))
        Assert.Equal(SlaveTierState.Blink, received.SignalState.Tier3State)

        ' The same delegate instance kept in onState is wrapped again to unsubscribe the earlier
        ' subscription.
        client.Unsubscribe(New SlaveStateChangedEvent(onState))
        Host.Command("state 3 0 0 0 0")
        Using service As WinServiceClient = NewClient()
            ' The order event is fired by hand after the state command; waiting for it gives the
            ' state change time to arrive, so an empty states queue shows that the unsubscribe
            ' held.
            service.FireOrderChangedEvent(received)
        End Using
        Assert.True(orders.TryTake(received, 5000))
        Assert.Equal(0, states.Count)
        client.Close()
    End Sub

    <Fact>
    Public Sub EventClient_ServiceRestarted_ReconnectsAndRaisesReconnectEvent()
        Dim reconnected As New ManualResetEventSlim
        Dim handler As New RetryOnceHandler
        Dim port As Integer = Host.Port
        Dim client As WinEventServiceClient = NewEventClient(handler)
        client.Subscribe(New ReconnectEvent(AddressOf reconnected.Set))
        ' The host stops and restarts on the same port, and the event client must reconnect on its
        ' own within 5 seconds and report success to the handler.
        Host.Stop()
        Host.Start(port)
        Assert.True(reconnected.Wait(5000))
        Assert.True(handler.Reconnected)
        client.Close()
    End Sub

End Class
