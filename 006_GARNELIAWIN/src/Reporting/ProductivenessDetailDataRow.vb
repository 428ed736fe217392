' Holds one detail row of a productiveness report as plain settable properties, with no logic
' beyond marking itself as a data row through IReportDataRow.
Imports GARNELIA.WIN.Reporting

Namespace Reporting
Public Class ProductivenessDetailDataRow
    Implements IReportDataRow

    Public Sub New
        ' Every new instance starts flagged as a data row, but the setter stays public, so callers
        ' can still clear the flag afterwards.
        Me.IsDataRow = True
    End Sub

    Public Property HeaderInfo As ProductivenessReportHeaderInfo
    Public Property IsDataRow As Boolean Implements IReportDataRow.IsDataRow

    Public Property IsTotalProductivity As Boolean
    Public Property DisplayTimeInPercent As Boolean
    Public Property SlaveName As String
    Public Property DeviceType As DeviceTypeEnum
    Public Property Productivity As Decimal
    ''' <summary>
    ''' Neither this list nor the two chart item lists are created here, so each is Nothing until a
    ''' caller assigns it.
    ''' </summary>
    Public Property TierInfoList As List(Of ProductivenessDetailTierDataRow)
    Public Property TierChartItems As List(Of ProductivenessSeries)
    ''' <summary>
    ''' Each time category keeps its raw value, display text and percentage as three independent
    ''' properties, and nothing here keeps them in step.
    ''' </summary>
    Public Property TotalProductiveTime As Double
    Public Property TotalProductiveTimeText As String
    Public Property TotalProductivePercentage As Double
    Public Property TotalUnproductiveTime As Double
    Public Property TotalUnproductiveTimeText As String
    Public Property TotalUnproductivePercentage As Double
    Public Property TotalUndefinedTime As Double
    Public Property TotalUndefinedTimeText As String
    Public Property TotalUndefinedPercentage As Double
    Public Property ProductivityConfigured As Boolean
    Public Property ProductivityChartItems As List(Of ProductivenessSeries)
    Public Property ChartType As ProductivenessFormChartType
    Public Property TargetTimePerPiecesValue As Decimal
    Public Property RealTimePerPiecesValue As Decimal
    Public Property TargetTimePerPiecesLegendText As String
    Public Property RealTimePerPiecesLegendText As String
    Public Property IsShiftSelectionSupported As Boolean

End Class
End Namespace
