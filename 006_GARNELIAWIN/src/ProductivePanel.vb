Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.DB.DTO

''' <summary>
''' The productivity of one slave in the productivity view: a caption bar (drag gripper, zoom and edit
''' buttons) above its chart (the states' or the productivity ratings' shares, as bars or pie) with a
''' legend. Zoomed it is 430x250, else 269x125.
''' </summary>
Public Class ProductivePanel
    Inherits UserControl

    ''' <summary>
    ''' The caption strip at the top; the padding set in New keeps the docked children below it.
    ''' </summary>
    Private Const CAPTION_HEIGHT As Integer = 20

    ''' <summary>
    ''' Set by AssignInfo and cleared by ClearData; GetTiers reads it, so it is valid only after
    ''' AssignInfo.
    ''' </summary>
    Private mInfo As ProductivityPanelInfo
    Private mZoomed As Boolean
    Private mDisplayStyle As ProductiveDisplayStyle
    ''' <summary>
    ''' Docked to fill the area below the caption, so while it is visible it covers the chart.
    ''' </summary>
    Private ReadOnly lblNoData As New Label With {.Text = Translate._T("Keine Daten"), .TextAlign = ContentAlignment.MiddleCenter, .Dock = DockStyle.Fill}
    Private ReadOnly crtChart As New DevExpress.XtraCharts.ChartControl
    Private ReadOnly lgdStates As New ChartLegend With {.LegendTitleVisible = False}
    Private ReadOnly mDataService As IProductivenessChartDataService = New ProductivenessChartDataService
    Private ReadOnly mConfigurationService As New ProductivenessChartConfigurationService

    Public Event GripperMouseDown(sender As Object, e As MouseEventArgs)
    Public Event GripperMouseMove(sender As Object, e As MouseEventArgs)
    Public Event GripperMouseUp(sender As Object, e As MouseEventArgs)
    Public Event ShowContextMenu(sender As Object, e As EventArgs)
    Public Event EditClick(sender As Object, e As EventArgs)
    Public Event ZoomChanged(sender As Object, e As EventArgs)
    Public Event DisplayStyleChanged(sender As Object, e As EventArgs)

    Public Property SlaveId As Integer
    Private mSlaveName As String
    Public Property SlaveName As String
        Get
            Return mSlaveName
        End Get
        Set(value As String)
            mSlaveName = value
            ' The caption shows the name, e.g. after the slave's configuration renamed it.
            Invalidate()
        End Set
    End Property
    Public Property SlaveDeviceType As DeviceTypeEnum
    Public Property MacId As String
    Public Property IsCounter As Boolean
    Public Property PositionCalculated As Boolean
    Public Property AllowDragMoving As Boolean = True
    Public Property IgnoreNotEvaluated As Boolean
    Public Property ShowPercentage As Boolean
    Public Property ShowProductivity As Boolean
    Public Property ChartType As ProductivenessFormChartType

    Public Sub New()
        DoubleBuffered = True
        BackColor = Color.White
        BorderStyle = BorderStyle.FixedSingle
        Padding = New Padding(0, CAPTION_HEIGHT, 0, 0)
        Controls.AddRange({lblNoData, crtChart, lgdStates})
        ' The children cover the whole area below the caption, so their double-clicks and
        ' right-clicks are forwarded to make the panel act as one.
        For Each c As Control In Controls
            AddHandler c.DoubleClick, Sub() OnDoubleClick(EventArgs.Empty)
            AddHandler c.MouseUp, Sub(sender, e) If e.Button = MouseButtons.Right Then RaiseEvent ShowContextMenu(Me, EventArgs.Empty)
        Next
        ' Matches the unzoomed size that Zoomed switches back to.
        Size = New Size(269, 125)
    End Sub

    Public Property Zoomed As Boolean
        Get
            Return mZoomed
        End Get
        Set(value As Boolean)
            ' Setting the same value again raises no event and redoes no layout.
            If mZoomed = value Then Return
            mZoomed = value
            ' The size is set before LayoutChart, so the layout uses the new width.
            Size = If(value, New Size(430, 250), New Size(269, 125))
            LayoutChart()
            RaiseEvent ZoomChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Property DisplayStyle As ProductiveDisplayStyle
        Get
            Return mDisplayStyle
        End Get
        Set(value As ProductiveDisplayStyle)
            If mDisplayStyle = value Then Return
            mDisplayStyle = value
            RaiseEvent DisplayStyleChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Sub ClearData(forRefresh As Boolean)
        mInfo = Nothing
        ' Tells "please refresh" apart from a real lack of data.
        lblNoData.Text = If(forRefresh, Translate._T("Bitte aktualisieren"), Translate._T("Keine Daten"))
        lblNoData.Visible = True
        crtChart.DataSource = Nothing
        lgdStates.ClearLegendItems()
    End Sub

    ''' <summary>The chart of the ratings' or (in the mask) the states' shares, and a legend row per bar or slice.</summary>
    Public Sub AssignInfo(info As ProductivityPanelInfo, mask As StateDisplayMask)
        mInfo = info
        lgdStates.ClearLegendItems()
        ' In productivity mode the legend always has these three rows; the state mask is not used
        ' for the legend.
        If ShowProductivity Then
            AddLegendItem(info.ProductiveName, info.TotalProductiveTime, info.TotalProductivePercentage, info.ColorProductive, False)
            AddLegendItem(info.UnproductiveName, info.TotalUnproductiveTime, info.TotalUnproductivePercentage, info.ColorUnproductive, False)
            AddLegendItem(info.UndefinedName, info.TotalUndefinedTime, info.TotalUndefinedPercentage, info.ColorUndefined, False)
        Else
            ' States rated NotToEvaluate are left out only when IgnoreNotEvaluated is set; the
            ' same rule applies to Off and Error below.
            For Each tier In GetTiers(mask).Where(Function(t) Not (IgnoreNotEvaluated AndAlso t.StateProductive = ProductiveState.NotToEvaluate))
                AddLegendItem(tier.Name, tier.ActiveTime, tier.ActiveTimePercentage, tier.Color, tier.Blink)
            Next
            If mask.HasFlag(StateDisplayMask.Off) AndAlso Not (IgnoreNotEvaluated AndAlso info.ProductiveOffState = ProductiveState.NotToEvaluate) Then
                AddLegendItem(info.StateOffName, info.OffTime, info.OffPercentage, info.ColorOff, False)
            End If
            If mask.HasFlag(StateDisplayMask.Error) AndAlso Not (IgnoreNotEvaluated AndAlso info.ProductiveErrorState = ProductiveState.NotToEvaluate) Then
                ' The error time is the time not connected: total time minus connected time.
                AddLegendItem(info.StateErrorName, info.TotalTime - info.TotalConnectedTime, info.TotalConnectionErrorPercentage, info.ColorError, False)
            End If
        End If
        ' With no chart type chosen, a bar chart is used.
        mConfigurationService.Configure(crtChart, mDataService.GetSeries(info, New ChartDataServiceOptions(ShowProductivity, IgnoreNotEvaluated), mask), If(ChartType = ProductivenessFormChartType.None, ProductivenessFormChartType.Bar, ChartType), Nothing)
        lblNoData.Visible = False
        LayoutChart()
    End Sub

    ''' <summary>The tiers in the mask, in the chart's order (each tier solid, then blinking).</summary>
    Private Function GetTiers(mask As StateDisplayMask) As IEnumerable(Of ProductivityPanelTierInfo)
        Dim tiers = {mInfo.State1Solid, mInfo.State1Blink, mInfo.State2Solid, mInfo.State2Blink, mInfo.State3Solid, mInfo.State3Blink, mInfo.State4Solid, mInfo.State4Blink}
        ' Each index maps to its mask flag: solid entries (even i) give 4 << 0..3, and blinking
        ' entries (odd i) give 4 << 4..7. For example, i = 3 (tier 2 blinking) gives 4 << 5 = 128.
        ' The mask must keep this bit layout.
        Return Enumerable.Range(0, 8).Where(Function(i) tiers(i) IsNot Nothing AndAlso mask.HasFlag(CType(4 << (i \ 2 + 4 * (i Mod 2)), StateDisplayMask))).Select(Function(i) tiers(i))
    End Function

    ''' <summary>Zoomed the legend gives name and value, else only the value.</summary>
    Private Sub AddLegendItem(name As String, seconds As Double, percentage As Double, color As Color, blink As Boolean)
        ' For example, 3725 s shows as 01:02:05, and 12.345 percent shows as "12.3 %".
        Dim value = If(ShowPercentage, percentage.ToString("0.0") & " %", TimeSpan.FromSeconds(seconds).ToString("hh\:mm\:ss"))
        lgdStates.AddLegendItem(Translate._T("%1 (%2)", name, value), value, color, blink, ShowProductivity)
    End Sub

    Private Sub LayoutChart()
        lgdStates.ShowFullLegendText = mZoomed
        ' The legend gets its preferred width but never more than half the panel; for example, at
        ' width 269 with a preferred 180 it gets 134, leaving the chart 131.
        Dim legendWidth = Math.Min(lgdStates.GetOptimumSize().Width, Width \ 2)
        ' Inset by 1 px for the fixed border and placed just below the caption.
        crtChart.Bounds = New Rectangle(1, CAPTION_HEIGHT + 1, Width - legendWidth - 4, Height - CAPTION_HEIGHT - 4)
        lgdStates.Bounds = New Rectangle(crtChart.Right + 1, CAPTION_HEIGHT + 1, legendWidth, Height - CAPTION_HEIGHT - 4)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, 0, 0, Width, CAPTION_HEIGHT)
        TextRenderer.DrawText(e.Graphics, SlaveName, Font, New Rectangle(4, 0, Width - 50, CAPTION_HEIGHT), SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        ' The last 44 px hold the caption buttons: the zoom glyph ("–" when zoomed, "+" otherwise)
        ' and "…" for edit, which OnMouseUp hit-tests.
        TextRenderer.DrawText(e.Graphics, If(mZoomed, "–", "+") & "  …", Font, New Rectangle(Width - 44, 0, 40, CAPTION_HEIGHT), SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Dragging starts only on the caption, to the left of the buttons.
        If e.Y < CAPTION_HEIGHT AndAlso e.Button = MouseButtons.Left AndAlso AllowDragMoving AndAlso e.X < Width - 44 Then RaiseEvent GripperMouseDown(Me, e)
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' Raised for any move with the left button held, anywhere on the panel itself, not only on
        ' the caption.
        If e.Button = MouseButtons.Left AndAlso AllowDragMoving Then RaiseEvent GripperMouseMove(Me, e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button = MouseButtons.Right Then
            RaiseEvent ShowContextMenu(Me, EventArgs.Empty)
        ElseIf e.Y < CAPTION_HEIGHT AndAlso e.X >= Width - 44 Then
            ' At width 269, x from 225 to 244 toggles zoom and x from 245 to 268 raises EditClick.
            If e.X < Width - 24 Then Zoomed = Not Zoomed Else RaiseEvent EditClick(Me, EventArgs.Empty)
        ElseIf AllowDragMoving Then
            ' Any left-button release outside the buttons ends a drag, including one below the
            ' caption.
            RaiseEvent GripperMouseUp(Me, e)
        End If
    End Sub
End Class
