' Builds and updates tier-info records that hold a slave's state, the time it was received and a
' notified flag. Updates work on a clone of the given record, and the reconnect variant differs
' from the plain update only by setting IsNotified to True when the state changes.
Imports GARNELIA.WIN.TO

Public NotInheritable Class TaskSlaveRuntimeTierInfoBO

    Private Sub New()
    End Sub

    Public Shared Function CreateNewTaskSlaveRuntimeTierInfo(slaveState As SlaveTierState) As DTO.TaskSlaveRuntimeTierInfo
        ' A new record takes its time from this machine's UTC clock, while updates take it from
        ' the event.
        Return New DTO.TaskSlaveRuntimeTierInfo() With {.ReceivedTime = DateTime.UtcNow, .State = slaveState, .IsNotified = False}
    End Function

    Public Shared Function UpdateTaskSlaveRuntimeTierInfo(currentTierInfo As DTO.TaskSlaveRuntimeTierInfo, slaveState As SlaveTierState, eventInfo As DTO.EventNotifyInfo) As DTO.TaskSlaveRuntimeTierInfo
        Return UpdateTaskSlaveRuntimeTierInfo(currentTierInfo, slaveState, eventInfo, False)
    End Function

    Public Shared Function UpdateTaskSlaveRuntimeTierInfo(currentTierInfo As DTO.TaskSlaveRuntimeTierInfo, slaveState As SlaveTierState, eventInfo As DTO.EventNotifyInfo, isNotified As Boolean) As DTO.TaskSlaveRuntimeTierInfo
        ' A missing record or event yields Nothing rather than an error.
        If currentTierInfo Is Nothing Then Return Nothing
        If eventInfo Is Nothing Then Return Nothing

        Dim retTierInfo As DTO.TaskSlaveRuntimeTierInfo = CType(currentTierInfo.Clone(), DTO.TaskSlaveRuntimeTierInfo)
        ' An unchanged state keeps the old ReceivedTime and IsNotified, so repeated events for one
        ' state never move the time.
        If retTierInfo.State = slaveState Then Return retTierInfo

        retTierInfo.State = slaveState
        retTierInfo.IsNotified = isNotified
        retTierInfo.ReceivedTime = eventInfo.LocalUtcTimestamp
        Return retTierInfo
    End Function

    Public Shared Function UpdateTaskSlaveRuntimeTierInfoOnReconnect(currentTierInfo As DTO.TaskSlaveRuntimeTierInfo, slaveState As SlaveTierState, eventInfo As DTO.EventNotifyInfo) As DTO.TaskSlaveRuntimeTierInfo
        Return UpdateTaskSlaveRuntimeTierInfo(currentTierInfo, slaveState, eventInfo, True)
    End Function
End Class
