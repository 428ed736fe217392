' A movable, zoomable dashboard panel that shows total active time either per state or split into
' productive, unproductive and undefined time. It draws the results as a DevExpress chart beside a
' custom legend. AssignInfo fills the chart and legend from a TotalProductivityPanelInfo, and
' ClearData empties them. Both end in SetDialogState, which resizes the panel and its children and
' chooses whether the chart, a reload prompt or a no-data label is visible. Mouse input on the
' caption is passed on as gripper events, so the host can drag the panel, and right clicks on the
' panel or its children raise ShowContextMenu.
Imports DevExpress.XtraCharts

Public Class TotalProductivePanel

    ''' <summary>
    ''' Maximum legend rows when the panel is not zoomed. SetDialogState switches between this value
    ''' and MAX_LEGENDROWS_LARGE.
    ''' </summary>
    Private Const MAX_LEGENDROWS_SMALL As Integer = 5
    Private Const MAX_LEGENDROWS_LARGE As Integer = 14
    ''' <summary>
    ''' Legend entry limit in state mode. With more states than this, the top MAX_LEGENDENTRIES - 1
    ''' are listed and the rest are merged into one "others" entry. SetDialogState also subtracts
    ''' this value, in pixels, from the chart width.
    ''' </summary>
    Private Const MAX_LEGENDENTRIES As Integer = 10
    Private msSlaveName As String
    Private mbAllowZooming As Boolean = True
    Private mbIgnoreNotEvaluated As Boolean = False
    Private mbAllowDragMoving As Boolean = True
    Private mbShowPercentage As Boolean = False
    Private mbShowProductivity As Boolean
    ''' <summary>
    ''' True only between a left MouseDown on the caption and the next MouseUp. While it is true,
    ''' caption moves are forwarded as GripperMouseMove and a right-button release is not treated as
    ''' a context-menu click.
    ''' </summary>
    Private mbMovingControl As Boolean = False
    Private mbPositionCalculated As Boolean
    Private mbZoomed As Boolean = False
    Private mbIsTotalProductivityChart As Boolean = False
    ''' <summary>
    ''' Label and colour of the merged legend entry that AssignInfoStates adds for states beyond the
    ''' entry limit.
    ''' </summary>
    Private msOthersText As String = Translate._T("Sonstige")
    Private mcOthersColor As Color = Color.White
    ''' <summary>
    ''' Flags from the last AssignInfo or ClearData. GetDialogStateInfo reads them to decide what
    ''' the panel shows.
    ''' </summary>
    Private mDataInfo As DataInfo = New DataInfo
    Private mDataService As IProductivenessChartDataService
    Private mConfigurationService As ProductivenessChartConfigurationService
    Private mChartType As ProductivenessFormChartType

    Public Event GripperMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event GripperMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event GripperMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event ShowContextMenu(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event EditClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ZoomChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DisplayStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Property AllowDragMoving As Boolean
        Get
            Return mbAllowDragMoving
        End Get
        Set(ByVal Value As Boolean)
            mbAllowDragMoving = Value
        End Set
    End Property

    Public Property ChartType As ProductivenessFormChartType
        Get
            Return mChartType
        End Get
        Set(value As ProductivenessFormChartType)
            mChartType = value
        End Set
    End Property

    Public Property ShowProductivity As Boolean
        Get
            Return mbShowProductivity
        End Get
        Set(ByVal Value As Boolean)
            ' Clears only when the mode really changes, because existing data was built for the
            ' other mode and must be reloaded.
            If mbShowProductivity <> Value Then
                mbShowProductivity = Value
                ClearData(False)
            End If
        End Set
    End Property

    Public Property AllowZooming As Boolean
        Get
            Return mbAllowZooming
        End Get
        Set(ByVal Value As Boolean)
            If mbAllowZooming <> Value Then
                mbAllowZooming = Value
                SetDialogState()
            End If
        End Set
    End Property

    Public Property PositionCalculated As Boolean
        Get
            Return mbPositionCalculated
        End Get
        Set(ByVal Value As Boolean)
            mbPositionCalculated = Value
        End Set
    End Property

    Public Property ShowPercentage As Boolean
        Set(ByVal Value As Boolean)
            ' Clears on every set, even when the value is the same, because legend texts already
            ' built with the old format stay in place until AssignInfo runs again.
            mbShowPercentage = Value
            ClearData(False)
        End Set
        Get
            Return mbShowPercentage
        End Get
    End Property

    Public Property IgnoreNotEvaluated As Boolean
        Set(ByVal Value As Boolean)
            mbIgnoreNotEvaluated = Value
            ClearData(False)
        End Set
        Get
            Return mbIgnoreNotEvaluated
        End Get
    End Property

    Public Property SlaveName As String
        Set(ByVal Value As String)
            msSlaveName = Value
            ' Only the caption strip is repainted, since picCaption_Paint draws this name.
            picCaption.Invalidate()
        End Set
        Get
            Return msSlaveName
        End Get
    End Property

    Public Property IsTotalProductivityChart As Boolean
        Get
            Return mbIsTotalProductivityChart
        End Get
        Set(value As Boolean)
            If mbIsTotalProductivityChart <> value Then
                mbIsTotalProductivityChart = value
                SetDialogState()
            End If
        End Set
    End Property

    Private Sub ProductivePanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Uses the same prompt text that ClearData(False) puts into the empty chart text.
        lblPleaseReload.Text = Translate._T("Bitte aktualisieren")
        SetDialogState()
    End Sub

    ''' <summary>
    ''' Snapshot of the values SetDialogState needs for its layout, built fresh by
    ''' GetDialogStateInfo on each call.
    ''' </summary>
    Private Class DialogStateInfo
        Public Property Zoomed As Boolean = False
        Public Property PanelContent As PanelContentEnum
        Public Property AllowZooming As Boolean = False
        Public Property OverlapWarningVisible As Boolean = False
    End Class

    Private Enum PanelContentEnum
        OnlyStateValues
        OnlyStateNoData
        ReloadData
    End Enum

    ''' <summary>
    ''' DataAssigned picks the reload prompt. IsStatesChartEmpty picks the no-data label. The other
    ''' two flags come from the assigned info and affect the empty-chart text and the "no states
    ''' configured" label.
    ''' </summary>
    Private Class DataInfo
        Public Property DataAssigned As Boolean = False
        Public Property IsStatesChartEmpty As Boolean = False
        Public Property AllProductiveStatesIgnored As Boolean = False
        Public Property AllProductiveStatesUndefined As Boolean = False
    End Class

    Private Sub ProductivePanel_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Using P As New Pen(Color.DarkGray)
            ' Width - 1 and Height - 1 keep the outline inside the control, because GDI+
            ' DrawRectangle covers one pixel more than the given width and height.
            e.Graphics.DrawRectangle(P, 0, 0, Width - 1, Height - 1)
        End Using
    End Sub

    Public Sub New()
        InitializeComponent()
        mDataService = New ProductivenessChartDataService
        mConfigurationService = New ProductivenessChartConfigurationService

        ' Double-buffered user painting lets the border and caption painting draw off-screen
        ' before display.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)

        Translate.TranslateProperty(lblInfoNoStatesConfigured.Text)
        Translate.TranslateProperty(lblNoData.Text)
        ' Starts blank. ClearData later sets this text to the loading or reload prompt.
        ChartControl.EmptyChartText.Text = ""
        ChartControl.EmptyChartText.Font = lblPleaseReload.Font
        ChartControl.Legend.Visibility = DevExpress.Utils.DefaultBoolean.True
        ChartControl.BorderOptions.Visibility = DevExpress.Utils.DefaultBoolean.True
        ChartControl.ToolTipEnabled = DevExpress.Utils.DefaultBoolean.True
        ChartControl.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.True

        crtStatesLegend.LegendTitleVisible = False

        picZoom.TabStop = False
        picZoom.BringToFront()
        TabStop = False
    End Sub

    Private Sub picCaption_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCaption.Paint
        Dim B As System.Drawing.Brush
        Dim F As System.Drawing.Font
        Dim colGradient As System.Drawing.Color

        ' The brush and font are created on each paint and disposed at the end of the handler.
        colGradient = System.Drawing.Color.FromArgb(255, 129, 130, 134)
        B = New SolidBrush(colGradient)
        F = New Font(Font, FontStyle.Bold)

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.DrawString(msSlaveName, F, B, 3, 2)
        B.Dispose()
        F.Dispose()
    End Sub

    Private Sub picCaption_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCaption.MouseDown
        ' When dragging is disabled, no gripper events are raised, and mbMovingControl stays False
        ' so later moves and releases are ignored.
        If mbAllowDragMoving = False Then Exit Sub

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            mbMovingControl = True
            RaiseEvent GripperMouseDown(Me, e)
        End If
    End Sub

    Private Sub picCaption_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCaption.MouseMove
        If mbMovingControl = True Then
            RaiseEvent GripperMouseMove(Me, e)
        End If
    End Sub

    Private Sub picCaption_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCaption.MouseUp
        If mbMovingControl = True Then
            RaiseEvent GripperMouseUp(Me, e)
            mbMovingControl = False
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then
            RaiseEvent ShowContextMenu(Me, System.EventArgs.Empty)
        End If
    End Sub

    Public Sub ClearData(ByVal bForRefresh As Boolean)
        ' When all productive states are not evaluated, no prompt is shown in the empty chart.
        ' Otherwise the text tells the user whether a load is in progress (bForRefresh) or a
        ' manual refresh is needed.
        If mDataInfo.AllProductiveStatesIgnored Then
            ChartControl.EmptyChartText.Text = ""
        Else
            If bForRefresh = True Then
                ChartControl.EmptyChartText.Text = Translate._T("Wird geladen...")
            Else
                ChartControl.EmptyChartText.Text = Translate._T("Bitte aktualisieren")
            End If
        End If

        ChartControl.DataSource = Nothing
        ChartControl.Series.Clear()

        ' Resetting DataAssigned makes SetDialogState show the reload label and hide the chart and
        ' legend.
        mDataInfo.DataAssigned = False
        SetDialogState()
    End Sub

    Public Sub AssignInfo(info As DB.DTO.TotalProductivityPanelInfo)
        If info Is Nothing Then
            Throw New ArgumentNullException(NameOf(info))
        End If

        ' These flags are stored before the mode-specific method runs, so that the SetDialogState
        ' call below sees them.
        mDataInfo.AllProductiveStatesIgnored = info.IsProductivityStateNotEvaluate
        mDataInfo.AllProductiveStatesUndefined = info.IsNoProductiveStateConfigured
        If mbShowProductivity Then
            AssignInfoProductivity(info)
        Else
            AssignInfoStates(info)
        End If
        ' DataAssigned is set only after the chart is configured. If AssignInfoStates or
        ' AssignInfoProductivity throws, the panel stays in the reload state.
        mDataInfo.DataAssigned = True
        SetDialogState()
        ' Refresh repaints at once, not on the next idle paint.
        Refresh()
    End Sub

    Public Sub AssignInfoStates(info As DB.DTO.TotalProductivityPanelInfo)
        Dim series As IEnumerable(Of ProductivenessSeries)
        Dim infoStates As List(Of DB.DTO.TotalProductivityPanelTierInfo)
        Dim nTotalTime As Double = 0
        Dim bOthers As Boolean = False

        If info Is Nothing Then
            Throw New ArgumentNullException(NameOf(info))
        End If

        crtStatesLegend.ClearLegendItems()

        ' DefaultIfEmpty makes the sum 0 for an empty state list, which later marks the chart as
        ' empty.
        nTotalTime = info.States.Select(Function(qItem) qItem.ActiveTime).DefaultIfEmpty().Sum()
        ' Sorted by active time, longest first, with the name breaking ties. Example: 12 states
        ' give the top 9 in the legend, and the other 3 are summed into the "others" entry.
        If info.States.Count <= MAX_LEGENDENTRIES Then
            infoStates = info.States _
                .OrderByDescending(Function(qItem) qItem.ActiveTime) _
                .ThenBy(Function(qItem) qItem.Name) _
                .ToList()
        Else
            infoStates = info.States _
                .OrderByDescending(Function(qItem) qItem.ActiveTime) _
                .ThenBy(Function(qItem) qItem.Name) _
            .Take(MAX_LEGENDENTRIES - 1) _
                .ToList
            bOthers = True
        End If

        ' The series for the chart come from the data service, while the legend entries are built
        ' here from the sorted states.
        series = mDataService.GetTotalSeries(info, New ChartDataServiceOptions(False, False, MAX_LEGENDENTRIES))
        For Each infoState In infoStates
            ' The short text holds only the time or percentage. The full text is "name (value)"
            ' and is shown when zoomed, through ShowFullLegendText.
            Dim sText As String = GetLegendItemText(infoState.Name, infoState.ActiveTime, infoState.ActiveTimePercentage, True)
            Dim sFullText As String = GetLegendItemText(infoState.Name, infoState.ActiveTime, infoState.ActiveTimePercentage, False)
            crtStatesLegend.AddLegendItem(sText, sFullText, infoState.Color, infoState.Blink, False)
        Next

        If bOthers Then
            ' Hidden time is the total minus the listed states. Example: total 1000 s with 900 s
            ' listed gives 100 s, shown as 10.0 %.
            Dim nHideTime As Double = nTotalTime - (infoStates.Select(Function(qItem) qItem.ActiveTime).DefaultIfEmpty().Sum())
            Dim nHidePercentage As Double = (nHideTime / nTotalTime) * 100
            Dim sText As String = GetLegendItemText(msOthersText, nHideTime, nHidePercentage, True)
            Dim sFullText As String = GetLegendItemText(msOthersText, nHideTime, nHidePercentage, False)
            crtStatesLegend.AddLegendItem(sText, sFullText, mcOthersColor, False, False)
        End If

        ' A zero total time puts the panel in the no-data state instead of drawing an empty chart.
        mDataInfo.IsStatesChartEmpty = (nTotalTime = 0)
        ConfigureChart(series)
    End Sub

    Public Sub AssignInfoProductivity(info As DB.DTO.TotalProductivityPanelInfo)
        If info Is Nothing Then
            Throw New ArgumentNullException(NameOf(info))
        End If

        crtStatesLegend.ClearLegendItems()

        ' In productivity mode the legend always has three fixed entries: productive, unproductive
        ' and undefined, each with its own name, time, percentage and colour from the info.
        Dim series As IEnumerable(Of ProductivenessSeries) = mDataService.GetTotalSeries(info, New ChartDataServiceOptions(True, False, Nothing))

        Dim sText As String = GetLegendItemText(info.ProductiveName, info.TotalProductiveTime, info.TotalProductivePercentage, True)
        Dim sFullText As String = GetLegendItemText(info.ProductiveName, info.TotalProductiveTime, info.TotalProductivePercentage, False)
        crtStatesLegend.AddLegendItem(sText, sFullText, info.ColorProductive, False, True)

        sText = GetLegendItemText(info.UnproductiveName, info.TotalUnproductiveTime, info.TotalUnproductivePercentage, True)
        sFullText = GetLegendItemText(info.UnproductiveName, info.TotalUnproductiveTime, info.TotalUnproductivePercentage, False)
        crtStatesLegend.AddLegendItem(sText, sFullText, info.ColorUnproductive, False, True)

        sText = GetLegendItemText(info.UndefinedName, info.TotalUndefinedTime, info.TotalUndefinedPercentage, True)
        sFullText = GetLegendItemText(info.UndefinedName, info.TotalUndefinedTime, info.TotalUndefinedPercentage, False)
        crtStatesLegend.AddLegendItem(sText, sFullText, info.ColorUndefined, False, True)

        ' Here emptiness is taken from "no productive state configured", not from the total time.
        mDataInfo.IsStatesChartEmpty = info.IsNoProductiveStateConfigured
        ConfigureChart(series)
    End Sub

    Private Sub ConfigureChart(series As IEnumerable(Of ProductivenessSeries))
        Try
            ' Layout is suspended while the configuration service rebuilds the chart. Finally
            ' makes sure it resumes even if Configure throws.
            SuspendLayout()
            mConfigurationService.Configure(ChartControl, series, mChartType, Nothing)
        Finally
            ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Formats seconds as H:MM, or as a percentage with one decimal when ShowPercentage is set.
    ''' Example: 7170 s gives 1 hour, 3570 s remaining, and CInt(59.5) rounds to 60 minutes. The
    ''' rollover below turns that into "2:00". 3689 s gives "1:01".
    ''' </summary>
    Private Function GetLegendItemText(sName As String, nActiveTime As Integer, nTotalPercentage As Double, bFullName As Boolean) As String
        Dim nMinute As Int32
        Dim nHours As Int32

        nHours = CInt(nActiveTime \ 3600)
        nActiveTime = nActiveTime - (nHours * 60 * 60)
        nMinute = CInt(nActiveTime / 60)
        If nMinute = 60 Then
            nMinute = 0
            nHours += 1
        End If

        Dim sShortName As String
        If mbShowPercentage = True Then
            sShortName = nTotalPercentage.ToString(Translate._C("0.0")) & Translate._C("%")
        Else
            sShortName = nHours.ToString(Translate._C("n0")) & ":" & nMinute.ToString(Translate._C("00"))
        End If

        ' The full form is "name (value)". The short form is the value alone.
        Dim sFullName As String = Translate._T("%1 (%2)", sName, sShortName)

        Return If(bFullName, sFullName, sShortName)
    End Function

    Private Sub HandleMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Any mouse button brings the panel to the front. Only the right button also raises
        ' ShowContextMenu, here passing the mouse arguments.
        BringToFront()

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            RaiseEvent ShowContextMenu(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' SetDialogState resizes the panel before ZoomChanged is raised, so handlers already see the
    ''' new size.
    ''' </summary>
    Private Sub SwitchZoom()
        mbZoomed = Not mbZoomed
        SetDialogState()
        RaiseEvent ZoomChanged(Me, EventArgs.Empty)
        Invalidate()
    End Sub

    Private Sub picZoom_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picZoom.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            SwitchZoom()
            BringToFront()
        End If
    End Sub

    Public Property Zoomed As Boolean
        Set(ByVal Value As Boolean)
            ' Switches only on a real change, so ZoomChanged is raised once for each actual
            ' change.
            If mbZoomed <> Value Then
                SwitchZoom()
            End If
        End Set
        Get
            Zoomed = mbZoomed
        End Get
    End Property

    ''' <summary>
    ''' Content priority: no data assigned means the reload prompt, assigned but empty means the
    ''' no-data label, otherwise chart and legend.
    ''' </summary>
    Private Function GetDialogStateInfo() As DialogStateInfo
        Dim result As New DialogStateInfo
        result.Zoomed = mbZoomed

        If Not mDataInfo.DataAssigned Then
            result.PanelContent = PanelContentEnum.ReloadData
        ElseIf mDataInfo.IsStatesChartEmpty Then
            result.PanelContent = PanelContentEnum.OnlyStateNoData
        Else
            result.PanelContent = PanelContentEnum.OnlyStateValues
        End If

        result.AllowZooming = mbAllowZooming
        Return result
    End Function

    Private Sub SetDialogState()
        Dim state As DialogStateInfo = GetDialogStateInfo()

        If state.Zoomed Then
            ' Zoomed and normal sizes pass through the DPI helper, and the caption image is
            ' swapped to match the width.
            Size = UtilOld.DpiXY(Me, New Size(430, 250), 6, 14)
            picCaption.Image = UIImageCache.Instance.CONTROL_CAPTION_430
        Else
            Size = UtilOld.DpiXY(Me, New Size(269, 125), 6, 14)
            picCaption.Image = UIImageCache.Instance.CONTROL_CAPTION
        End If

        UtilOld.DpiImageStretch(Me, picCaption, 6, 14)
        ' Zoomed panels show the full "name (value)" legend texts and allow more rows.
        crtStatesLegend.ShowFullLegendText = state.Zoomed
        If state.Zoomed Then
            crtStatesLegend.MaxRowCount = MAX_LEGENDROWS_LARGE
        Else
            crtStatesLegend.MaxRowCount = MAX_LEGENDROWS_SMALL
        End If

        ' Both labels fill the client area below the caption, leaving a one-pixel border on each
        ' side.
        lblNoData.Left = 1
        lblNoData.Top = picCaption.Height
        lblNoData.Width = ClientRectangle.Width - 2
        lblNoData.Height = ClientRectangle.Height - picCaption.Height - 2

        lblPleaseReload.Left = 1
        lblPleaseReload.Top = picCaption.Height
        lblPleaseReload.Width = ClientRectangle.Width - 2
        lblPleaseReload.Height = ClientRectangle.Height - 1 - picCaption.Height

        ' The legend's preferred size sets the split: the chart takes the client width minus this
        ' width minus MAX_LEGENDENTRIES, and the legend starts at the chart's right edge.
        Dim optimumSize As Size = crtStatesLegend.GetOptimumSize()

        ChartControl.Left = 1
        ChartControl.Top = picCaption.Height
        ' Space is kept below the chart for the zoom icon.
        ChartControl.Height = ClientRectangle.Height - 1 - picCaption.Height - (picZoom.Height + 2)
        ChartControl.Width = ClientRectangle.Width - optimumSize.Width - MAX_LEGENDENTRIES

        crtStatesLegend.Left = ChartControl.Right
        crtStatesLegend.Top = ChartControl.Top + 2
        ' The legend is clamped so that it never extends past the client area, even when its
        ' optimum size is larger.
        crtStatesLegend.Width = Math.Min(optimumSize.Width, ClientRectangle.Width - ChartControl.Width)
        crtStatesLegend.Height = Math.Min(optimumSize.Height, ClientRectangle.Height - 1 - picCaption.Height - 2)

        ' The "no states configured" label is laid out only when no productive state is defined.
        ' In the total-chart case only its height and text change, so its Left and Top stay as
        ' they are.
        If mDataInfo.AllProductiveStatesUndefined Then
            If mbIsTotalProductivityChart = True Then
                lblInfoNoStatesConfigured.Height = ClientRectangle.Height - lblInfoNoStatesConfigured.Top - 2
                lblInfoNoStatesConfigured.Text = Translate._T("Konfigurieren Sie bitte die produktiven Zustände" & vbCrLf & "der angezeigten %slaves%.")
            Else
                lblInfoNoStatesConfigured.Left = 1
                lblInfoNoStatesConfigured.Top = picCaption.Height
                lblInfoNoStatesConfigured.Width = ClientRectangle.Width - 2
                lblInfoNoStatesConfigured.Height = ClientRectangle.Height / 2
                lblInfoNoStatesConfigured.Text = Translate._T("Klicken Sie auf das Symbol um produktive Zustände festzulegen.")
            End If
        End If

        ' Exactly one content group is visible: chart with legend, reload prompt, or no-data
        ' label. The zoom icon follows AllowZooming on its own.
        ChartControl.Visible = state.PanelContent = PanelContentEnum.OnlyStateValues
        crtStatesLegend.Visible = state.PanelContent = PanelContentEnum.OnlyStateValues
        lblPleaseReload.Visible = state.PanelContent = PanelContentEnum.ReloadData
        lblNoData.Visible = state.PanelContent = PanelContentEnum.OnlyStateNoData
        picZoom.Visible = state.AllowZooming
    End Sub

    ''' <summary>
    ''' The legend, the panel background, the no-data label and the chart all route mouse-down
    ''' through HandleMouseDown, so each of them can bring the panel to the front and open the
    ''' context menu.
    ''' </summary>
    Private Sub crtStatesLegend_MouseDown(sender As Object, e As MouseEventArgs) Handles crtStatesLegend.MouseDown
        HandleMouseDown(e)
    End Sub

    Private Sub ProductivePanel_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        HandleMouseDown(e)
    End Sub

    Private Sub lblNoData_MouseDown(sender As Object, e As MouseEventArgs) Handles lblNoData.MouseDown
        HandleMouseDown(e)
    End Sub

    Private Sub crtProductive_MouseDown(sender As Object, e As MouseEventArgs)
        HandleMouseDown(e)
    End Sub

    Private Sub ChartControl_MouseDown(sender As Object, e As MouseEventArgs) Handles ChartControl.MouseDown
        HandleMouseDown(e)
    End Sub

End Class
