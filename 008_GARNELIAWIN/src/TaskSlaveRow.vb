' Maps a slave DTO into a grid row by copying its tier flags, tier durations, counter and
' progression values. The row's state icon depends on whether any of those values count as
' settings.
Imports GARNELIA.WIN.DTO

Public Class TaskSlaveRow

    Public Property TaskSlaveDTO As TaskSlave
    Public Property SlaveId As Int16
    Public Property MacId As String
    Public Property RunOnTier1Changed As Boolean
    Public Property RunOnTier2Changed As Boolean
    Public Property RunOnTier3Changed As Boolean
    Public Property RunOnTier4Changed As Boolean
    Public Property Tier1Duration As Integer
    Public Property Tier2Duration As Integer
    Public Property Tier3Duration As Integer
    Public Property Tier4Duration As Integer
    Public Property NotifyAppOnCounterValueChanged As Boolean
    Public Property OrderProgression As Decimal
    Public Property CounterValue As Decimal
    Public Property SlaveName As String


    Public ReadOnly Property StateImage As Image
        Get
            ' The active icon is shown exactly when HasSettings is true; otherwise the unknown
            ' icon is shown.
            If HasSettings Then Return My.Resources.SlaveState_Active_16x16
            Return My.Resources.SlaveState_Unknown_10x10
        End Get
    End Property

    Public ReadOnly Property HasSettings As Boolean
        Get
            ' Any changed tier flag counts as a setting, but tier durations, MacId and SlaveName
            ' never do.
            If RunOnTier1Changed Or RunOnTier2Changed Or RunOnTier3Changed Or RunOnTier4Changed Then Return True
            ' Only strictly positive values count. For example, OrderProgression 0 with
            ' CounterValue 0.5 gives True, while -1 and 0 fall through to the notify flag.
            If OrderProgression > 0 Or CounterValue > 0 Then Return True
            If OrderProgression > 0 Or CounterValue > 0 Then Return True
            If NotifyAppOnCounterValueChanged Then Return True
            Return False
        End Get
    End Property

    Public Shared Function GetRowFromTaskSlave(item As GARNELIA.WIN.DTO.TaskSlave) As TaskSlaveRow
        ' A null DTO yields Nothing instead of throwing, unlike GetRowFromTaskItem. SlaveId is not
        ' filled here and keeps its default of 0.
        If item Is Nothing Then Return Nothing

        Return New TaskSlaveRow With {.SlaveName = item.SlaveName,
            .MacId = item.MacId,
           .CounterValue = item.CounterValue,
            .OrderProgression = item.OrderProgression,
            .RunOnTier1Changed = item.RunOnTier1Changed,
           .RunOnTier2Changed = item.RunOnTier2Changed,
           .RunOnTier3Changed = item.RunOnTier3Changed,
           .RunOnTier4Changed = item.RunOnTier4Changed,
            .NotifyAppOnCounterValueChanged = item.NotifyAppOnCounterValueChanged,
            .Tier1Duration = item.Tier1Duration,
           .Tier2Duration = item.Tier2Duration,
           .Tier3Duration = item.Tier3Duration,
           .Tier4Duration = item.Tier4Duration,
            .TaskSlaveDTO = item}
    End Function

End Class
