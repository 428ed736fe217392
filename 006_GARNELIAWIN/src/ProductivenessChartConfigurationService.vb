' Binds a list of ProductivenessSeries to either a WinForms ChartControl or a report XRChart, and
' sets both up the same way. Each distinct Name becomes one chart series, with Argument, Color and
' Value as the point members. Both Configure overloads switch the series template to a pie or bar
' view, then tune whichever diagram that view produces and hide labels. They also subscribe
' OnCustomDrawSeriesPoint. At draw time it looks up the ProductivenessSeries behind each point in
' the bound list, applies its hatch fill and blanks the label.
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraReports.UI

Partial Public Class ProductivenessChartConfigurationService

    Public Sub Configure(chartControl As DevExpress.XtraCharts.ChartControl, series As IEnumerable(Of ProductivenessSeries), chartType As ProductivenessFormChartType, chartPointDisplayLength As Integer?)
        If chartControl Is Nothing Then
            Throw New ArgumentNullException(NameOf(chartControl))
        End If

        If series Is Nothing Then
            Throw New ArgumentNullException(NameOf(series))
        End If

        ' The data source is bound as given, but GetSeriesFromChart later casts it to List(Of
        ' ProductivenessSeries), so any other IEnumerable makes drawing throw an
        ' InvalidCastException.
        chartControl.DataSource = series
        chartControl.SeriesDataMember = "Name"
        chartControl.SeriesTemplate.ArgumentDataMember = "Argument"
        chartControl.SeriesTemplate.ColorDataMember = "Color"
        chartControl.SeriesTemplate.ValueDataMembers.Clear()
        chartControl.SeriesTemplate.ValueDataMembers.AddRange(New String() {"Value"})

        ' The view is set before the diagram steps so the diagram matches the chosen view type; of
        ' the next two calls only the one whose diagram type matches does anything, and the other
        ' returns.
        ConfigureChartType(chartControl.SeriesTemplate, chartType)
        ConfigureXYDiagram(chartControl.Diagram, chartPointDisplayLength)
        ConfigurePieDiagram(chartControl.Diagram)
        ConfigureSeries(chartControl.Series)
        chartControl.Refresh()

        AddHandler chartControl.CustomDrawSeriesPoint, AddressOf OnCustomDrawSeriesPoint
    End Sub

    Private Sub ConfigurePieDiagram(diagram As DevExpress.XtraCharts.Diagram)
        Dim simpleDiagram As SimpleDiagram = TryCast(diagram, SimpleDiagram)
        If simpleDiagram Is Nothing Then
            Return
        End If

        simpleDiagram.Margins.All = 0
    End Sub

    ''' <summary>
    ''' Configures the given chartControl
    ''' </summary>
    ''' <param name="chartControl">The chart that is to be configured.</param>
    ''' <param name="series">The series to populate the char with.</param>
    Public Sub Configure(chartControl As DevExpress.XtraReports.UI.XRChart, series As IEnumerable(Of ProductivenessSeries), chartType As ProductivenessFormChartType)
        If chartControl Is Nothing Then
            Throw New ArgumentNullException(NameOf(chartControl))
        End If

        If series Is Nothing Then
            Throw New ArgumentNullException(NameOf(series))
        End If

        chartControl.DataSource = series
        chartControl.SeriesDataMember = "Name"
        chartControl.SeriesTemplate.ArgumentDataMember = "Argument"
        chartControl.SeriesTemplate.ColorDataMember = "Color"
        chartControl.SeriesTemplate.ValueDataMembers.Clear()
        chartControl.SeriesTemplate.ValueDataMembers.AddRange(New String() {"Value"})
        ' Only the report overload hides the legend; the ChartControl overload leaves it as it is.
        chartControl.Legend.Visibility = DevExpress.Utils.DefaultBoolean.False

        ConfigureChartType(chartControl.SeriesTemplate, chartType)
        ' Passing Nothing keeps the X axis range automatic for reports.
        ConfigureXYDiagram(chartControl.Diagram, Nothing)
        ConfigurePieDiagram(chartControl.Diagram)
        ConfigureSeries(chartControl.Series)

        AddHandler chartControl.CustomDrawSeriesPoint, AddressOf OnCustomDrawSeriesPoint
    End Sub

    Public Sub OnCustomDrawSeriesPoint(sender As Object, e As CustomDrawSeriesPointEventArgs)
        ' sender is read late-bound, which only compiles with Option Strict Off; a chart with no
        ' data source is skipped before any lookup.
        If sender.DataSource Is Nothing Then
            Return
        End If

        ' Senders that are neither chart type are ignored.
        If TypeOf sender Is ChartControl Then
            OnCustomDrawSeriesPoint(DirectCast(sender, ChartControl), e)
        ElseIf TypeOf sender Is XRChart Then
            OnCustomDrawSeriesPoint(DirectCast(sender, XRChart), e)
        Else

        End If
    End Sub

    Private Sub OnCustomDrawSeriesPoint(chart As DevExpress.XtraCharts.ChartControl, e As DevExpress.XtraCharts.CustomDrawSeriesPointEventArgs)
        CustomDraw(GetSeriesFromChart(chart, e), e)
    End Sub

    Private Sub OnCustomDrawSeriesPoint(chart As DevExpress.XtraReports.UI.XRChart, e As DevExpress.XtraCharts.CustomDrawSeriesPointEventArgs)
        For Each series In chart.Series
            ' This is an exact type comparison, so views derived from PieSeriesView don't match.
            ' Rotation is reapplied to the report's pie series on every custom-draw callback, once
            ' per drawn point.
            If series.View.GetType() = GetType(PieSeriesView) Then
                DirectCast(series.View, PieSeriesView).Rotation = 90
            End If
        Next

        CustomDraw(GetSeriesFromChart(chart, e), e)
    End Sub

    Private Function GetSeriesFromChart(chart As Object, e As CustomDrawSeriesPointEventArgs) As ProductivenessSeries
        ' Matches on both the point's argument and the series name; returns the first match, or
        ' Nothing when none matches.
        Return DirectCast(chart.DataSource, List(Of ProductivenessSeries)).Where(Function(qitem) qitem.Argument = e.SeriesPoint.Argument AndAlso qitem.Name = e.Series.Name).FirstOrDefault()
    End Function

    Private Sub CustomDraw(series As ProductivenessSeries, e As DevExpress.XtraCharts.CustomDrawSeriesPointEventArgs)
        ' With no matching item the default fill stays, but the label is still cleared below.
        If series IsNot Nothing Then
            SetFillMode(series.IsHatched,
                            e.SeriesDrawOptions,
                            series.HatchStyle,
                            series.HatchColor)
        End If

        e.LabelText = String.Empty
    End Sub

    Private Sub ConfigureChartType(seriesBase As DevExpress.XtraCharts.SeriesBase, chartType As ProductivenessFormChartType)
        Select Case chartType
            ' Donut and Pie map to the same pie view.
            Case ProductivenessFormChartType.Donut, ProductivenessFormChartType.Pie
                seriesBase.ChangeView(ViewType.Pie)

            Case ProductivenessFormChartType.Bar
                seriesBase.ChangeView(ViewType.Bar)

            Case Else
                ' Every value other than Donut, Pie and Bar throws.
                Throw New NotSupportedException(Translate._C("This ChartType is not supported! (%1)", "chartType"))

        End Select
    End Sub

    Private Sub ConfigureXYDiagram(diagram As DevExpress.XtraCharts.Diagram, chartPointDisplayLength As Integer?)
        Dim xyDiagram As XYDiagram = TryCast(diagram, XYDiagram)
        If xyDiagram Is Nothing Then
            Return
        End If
        xyDiagram.Margins.All = 0

        ' Customize X axis
        xyDiagram.AxisX.Visibility = DevExpress.Utils.DefaultBoolean.False
        ' The X axis is hidden, but its grid lines stay visible.
        xyDiagram.AxisX.GridLines.Visible = True

        ' With no display length the range follows the data; otherwise it is pinned from 1, where
        ' the data service starts its arguments. For example, a length of 10 spans arguments 1 to
        ' 10 even when fewer points exist.
        If chartPointDisplayLength Is Nothing Then
            xyDiagram.AxisX.WholeRange.Auto = True
        Else
            xyDiagram.AxisX.WholeRange.Auto = False
            xyDiagram.AxisX.WholeRange.MinValue = 1
            xyDiagram.AxisX.WholeRange.MaxValue = chartPointDisplayLength
        End If

        ' Customize Y Axis    
        xyDiagram.AxisY.Visibility = DevExpress.Utils.DefaultBoolean.True
        xyDiagram.AxisY.Interlaced = True
        xyDiagram.AxisY.MinorCount = 1
        ' The Y range is fixed at 0 to 100 rather than derived from the data.
        xyDiagram.AxisY.WholeRange.Auto = False
        xyDiagram.AxisY.WholeRange.MinValue = 0
        xyDiagram.AxisY.WholeRange.MaxValue = 100
    End Sub

    ''' <summary>
    ''' Configures the series.
    ''' </summary>
    ''' <param name="series">The series-collection of the ChartControl</param>
    Private Sub ConfigureSeries(series As DevExpress.XtraCharts.SeriesCollection)

        ' Views other than pie and bar are left untouched; pie series get the same 90-degree
        ' rotation that the report draw handler reapplies.
        For Each ser As DevExpress.XtraCharts.Series In series
            Select Case SeriesViewFactory.GetViewType(ser.View)
                Case ViewType.Pie
                    Dim view = DirectCast(ser.View, PieSeriesView)
                    ser.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
                    view.Rotation = 90

                Case ViewType.Bar
                    ser.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False

            End Select
        Next
    End Sub

End Class
