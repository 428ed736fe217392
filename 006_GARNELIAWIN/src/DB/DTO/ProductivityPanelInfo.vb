' Holds one slave's productivity-panel figures: its identity and device type, eight optional tier
' entries (solid and blink for four states), a display name and colour for each productivity
' category, and accumulated times with matching percentages. The class carries no logic, so
' whatever fills it decides how each time relates to its percentage. The tier entries and the
' range object start as Nothing, so readers must check them before use.
Imports WIN.Client.SlaveDatapoints.DB.DTO
Imports GARNELIA.WIN.DB.Util

Namespace DB.DTO
Public Class ProductivityPanelInfo

#Region "properties "
    Public Property SlaveId As Integer
    Public Property SlaveName As String
    Public Property DeviceType As DeviceTypeEnum
    Public Property IsCounter As Boolean

    ''' <summary>
    ''' Each of the eight tier properties starts as Nothing, so a state with no assigned tier stays
    ''' Nothing rather than an empty object.
    ''' </summary>
    Public Property State1Solid As ProductivityPanelTierInfo = Nothing
    Public Property State1Blink As ProductivityPanelTierInfo = Nothing
    Public Property State2Solid As ProductivityPanelTierInfo = Nothing
    Public Property State2Blink As ProductivityPanelTierInfo = Nothing
    Public Property State3Solid As ProductivityPanelTierInfo = Nothing
    Public Property State3Blink As ProductivityPanelTierInfo = Nothing
    Public Property State4Solid As ProductivityPanelTierInfo = Nothing
    Public Property State4Blink As ProductivityPanelTierInfo = Nothing

    Public Property ProductiveName As String

    Public Property ColorProductive As Color


    Public Property UnproductiveName As String


    Public Property ColorUnproductive As Color

    Public Property ColorUndefined As Color


    Public Property IgnoredName As String


    Public Property UndefinedName As String


    Public Property StateErrorName As String

    ''' <summary>
    ''' The error state keeps its name, its ProductiveState and its colour in separate properties
    ''' that are set independently.
    ''' </summary>
    Public Property ProductiveErrorState As ProductiveState

    Public Property ColorError As Color



    Public Property StateOffName As String
    Public Property ProductiveOffState As ProductiveState


    Public Property ColorOff As Color

    ''' <summary>
    ''' Off time and its percentage sit apart from the Total figures below, and nothing here keeps
    ''' them consistent with one another.
    ''' </summary>
    Public Property OffTime As Double
    Public Property OffPercentage As Double

    Public Property IsProductivityStateNotEvaluate As Boolean
    Public Property IsNoProductiveStateConfigured As Boolean


    ''' <summary>
    ''' Each time and its percentage are stored separately, so nothing here keeps a percentage in
    ''' step with its time or with TotalTime.
    ''' </summary>
    Public Property TotalConnectionErrorPercentage As Double
    Public Property TotalConnectedTime As Double
    Public Property TotalProductiveTime As Double
    Public Property TotalProductivePercentage As Double
    Public Property TotalUnproductiveTime As Double
    Public Property TotalUnproductivePercentage As Double

    Public Property TotalIgnoredTime As Double
    Public Property TotalIgnoredPercentage As Double
    Public Property TotalUndefinedTime As Double
    Public Property TotalUndefinedPercentage As Double
    Public Property TotalTime As Double

    Public Property RangeProductivity As RangeProductivityInfo = Nothing
    ''' <summary>
    ''' Starts as True, so shift filtering counts as supported unless a caller sets it to False.
    ''' </summary>
    Public Property ShiftFilterSupported As Boolean = True

#End Region

End Class
End Namespace
