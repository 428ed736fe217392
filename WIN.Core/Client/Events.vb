Imports GARNELIA.WIN.DTO
Imports Newtonsoft.Json.Linq

Namespace Client.Events

    Namespace Delegates
        Public Delegate Sub SlaveStateChanged(slaveStateInfo As SlaveStateInfo)
        Public Delegate Sub OrderChanged(slaveStateInfo As SlaveStateInfo)
        Public Delegate Sub NewSlaveEvent(slaveId As Short, masterMacId As String, slavesOnMasterCount As Integer)
        Public Delegate Sub ReconnectEvent()
    End Namespace

    ''' <summary>
    ''' A subscription: the server's event named like this class calls the delegate. Two
    ''' subscriptions are equal when they are of one class and wrap the same delegate.
    ''' </summary>
    Public MustInherit Class ServiceEvent

        Public ReadOnly Property Handler As [Delegate]

        Protected Sub New(handler As [Delegate])
            Me.Handler = handler
        End Sub

        Friend Sub Raise(args As JArray)
            Dim parameters = Handler.GetType().GetMethod("Invoke").GetParameters()
            Handler.DynamicInvoke(parameters.Select(Function(p, i) args(i).ToObject(p.ParameterType)).ToArray())
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            Return obj IsNot Nothing AndAlso obj.GetType() Is Me.GetType() AndAlso Handler.Equals(DirectCast(obj, ServiceEvent).Handler)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Handler.GetHashCode()
        End Function

    End Class

    Public Class SlaveStateChangedEvent
        Inherits ServiceEvent
        Public Sub New(handler As Delegates.SlaveStateChanged)
            MyBase.New(handler)
        End Sub
    End Class

    ''' <summary>An order of a slave has changed (started, stopped, reloaded).</summary>
    Public Class OrderChangedEvent
        Inherits ServiceEvent
        Public Sub New(handler As Delegates.OrderChanged)
            MyBase.New(handler)
        End Sub
    End Class

    Public Class NewSlaveEvent
        Inherits ServiceEvent
        Public Sub New(handler As Delegates.NewSlaveEvent)
            MyBase.New(handler)
        End Sub
    End Class

    ''' <summary>Raised by the event client itself after it has reconnected to the service.</summary>
    Public Class ReconnectEvent
        Inherits ServiceEvent
        Public Sub New(handler As Delegates.ReconnectEvent)
            MyBase.New(handler)
        End Sub
    End Class

End Namespace
