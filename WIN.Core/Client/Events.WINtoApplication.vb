Namespace Client.Events

    ''' <summary>What caused a slave's state to be passed on.</summary>
    Public Enum EventId
        SlaveStateChanged
        OrderInformationPresent
        NewSlaveDetected
        ''' <summary>The state as it is after the event client has reconnected.</summary>
        Reconnected
    End Enum

End Namespace
