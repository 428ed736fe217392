' Holds the settings for a slave productivity calculation: the slaves, the date span, flags for
' what to ignore or show, an optional shift with its resolve mode, and chart options.
Namespace DB.DTO
Public Class CalculateSlaveProductivityOptions


    Property SelectedSlaves As List(Of SlaveSelection)
    Property StartDate As Date
    Property EndDate As Date

    Property IgnoreNotEvaluated As Boolean
    Property IgnoreRestPeriod As Boolean
    Property CalcTotalProductivity As Boolean
    Property DisplayTimeInPercent As Boolean
    ''' <summary>
    ''' Nothing leaves this choice unset, whereas the plain Boolean flags above default to False.
    ''' </summary>
    Property ShowOnlyProductivity As Boolean? = Nothing

    Property ShiftId As Integer?
    Property SlaveShiftResolveMode As ShiftResolveMode

    Property ChartType As ProductivenessFormChartType
    Property ShiftDisplayText As String
End Class
End Namespace
