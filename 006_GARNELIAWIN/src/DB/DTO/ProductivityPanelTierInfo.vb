' Mutable data holder behind IProductivityPanelTierInfo, so code that works through the interface
' can read and set one tier's name, color, position, state, blink flag and active-time figures.
Namespace DB.DTO
Public Class ProductivityPanelTierInfo
    Implements IProductivityPanelTierInfo

    Public Property ActiveTime As Double Implements IProductivityPanelTierInfo.ActiveTime
    ''' <summary>
    ''' Stored separately from ActiveTime; nothing in this class keeps the two consistent.
    ''' </summary>
    Public Property ActiveTimePercentage As Double Implements IProductivityPanelTierInfo.ActiveTimePercentage
    Public Property Blink As Boolean Implements IProductivityPanelTierInfo.Blink
    Public Property Color As Global.System.Drawing.Color Implements IProductivityPanelTierInfo.Color
    Public Property Name As String Implements IProductivityPanelTierInfo.Name
    Public Property Pos As Integer Implements IProductivityPanelTierInfo.Pos
    Public Property StateId As Integer Implements IProductivityPanelTierInfo.StateId
    Public Property StateProductive As ProductiveState Implements IProductivityPanelTierInfo.StateProductive
End Class
End Namespace
