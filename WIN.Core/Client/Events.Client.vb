Imports GARNELIA.WIN.DTO

Namespace Client.Events

    Namespace Delegates
        Public Delegate Sub ViewChanged(viewId As Integer, reloadData As Boolean)
        Public Delegate Sub RoutingChanged(masterMacId As String)
        Public Delegate Sub RuleChanged()
        Public Delegate Sub CurrentSlaveShiftChanged(currentSlaveShiftInfo As ActiveSlaveShift)
    End Namespace

    ''' <summary>A view was saved or deleted; with reloadData its slaves are to be read again.</summary>
    Public Class ViewChangedEvent
        Inherits ServiceEvent
        Public Sub New(handler As Delegates.ViewChanged)
            MyBase.New(handler)
        End Sub
    End Class

    ''' <summary>The routes of a master's slaves have changed.</summary>
    Public Class RoutingChangedEvent
        Inherits ServiceEvent
        Public Sub New(handler As Delegates.RoutingChanged)
            MyBase.New(handler)
        End Sub
    End Class

    ''' <summary>A control rule was saved, deleted or changed its state.</summary>
    Public Class RuleChangedEvent
        Inherits ServiceEvent
        Public Sub New(handler As Delegates.RuleChanged)
            MyBase.New(handler)
        End Sub
    End Class

    ''' <summary>A shift of a slave has begun or ended.</summary>
    Public Class CurrentSlaveShiftChangedEvent
        Inherits ServiceEvent
        Public Sub New(handler As Delegates.CurrentSlaveShiftChanged)
            MyBase.New(handler)
        End Sub
    End Class

End Namespace

Namespace Client

    Partial Public Class WinEventServiceClient
        ''' <summary>The service removes a client's subscriptions when its connection ends; there is nothing more to clean up.</summary>
        Public Property CleanupOnClose As Boolean = True
    End Class

End Namespace
