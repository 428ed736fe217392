' Holds the figures for a total productivity panel: a name and color for productive, unproductive
' and undefined time, a Double total and percentage for each, a list of per-tier entries, and two
' Boolean flags.
Namespace DB.DTO
Public Class TotalProductivityPanelInfo

    Public Property ProductiveName As String
    Public Property ColorProductive As Color

    Public Property UnproductiveName As String
    Public Property ColorUnproductive As Color

    Public Property UndefinedName As String
    Public Property ColorUndefined As Color

    Public Property TotalProductiveTime As Double
    Public Property TotalProductivePercentage As Double

    Public Property TotalUnproductiveTime As Double
    Public Property TotalUnproductivePercentage As Double

    Public Property TotalUndefinedTime As Double
    Public Property TotalUndefinedPercentage As Double

    ''' <summary>
    ''' The list starts empty rather than Nothing, so callers can add entries at once.
    ''' </summary>
    Public Property States As New List(Of TotalProductivityPanelTierInfo)
    Public Property IsProductivityStateNotEvaluate As Boolean

    Public Property IsNoProductiveStateConfigured As Boolean

End Class
End Namespace
