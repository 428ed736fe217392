Namespace DB.DTO
Public Class TotalProductivityPanelTierInfo
    Implements IProductivityPanelTierInfo

    Public Property ActiveTime As Double Implements IProductivityPanelTierInfo.ActiveTime
    ''' <summary>
    ''' This value is not part of IProductivityPanelTierInfo, so code working through the interface
    ''' sees only ActiveTime.
    ''' </summary>
    Public Property ActiveTimePercentage As Double

    Public Property Blink As Boolean Implements IProductivityPanelTierInfo.Blink
    Public Property Color As Color Implements IProductivityPanelTierInfo.Color
    Public Property Name As String Implements IProductivityPanelTierInfo.Name

End Class
End Namespace
