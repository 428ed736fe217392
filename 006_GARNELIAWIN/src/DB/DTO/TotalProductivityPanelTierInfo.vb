Namespace DB.DTO
''' <summary>
''' Plain auto-properties with no logic or validation, each implementing a member of
''' IProductivityPanelTierInfo.
''' </summary>
Public Class TotalProductivityPanelTierInfo
    Implements IProductivityPanelTierInfo

    Public Property ActiveTime As Double Implements IProductivityPanelTierInfo.ActiveTime
    ''' <summary>
    ''' Nothing here derives this from ActiveTime, so whoever fills the object must keep the two
    ''' consistent.
    ''' </summary>
    Public Property ActiveTimePercentage As Double Implements IProductivityPanelTierInfo.ActiveTimePercentage

    Public Property Blink As Boolean Implements IProductivityPanelTierInfo.Blink
    Public Property Color As Color Implements IProductivityPanelTierInfo.Color
    ''' <summary>
    ''' Starts as Nothing until assigned, while numeric properties start at zero and Blink at False.
    ''' </summary>
    Public Property Name As String Implements IProductivityPanelTierInfo.Name
    Public Property Pos As Integer Implements IProductivityPanelTierInfo.Pos
    Public Property StateId As Integer Implements IProductivityPanelTierInfo.StateId
    Public Property StateProductive As ProductiveState Implements IProductivityPanelTierInfo.StateProductive

End Class
End Namespace
