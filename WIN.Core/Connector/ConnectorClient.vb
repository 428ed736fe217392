Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.USB

Namespace Connector

    ''' <summary>
    ''' The calls of the connector service, which talks to the masters and the slaves behind them
    ''' (calls Connector_*, on the server and port of the WIN service). Connects at the first call,
    ''' and again after the connection was lost.
    ''' </summary>
    Public Class ClientBase
        Inherits ServiceClientBase

        ''' <summary>
        ''' The connection target is read from the configuration once, at construction; a later
        ''' change of the configuration does not affect this instance.
        ''' </summary>
        Public Sub New(language As String, Optional handler As IServiceExceptionHandler = Nothing)
            MyBase.New(language, ServiceConnectInfo.FromConfiguration(), handler)
        End Sub

        ''' <summary>
        ''' Every connector call passes through here: it logs in when not connected, which also
        ''' covers a lost connection, and then prefixes the method name, e.g. GetConnectedMasters
        ''' calls Connector_GetConnectedMasters.
        ''' </summary>
        Protected Function CallConnector(Of T)(method As String, ParamArray args() As Object) As T
            If Not Connected Then Connect("Login")
            Return Invoke(Of T)("Connector_" & method, args)
        End Function

        Public Function GetConnectedMasters() As List(Of MasterConfig)
            Return CallConnector(Of List(Of MasterConfig))("GetConnectedMasters")
        End Function

        ''' <summary>The slaves that the connected masters hear.</summary>
        Public Function GetConnectedSlaves() As List(Of SlaveConfig)
            Return CallConnector(Of List(Of SlaveConfig))("GetConnectedSlaves")
        End Function

        Public Function ReadMasterConfig(macId As String) As MasterConfig
            Return CallConnector(Of MasterConfig)("ReadMasterConfig", macId)
        End Function

        Public Sub WriteMasterConfig(macId As String, options As MasterFactoryConfig2Options)
            ' Object serves as the result type for calls whose result is not used.
            CallConnector(Of Object)("WriteMasterConfig", macId, options)
        End Sub

        Public Function ReadEthernetConfig(macId As String) As EthernetConfig
            Return CallConnector(Of EthernetConfig)("ReadEthernetConfig", macId)
        End Function

        Public Sub WriteEthernetConfig(macId As String, config As EthernetConfig)
            CallConnector(Of Object)("WriteEthernetConfig", macId, config)
        End Sub

        Public Sub WriteSlaveConfig(config As SlaveConfig)
            CallConnector(Of Object)("WriteSlaveConfig", config)
        End Sub

        ''' <summary>The master (by its serial number) restarts and is read anew.</summary>
        Public Sub ReconnectMaster(serialNo As String)
            CallConnector(Of Object)("ReconnectMaster", serialNo)
        End Sub

    End Class

    ''' <summary>The main window's connector client.</summary>
    Public Class Client
        Inherits ClientBase

        Public Sub New(language As String)
            MyBase.New(language)
        End Sub

        ''' <summary>
        ''' Probes with KeepAlive at each read, so a read costs a round trip and may log in first;
        ''' only ConnectException becomes False, and other exceptions propagate.
        ''' </summary>
        Public ReadOnly Property ServiceRunning As Boolean
            Get
                Try
                    CallConnector(Of Object)("KeepAlive")
                    Return True
                Catch ex As ConnectException
                    Return False
                End Try
            End Get
        End Property

        Public Function IsMasterConnected(macId As String) As Boolean
            ' Fetches the whole master list for each query; MacId is compared with =, which is
            ' case-sensitive unless Option Compare Text is set.
            Return GetConnectedMasters().Any(Function(m) m.MacId = macId)
        End Function

    End Class

    ''' <summary>What the connector service tells the main window.</summary>
    Public Interface IConnectorEventCallback
        Sub NewMasterConnected(master As MasterConfig)
        Sub DeviceConnected(deviceInfo As DeviceInfo)
        Sub DeviceDisconnected(macId As String)
        Sub EnterFullscreenMode(form As Form)
        Sub ExitFullscreenMode(form As Form)
    End Interface

    Namespace Events
        ''' <summary>
        ''' Each event class only passes a handler of its payload type on to ServiceEvent.
        ''' </summary>
        Public Class NewMasterConnectedEvent
            Inherits ServiceEvent
            Public Sub New(handler As Action(Of MasterConfig))
                MyBase.New(handler)
            End Sub
        End Class

        Public Class DeviceConnectedEvent
            Inherits ServiceEvent
            Public Sub New(handler As Action(Of DeviceInfo))
                MyBase.New(handler)
            End Sub
        End Class

        Public Class DeviceDisconnectedEvent
            Inherits ServiceEvent
            Public Sub New(handler As Action(Of String))
                MyBase.New(handler)
            End Sub
        End Class
    End Namespace

    ''' <summary>Passes the connector's events (queued by the service like its own) to the callback, on the listener's thread.</summary>
    Public Class ConnectorEventListener

        ''' <summary>
        ''' Owned by the listener; Close releases it.
        ''' </summary>
        Private ReadOnly mEvents As WinEventServiceClient

        Public Sub New(language As String, callback As IConnectorEventCallback)
            mEvents = New WinEventServiceClient(language, Nothing)
            ' The handlers are bound to the callback object here and stay subscribed until Close.
            mEvents.Subscribe(New Events.NewMasterConnectedEvent(AddressOf callback.NewMasterConnected))
            mEvents.Subscribe(New Events.DeviceConnectedEvent(AddressOf callback.DeviceConnected))
            mEvents.Subscribe(New Events.DeviceDisconnectedEvent(AddressOf callback.DeviceDisconnected))
        End Sub

        Public Sub Close()
            mEvents.Close()
        End Sub

    End Class

End Namespace
