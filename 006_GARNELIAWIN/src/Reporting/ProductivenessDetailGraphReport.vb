' A DevExpress report that lays out one detail block per productiveness row. DataSourceRowChanged
' configures the tier state chart from the current row. Detail.BeforePrint then sets visibility
' and labels, and binds the row's tier list to the states subreport. Rows that are not
' ProductivenessDetailDataRow data rows print no detail.
Imports DevExpress.XtraReports.UI

Namespace Reporting
Public Class ProductivenessDetailGraphReport
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Runs as the report moves to each row. A new configuration service is created per row, and
    ''' the chart is configured only for wrapper rows flagged as data rows.
    ''' </summary>
    Private Sub ProductivenessDetailGraphReport_DataSourceRowChanged(sender As Object, e As DataSourceRowEventArgs) Handles Me.DataSourceRowChanged

        Dim chartController = New ProductivenessChartConfigurationService()

        Dim detailDataRow = TryCast(Me.DataSource(e.CurrentRow), ProductivenessDetailDataRow)

        If detailDataRow IsNot Nothing AndAlso detailDataRow.IsDataRow Then
            chartController.Configure(TierStateChart, detailDataRow.ProductivityChartItems, detailDataRow.ChartType)
        End If

    End Sub

    ''' <summary>
    ''' Hides the detail band when the row is missing, is not a wrapper, or is not a data row.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles Detail.BeforePrint
        Dim currentRow = GetCurrentRow()
        If currentRow Is Nothing Then
            Me.Detail.Visible = False
            Return
        End If

        Dim currentDataRowWrapper = TryCast(currentRow, ProductivenessDetailDataRow)
        If currentDataRowWrapper Is Nothing Then
            Me.Detail.Visible = False
            Return
        End If

        If Not currentDataRowWrapper.IsDataRow Then
            Me.Detail.Visible = False
            Return
        End If

        Me.Detail.Visible = True
        Me.XrLabel6.Text = currentDataRowWrapper.SlaveName

        ' Without shift support, the method returns early, so the panels, chart, subreport and
        ' message below keep their earlier settings.
        If Not currentDataRowWrapper.IsShiftSelectionSupported Then
            Me.SubBandNoShiftSupport.Visible = True
            Me.SubBandStates.Visible = False
            Return
        Else
            Me.SubBandNoShiftSupport.Visible = False
            Me.SubBandStates.Visible = True
        End If

        ' "n1" formats with one decimal place, so 12.345 shows as "12.3".
        If currentDataRowWrapper.DeviceType = DeviceTypeEnum.PerformanceSlave Then
            Me.TimePerPiecesPanel.Visible = True
            Me.RealTimePerSignalValueLabel.Text = currentDataRowWrapper.RealTimePerPiecesValue.ToString("n1")
            Me.TargetTimePerSignalValueLabel.Text = currentDataRowWrapper.TargetTimePerPiecesValue.ToString("n1")
            Me.TimePerSignalDividerLine.Visible = currentDataRowWrapper.TierInfoList.Count > 0
            Me.ProductivityPanel.Visible = True
        Else
            Me.ProductivityPanel.Visible = False
            Me.TimePerPiecesPanel.Visible = False
        End If


        ' An empty tier list hides the subreport and chart and shows the header's no-data message.
        ' Otherwise the message is cleared.
        Me.SlaveStateSubreport.Visible = currentDataRowWrapper.TierInfoList.Count > 0
        Me.TierStateChart.Visible = currentDataRowWrapper.TierInfoList.Count > 0

        Me.NoSlaveStatesLabel.Text = If(currentDataRowWrapper.TierInfoList.Count = 0, currentDataRowWrapper.HeaderInfo.NoSlaveStateDataDetailMessage, "")

        DirectCast(Me.SlaveStateSubreport.ReportSource, XtraReportBase).DataSource = currentRow.TierInfoList

    End Sub
End Class
End Namespace
