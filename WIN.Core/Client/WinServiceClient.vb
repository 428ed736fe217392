Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.DTO

Namespace Client

    ''' <summary>
    ''' The calls of the WIN service. Each call is a method of the same name on the server; a call
    ''' returns the server's answer or throws the exception that the server threw.
    ''' </summary>
    Partial Public Class WinServiceClient
        Inherits ServiceClientBase

        ''' <summary>Connects to the server and port that the connect file names.</summary>
        Public Sub New(language As String, handler As IServiceExceptionHandler)
            Me.New(language, ServiceConnectInfo.FromConfiguration(), handler)
        End Sub

        Public Sub New(language As String, connectInfo As ServiceConnectInfo, handler As IServiceExceptionHandler)
            MyBase.New(language, connectInfo, handler)
            Connect("Login")
        End Sub

        ''' <summary>When the connection fails, the handler decides whether to reconnect and send the call again.</summary>
        Protected Function Invoke(Of T)(method As String, ParamArray args() As Object) As T
            Dim retryCount As Integer = 0
            Do
                Try
                    Return GetResult(Of T)(Request(method, args))
                Catch ex As Exception When IsConnectionError(ex)
                    retryCount += 1
                    HandleConnectionError(ex, retryCount, False)
                    Connect("Login")
                    mHandler.ReconnectEvent(True)
                End Try
            Loop
        End Function

        Public Sub KeepAlive()
            Invoke(Of Object)("KeepAlive")
        End Sub

        ''' <summary>Ends the session on the server.</summary>
        Public Sub Logout()
            Invoke(Of Object)("Logout")
        End Sub

        ''' <summary>Writes the counted signals to the running orders.</summary>
        Public Sub FlushCounter()
            Invoke(Of Object)("FlushCounter")
        End Sub

        Public Sub StartOrder(id As Integer)
            Invoke(Of Object)("StartOrder", id)
        End Sub

        Public Sub StopOrder(id As Integer)
            Invoke(Of Object)("StopOrder", id)
        End Sub

        ''' <summary>The order waits for the signal that waitMode (OrderWaitForStartMode) names; None ends the wait.</summary>
        Public Sub StartOrderOnSignal(id As Integer, waitMode As Integer?)
            Invoke(Of Object)("StartOrderOnSignal", id, waitMode)
        End Sub

        Public Sub ResetCounter(slaveId As Short)
            Invoke(Of Object)("ResetCounter", slaveId)
        End Sub

        Public Sub CacheReloadOrderConfig(slaveId As Short)
            Invoke(Of Object)("CacheReloadOrderConfig", slaveId)
        End Sub

        Public Sub FireSlaveStateChangedEvent(slaveId As Short)
            Invoke(Of Object)("FireSlaveStateChangedEvent", slaveId)
        End Sub

        Public Sub FireOrderChangedEvent(slaveState As SlaveStateInfo)
            Invoke(Of Object)("FireOrderChangedEvent", slaveState)
        End Sub

        Public Function GetControlCenterViewInfo(viewId As Integer) As ControlCenterViewInfo
            Return Invoke(Of ControlCenterViewInfo)("GetControlCenterViewInfo", viewId)
        End Function

        Public Function GetAllSlavesConfig(filter As DeviceTypeFilter) As SlaveInfo()
            Return Invoke(Of SlaveInfo())("GetAllSlavesConfig", filter)
        End Function

        ''' <summary>Nothing for a slave that does not exist.</summary>
        Public Function GetSlaveState(slaveId As Short) As SlaveStateInfo
            Return Invoke(Of SlaveStateInfo)("GetSlaveState", slaveId)
        End Function

        ''' <summary>Queues the tier states for the slave's device.</summary>
        Public Sub Control_QueueSlaveState(slaveId As Short, tierStates As ControlTierState())
            Invoke(Of Object)("Control_QueueSlaveState", slaveId, tierStates)
        End Sub

    End Class

End Namespace
