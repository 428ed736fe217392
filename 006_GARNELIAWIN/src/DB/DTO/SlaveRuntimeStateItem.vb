' Value type that pairs a state's draw info with its start and end dates. The constructor leaves
' StartTooltip and EndTooltip at the default Date value.
Namespace DB.DTO
Public Structure SlaveRuntimeStateItem

    Public Property DrawInfo As StateDrawInfo

    Public Property StartTooltip As Date
    Public Property EndTooltip As Date

    Public Property StateStartDate As Date
    Public Property StateEndDate As Date

    Public Sub New(drawInfo As StateDrawInfo, stateStartDate As Date, stateEndDate As Date)
        Me.DrawInfo = drawInfo
        Me.StateStartDate = stateStartDate
        Me.StateEndDate = stateEndDate
    End Sub

End Structure
End Namespace
