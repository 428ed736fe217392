''' <summary>
''' Which lamp states a productivity panel shows.
''' </summary>
<Flags>
Public Enum StateDisplayMask
    ''' <summary>
    ''' Each flag is its own power of two, so any set of lamp states is combined with Or and tested
    ''' with And. None (0) shows nothing, and Tier1 Or Tier2Blink gives 4 + 128 = 132.
    ''' </summary>
    None = 0
    Off = 1
    [Error] = 2
    Tier1 = 4
    Tier2 = 8
    Tier3 = 16
    Tier4 = 32
    ''' <summary>
    ''' The blink flags are separate bits from the steady tier flags, so a mask may ask for a tier's
    ''' steady lamp, its blinking lamp, or both.
    ''' </summary>
    Tier1Blink = 64
    Tier2Blink = 128
    Tier3Blink = 256
    Tier4Blink = 512
End Enum

Public Enum FloatBarZoomLevelEnum
    Day
    Week
    Month
    Year
End Enum

Public Enum MultipleFloatBarHitTestAreaEnum
    None
    SlaveState
End Enum

Public Enum MultipleFloatBarScalingModeEnum
    Screen
    Image
End Enum

Public Interface IProductivenessChartDataService
    ''' <summary>
    ''' Only the per-panel series take a display mask; the totals depend on the options alone.
    ''' </summary>
    Function GetSeries(info As DB.DTO.ProductivityPanelInfo, options As ChartDataServiceOptions, displayMask As StateDisplayMask) As IEnumerable(Of ProductivenessSeries)
    Function GetTotalSeries(info As DB.DTO.TotalProductivityPanelInfo, options As ChartDataServiceOptions) As IEnumerable(Of ProductivenessSeries)
End Interface

Namespace DB.DTO
    Public Interface IProductivityPanelTierInfo
        Property ActiveTime As Double
        Property ActiveTimePercentage As Double
        Property Blink As Boolean
        Property Color As Global.System.Drawing.Color
        Property Name As String
        Property Pos As Integer
        Property StateId As Integer
        Property StateProductive As ProductiveState
    End Interface
End Namespace

Namespace DB.DTO.CSV
    Public Enum CSVFieldType
        Text
        Time
        Numeric
    End Enum
End Namespace
