' Prints one detail band per productivity row and hides rows that are not data rows. When the
' report moves to a row, DataSourceRowChanged passes that row's chart items and chart type to a
' new chart configuration service. Detail_BeforePrint then shows the name, decides which sub-bands
' appear, and rebinds the three total labels to either percentage or time-text fields. Both
' handlers read the current row, so the chart and the labels describe the same record.
Namespace Reporting
Public Class ProductivenessTotalGraphReport

    Private Sub ProductivenessTotalGraphReport_DataSourceRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraReports.UI.DataSourceRowEventArgs) Handles Me.DataSourceRowChanged
        Dim ChartConfigurationService = New ProductivenessChartConfigurationService()

        ' DataSource is indexed by e.CurrentRow. TryCast yields Nothing for items of another type,
        ' so those rows leave the chart unchanged.
        Dim DataRow = TryCast(Me.DataSource(e.CurrentRow), ProductivenessDetailDataRow)

        If DataRow IsNot Nothing AndAlso DataRow.IsDataRow Then
            ChartConfigurationService.Configure(Me.ProductiveChart, DataRow.ProductivityChartItems, DataRow.ChartType)
        End If
    End Sub

    ''' <summary>
    ''' The band is hidden, via three early returns, when there is no current row, when the row is
    ''' not a ProductivenessDetailDataRow, or when IsDataRow is false.
    ''' </summary>
    Private Sub Detail_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles Detail.BeforePrint
        Dim Data = Me.GetCurrentRow()
        If Data Is Nothing Then
            Detail.Visible = False
            Return
        End If

        Dim DataRow = TryCast(Data, ProductivenessDetailDataRow)
        If DataRow Is Nothing Then
            Detail.Visible = False
            Return
        End If

        If Not DataRow.IsDataRow Then
            Detail.Visible = False
            Return
        Else
            Detail.Visible = True
            SlaveNameLabel.Text = DataRow.SlaveName
        End If

        ' Total-productivity rows show a divider line instead of the placeholder sub-band.
        If DataRow.IsTotalProductivity Then
            TotalProductivityDividerLine.Visible = True
            SubBandPlaceholder.Visible = False
        Else
            TotalProductivityDividerLine.Visible = False
            SubBandPlaceholder.Visible = True
        End If

        If DataRow.IsShiftSelectionSupported AndAlso DataRow.ProductivityConfigured Then
            ' Normaler Fall
            SubBandSlaveData.Visible = True
            SubBandSlaveNoShiftSupportAnnotation.Visible = False
            SubBandSlaveNoProductivityConfiguredAnnotation.Visible = False

            ' Each label's bindings are cleared before the new one is added, because the same band
            ' is reused for every row and the previous row's binding would otherwise stay. Percent
            ' fields use {0:0%}, so 0.25 prints as 25%.
            Dim ProductiveTotalExpression As DevExpress.XtraReports.UI.XRBinding
            If Data.DisplayTimeInPercent = True Then
                ProductiveTotalExpression = New DevExpress.XtraReports.UI.XRBinding(_C("Text"), Me.DataSource, _C("TotalProductivePercentage"), _C("{0:0%}"))
            Else
                ProductiveTotalExpression = New DevExpress.XtraReports.UI.XRBinding(_C("Text"), Me.DataSource, _C("TotalProductiveTimeText"))
            End If

            TotalProductiveLabel.DataBindings.Clear()
            TotalProductiveLabel.DataBindings.Add(ProductiveTotalExpression)

            Dim UnproductiveTotalExpression As DevExpress.XtraReports.UI.XRBinding
            If Data.DisplayTimeInPercent = True Then
                UnproductiveTotalExpression = New DevExpress.XtraReports.UI.XRBinding(_C("Text"), Me.DataSource, _C("TotalUnproductivePercentage"), _C("{0:0%}"))
            Else
                UnproductiveTotalExpression = New DevExpress.XtraReports.UI.XRBinding(_C("Text"), Me.DataSource, _C("TotalUnproductiveTimeText"))
            End If

            TotalUnproductiveLabel.DataBindings.Clear()
            TotalUnproductiveLabel.DataBindings.Add(UnproductiveTotalExpression)

            Dim UndefinedTotalExpression As DevExpress.XtraReports.UI.XRBinding
            If Data.DisplayTimeInPercent = True Then
                UndefinedTotalExpression = New DevExpress.XtraReports.UI.XRBinding(_C("Text"), Me.DataSource, _C("TotalUndefinedPercentage"), _C("{0:0%}"))
            Else
                UndefinedTotalExpression = New DevExpress.XtraReports.UI.XRBinding(_C("Text"), Me.DataSource, _C("TotalUndefinedTimeText"))
            End If

            TotalUndefinedLabel.DataBindings.Clear()
            TotalUndefinedLabel.DataBindings.Add(UndefinedTotalExpression)
        Else
            ' Both annotations can show at once when shift selection is unsupported and
            ' productivity is not configured.
            SubBandSlaveData.Visible = False
            SubBandSlaveNoShiftSupportAnnotation.Visible = Not DataRow.IsShiftSelectionSupported
            SubBandSlaveNoProductivityConfiguredAnnotation.Visible = Not DataRow.ProductivityConfigured
        End If
    End Sub
End Class
End Namespace
