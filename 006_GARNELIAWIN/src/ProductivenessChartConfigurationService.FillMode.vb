Imports DevExpress.XtraCharts

Partial Public Class ProductivenessChartConfigurationService
    ''' <summary>A blinking or productivity-only point is drawn hatched in its hatch colour, every other one solid.</summary>
    Private Sub SetFillMode(isHatched As Boolean, options As SeriesPointDrawOptions, hatchStyle As Drawing2D.HatchStyle, hatchColor As Color)
        If isHatched Then
            options.FillStyle.FillMode = FillMode.Hatch
            options.FillStyle.Options = New HatchFillOptions With {.HatchStyle = hatchStyle, .Color2 = hatchColor}
        Else
            options.FillStyle.FillMode = FillMode.Solid
        End If
    End Sub
End Class
