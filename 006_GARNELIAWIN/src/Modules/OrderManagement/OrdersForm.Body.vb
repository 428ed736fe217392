Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO

Namespace Modules.OrderManagement

''' <summary>The order list: filters, the detail of the focused order, the series list and the context menu.</summary>
Partial Public Class OrdersForm

#Region "Load and close"
    ''' <summary>
    ''' Load fills the filter lists before the first reload; several handlers test mOrderStateNames
    ''' to know whether Load has already run.
    ''' </summary>
    Private Sub OrdersForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Configuration.LoadWindowPos(Me)
        PERFORMANCE_WEBSITE = Configuration.GetContactWebsiteURL()
        FilterAll = Translate._T("<Alle>")
        SlaveUnassignedFilter = Translate._T("<Nicht zugeordnet>")

        ' This list drives the state filter items, the state column text and the detail's state
        ' text. LoadOrderDetail looks the state up with First, so a focused order's state is
        ' expected to be one of these four.
        mOrderStateNames = New List(Of DTO.OrderStateName) From {
            New DTO.OrderStateName With {.OrderState = OrderState.Stopped, .Name = Translate._T("Gestoppt")},
            New DTO.OrderStateName With {.OrderState = OrderState.Suspended, .Name = Translate._T("Unterbrochen")},
            New DTO.OrderStateName With {.OrderState = OrderState.Working, .Name = Translate._T("Läuft")},
            New DTO.OrderStateName With {.OrderState = OrderState.Completed, .Name = Translate._T("Beendet")}}
        For Each stateName In mOrderStateNames
            ' Each item carries the state as an integer and starts checked, so by default every
            ' state passes and GetFilter sets no state filter at all.
            cboStateFilter.Properties.Items.Add(New CheckedListBoxItem(CInt(stateName.OrderState), stateName.Name, CheckState.Checked))
        Next

        Dim slaves = gService.GetAllSlavesConfig(DeviceTypeFilter.Slave).OrderBy(Function(s) s.Name).ToList()
        ' The two fixed strings come first, and GetFilter recognises them by comparing against
        ' these same strings; index 0, the "all" entry, starts with no slave filter.
        cboSlaveFilter.Properties.Items.Add(FilterAll)
        cboSlaveFilter.Properties.Items.Add(SlaveUnassignedFilter)
        cboSlaveFilter.Properties.Items.AddRange(slaves.Select(Function(s) New SlaveFilterEntry(s)).ToArray())
        cboSlaveFilter.SelectedIndex = 0
        ' The hint label appears only when no slave is configured; clicking it opens the contact
        ' website read above.
        lblCounterSlaveRequired.Visible = slaves.Count = 0

        ' The panel state is read from the user INI file, defaulting to False, which means
        ' collapsed; splOrderTemplate_SplitGroupPanelCollapsed writes it back.
        ShowOrderTemplates = INI.GetValue(Configuration.UserConfigPath, Translate._C("Orders"), Translate._C("ShowOrderTemplates"), False)
        splOrderTemplate.Collapsed = Not ShowOrderTemplates
        LoadOrderTemplates()

        ' The auto-refresh handler reloads through ReloadData, so the focused order survives each
        ' refresh; the action is removed again in FormClosed.
        FormAutoRefreshHandler1.RefreshAction = AddressOf ReloadData
        ' Called directly rather than through the timer so the initial filters are applied at
        ' once.
        tmrFilterReload_Tick(Me, EventArgs.Empty)
    End Sub

    Private Sub OrdersForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Detached before the window position is saved, so ReloadData is no longer the refresh
        ' action once the form is closed.
        FormAutoRefreshHandler1.RefreshAction = Nothing
        Configuration.SaveWindowPos(Me)
    End Sub
#End Region

#Region "List and detail"
    ''' <summary>Reads the orders again and keeps the focused one.</summary>
    Private Sub ReloadData()
        ' The Id is captured before reloading because row objects and handles change; it is
        ' Nothing when no order is focused.
        Dim focusedId = TryCast(viewOrders.GetFocusedRow(), XPO.Order)?.Id
        OrderSource.Reload()
        viewOrders.RefreshData()
        ' Every visible row is scanned and the one with the same Id is refocused. With focusedId
        ' Nothing the comparison yields Nothing, which counts as False, so no row matches; if the
        ' order was filtered out, the focus stays where the grid put it.
        For i = 0 To viewOrders.RowCount - 1
            If TryCast(viewOrders.GetRow(i), XPO.Order)?.Id = focusedId Then viewOrders.FocusedRowHandle = i
        Next
        ' The detail is reloaded explicitly, because the statistics can change even when the focus
        ' does not move.
        LoadOrderDetail()
    End Sub

    Private Sub LoadOrderTemplates()
        ' The cache is invalidated before the rows are rebuilt from freshly read templates.
        OrderTemplateRow.InvalidateSlaveCache()
        grdOrderTemplate.DataSource = gService.GetAllOrderTemplates().Select(AddressOf OrderTemplateRow.FromOrderTemplate).ToList()
    End Sub

    Private Function GetFilter() As OrderFilter
        ' An empty text box becomes the mask "*" so that field matches anything. Date bounds stay
        ' Nothing when none is picked.
        Dim filter As New OrderFilter With {
            .OrderNumberMask = If(txtOrderFilter.Text = "", "*", txtOrderFilter.Text),
            .OrderReferenceMask = If(txtReferenceFilter.Text = "", "*", txtReferenceFilter.Text),
            .OrderDescriptionMask = If(txtDescriptionFilter.Text = "", "*", txtDescriptionFilter.Text),
            .DateStart = CType(cboDateStart.EditValue, Date?), .DateEnd = CType(cboDateEnd.EditValue, Date?)}
        ' "Unassigned" sets FilterSlaveId but leaves SlaveId at its default, while a slave entry
        ' sets both; the "all" entry sets neither.
        If Equals(cboSlaveFilter.SelectedItem, SlaveUnassignedFilter) Then
            filter.FilterSlaveId = True
        ElseIf TypeOf cboSlaveFilter.SelectedItem Is SlaveFilterEntry Then
            filter.FilterSlaveId = True
            filter.SlaveId = DirectCast(cboSlaveFilter.SelectedItem, SlaveFilterEntry).SlaveInfo.Id
        End If
        ' FilterOrderState is set only when at least one state is unchecked. For example, with 3
        ' of 4 checked it gets those 3 states, with none checked an empty array, and with all 4
        ' checked it stays unset.
        Dim states = cboStateFilter.Properties.Items.Where(Function(i) i.CheckState = CheckState.Checked).Select(Function(i) CType(i.Value, OrderState)).ToArray()
        If states.Length < cboStateFilter.Properties.Items.Count Then filter.FilterOrderState = states
        Return filter
    End Function

    Private Function FormatTime(value As Date?) As String
        ' The "g" format gives the short date and short time in the current culture; a missing
        ' value gives empty text.
        Return If(value.HasValue, value.Value.ToString("g"), "")
    End Function

    Private Function FormatSpan(value As TimeSpan?) As String
        Return If(value.HasValue, Util.FormatTimeSpanForDisplay(value.Value), "")
    End Function

    ''' <summary>Texts, times, charts and gauges of the focused order.</summary>
    Private Sub LoadOrderDetail()
        Dim row = TryCast(viewOrders.GetFocusedRow(), XPO.Order)
        ' With no focused order, a blank statistic is built locally so every field clears without
        ' calling the service.
        Dim s As OrderStatistic = If(row Is Nothing, New OrderStatistic With {.Number = "", .Reference = "", .Description = "", .SlaveName = ""}, gService.GetOrderStatistic(row.Id))
        txtOrderNumber.Text = s.Number
        txtReference.Text = s.Reference
        txtDescription.Text = s.Description
        txtSlaveName.Text = s.SlaveName
        txtOrderState.Text = If(row Is Nothing, "", mOrderStateNames.First(Function(n) n.OrderState = s.State).Name)
        ' The running indicator shows only for a focused order in the Working state.
        picOrderState.Visible = row IsNot Nothing AndAlso s.State = OrderState.Working
        txtTargetBeginTime.Text = FormatTime(s.TargetBeginTime)
        txtTargetEndTime.Text = FormatTime(s.TargetEndTime)
        txtRealBeginTime.Text = FormatTime(s.RealBeginTime)
        txtRealEndTime.Text = FormatTime(s.RealEndTime)
        txtTargetSetupTime.Text = FormatSpan(s.TargetSetupTime)
        txtRealSetupTime.Text = FormatSpan(s.RealSetupTime)
        TargetNettoProductionTimeTextBox.Text = FormatSpan(s.TargetNetProductionTime)
        RealNettoProductionTimeTextBox.Text = FormatSpan(s.RealTotalNetProductionTime)
        TargetGrossProductionTimeTextBox.Text = FormatSpan(s.TargetGrossProductionTime)
        RealGrossProductionTimeTextBox.Text = FormatSpan(s.RealTotalGrossProductionTime)
        ' The factor is shown with as many decimals as its own value has, while the correction
        ' amount uses the order's amount decimals.
        txtFactor.Text = If(row Is Nothing, "", Util.FormatDecimals(s.Factor, Util.GetDecimalsCount(s.Factor)))
        txtCorrectionAmount.Text = If(row Is Nothing, "", Util.FormatDecimals(s.CorrectionAmount, s.AmountDecimals))

        ' The fulfillment chart has data only for a focused order with a positive target total.
        ' The bar is the real current amount and the line is the current target, both formatted
        ' with the amount decimals.
        SetChart(chartFulfillment, lblNoFulfillmentData, row IsNot Nothing AndAlso s.TargetTotalAmount > 0D, s.RealCurrentAmount, s.TargetCurrentAmount,
                 Translate._T("Ist: %1", Util.FormatDecimals(s.RealCurrentAmount, s.AmountDecimals)), Translate._T("Soll aktuell: %1", Util.FormatDecimals(s.TargetCurrentAmount, s.AmountDecimals)))
        ' The productivity chart has data only when the value is set. Its target line is fixed at
        ' 100 percent, and a missing value is drawn and labelled as 0.
        SetChart(chartProductivity, lblNoProductiveData, s.RealCurrentProductivity.HasValue, If(s.RealCurrentProductivity, 0D), 100D,
                 Translate._T("Ist: %1 %", Util.FormatDecimals(If(s.RealCurrentProductivity, 0D), 1)), Translate._T("Soll: 100 %"))
        ' The gauges take Single values; missing productivity shows as 0 here as well.
        ArcScaleComponent1.Value = CSng(s.RealTotalCompletition)
        ArcScaleComponent2.Value = CSng(If(s.RealCurrentProductivity, 0D))
        ' Refreshes the ribbon so its buttons follow the newly focused order; it is skipped while
        ' gfMain is Nothing.
        gfMain?.ReloadRibbonState()
    End Sub

    ''' <summary>One bar (the real value) against the constant line (the target), or the "no data" label.</summary>
    Private Sub SetChart(chart As ChartControl, noDataLabel As LabelControl, hasData As Boolean, real As Decimal, target As Decimal, realText As String, targetText As String)
        chart.Visible = hasData
        noDataLabel.Visible = Not hasData
        ' The single series is rebuilt with one point whose Tag carries its texts.
        ' chartProductivity_CustomDrawSeriesPoint reads that Tag to replace the label and legend.
        chart.Series(0).Points.Clear()
        chart.Series(0).Points.Add(New SeriesPoint(Translate._T("Ist"), CDbl(real)) With {.Tag = New ChartPointInfo With {.LabelText = realText, .LegendText = realText}})
        ' The target is the first constant line on the Y axis; a chart with no XY diagram or no
        ' constant line keeps only the bar.
        Dim line = TryCast(chart.Diagram, XYDiagram)?.AxisY.ConstantLines.FirstOrDefault()
        If line Is Nothing Then Return
        ' Serialized with the invariant culture so the separator is always a dot, for example 12.5
        ' and never 12,5, whatever the UI culture.
        line.AxisValueSerializable = CDbl(target).ToString(Globalization.CultureInfo.InvariantCulture)
        line.Name = targetText
    End Sub

    Private Sub viewOrders_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles viewOrders.FocusedRowChanged
        ' Marks orders as the list the ribbon acts on.
        mFocusList = OrderTypeEnum.Order
        ' The designer's sorting reads the rows before Load.
        If mOrderStateNames IsNot Nothing Then LoadOrderDetail()
    End Sub

    Private Sub viewOrders_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles viewOrders.CustomColumnDisplayText
        ' Maps the stored integer state to its translated name. An unknown value gets Nothing, and
        ' before Load the grid's own text is kept.
        If e.Column Is colState AndAlso mOrderStateNames IsNot Nothing Then e.DisplayText = mOrderStateNames.FirstOrDefault(Function(n) CInt(n.OrderState) = CInt(e.Value))?.Name
    End Sub

    Private Sub chartProductivity_CustomDrawSeriesPoint(sender As Object, e As CustomDrawSeriesPointEventArgs) Handles chartProductivity.CustomDrawSeriesPoint, chartFulfillment.CustomDrawSeriesPoint
        Dim info = TryCast(e.SeriesPoint.Tag, ChartPointInfo)
        ' Points without a ChartPointInfo tag keep the chart's default texts.
        If info Is Nothing Then Return
        e.LabelText = info.LabelText
        e.LegendText = info.LegendText
    End Sub
#End Region

#Region "Filter"
    Private Sub txtOrderFilter_EditValueChanged(sender As Object, e As EventArgs) Handles txtOrderFilter.EditValueChanged, txtReferenceFilter.EditValueChanged, txtDescriptionFilter.EditValueChanged
        ' Stopping and restarting resets the interval, so typing triggers a single reload once the
        ' interval passes after the last change.
        tmrFilterReload.Stop()
        tmrFilterReload.Start()
    End Sub

    Private Sub cboSlaveFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSlaveFilter.SelectedIndexChanged, cboStateFilter.EditValueChanged, cboDateStart.EditValueChanged, cboDateEnd.EditValueChanged
        ' Combo and date changes reload at once without the timer. They are ignored until Load has
        ' filled mOrderStateNames, so changes made while the designer sets up the controls cause
        ' no reload.
        If mOrderStateNames IsNot Nothing Then tmrFilterReload_Tick(sender, e)
    End Sub

    Private Sub btnResetDateFilter_Click(sender As Object, e As EventArgs) Handles btnResetDateFilter.Click
        ' Each cleared bound raises its own EditValueChanged, which reloads through
        ' cboSlaveFilter_SelectedIndexChanged.
        cboDateStart.EditValue = Nothing
        cboDateEnd.EditValue = Nothing
    End Sub

    Private Sub tmrFilterReload_Tick(sender As Object, e As EventArgs) Handles tmrFilterReload.Tick
        ' The timer is stopped first so one tick reloads once; Load and the filter handlers also
        ' call this directly.
        tmrFilterReload.Stop()
        ' The filter is turned into an XPO filter string fixed on the source, and ReloadData then
        ' re-reads the orders through it.
        OrderSource.FixedFilterString = gApp.BO.Order.GetXpoFilterString(GetFilter())
        ReloadData()
    End Sub
#End Region

#Region "Series orders"
    Private Sub viewOrderTemplate_GotFocus(sender As Object, e As EventArgs) Handles viewOrderTemplate.GotFocus, viewOrderTemplate.FocusedRowChanged
        ' Both getting focus and a row change on the template grid make series orders the list the
        ' ribbon works on.
        mFocusList = OrderTypeEnum.OrderTemplate
        gfMain.ReloadRibbonState()
    End Sub

    Private Sub viewOrders_GotFocus(sender As Object, e As EventArgs) Handles viewOrders.GotFocus
        mFocusList = OrderTypeEnum.Order
        gfMain.ReloadRibbonState()
    End Sub

    Private Sub viewOrderTemplate_DoubleClick(sender As Object, e As EventArgs) Handles viewOrderTemplate.DoubleClick, viewOrders.DoubleClick
        ' The sender decides which list is targeted before the checks run. Editing needs both the
        ' edit permission and CanEdit for the selected order or template.
        mFocusList = If(sender Is viewOrderTemplate, OrderTypeEnum.OrderTemplate, OrderTypeEnum.Order)
        If Configuration.UserPermission.CanEditOrder AndAlso CanEdit(GetSelectedOrder(), GetSelectedOrderTemplate()) Then RibbonEditPressed()
    End Sub

    ''' <summary>The schedule switch of a series order is saved at once; without the right to edit it is put back.</summary>
    Private Sub chkOrderTemplateEnabled_EditValueChanged(sender As Object, e As EventArgs) Handles chkOrderTemplateEnabled.EditValueChanged
        ' PostEditor commits the checkbox to the row first, so row.ScheduleEnabled holds the new
        ' value.
        viewOrderTemplate.PostEditor()
        Dim row = TryCast(viewOrderTemplate.GetFocusedRow(), OrderTemplateRow)
        If row Is Nothing Then Return
        If Configuration.UserPermission.CanEditOrder Then
            ' The stored template is loaded and only ScheduleEnabled is changed before saving, so
            ' no other field is taken from the grid row.
            Dim template = gService.GetOrderTemplateById(row.Id)
            template.ScheduleEnabled = row.ScheduleEnabled
            gService.SaveOrderTemplate(template, False)
        End If
        ' Reloading in both cases rebuilds the rows from stored templates, so without the
        ' permission the checkbox returns to its saved value.
        LoadOrderTemplates()
    End Sub

    Private Sub splOrderTemplate_SplitGroupPanelCollapsed(sender As Object, e As SplitGroupPanelCollapsedEventArgs) Handles splOrderTemplate.SplitGroupPanelCollapsed
        ShowOrderTemplates = Not e.Collapsed
        INI.SetValue(Configuration.UserConfigPath, Translate._C("Orders"), Translate._C("ShowOrderTemplates"), ShowOrderTemplates)
        ' Once the panel is hidden, the ribbon falls back to acting on orders instead of the
        ' hidden series list.
        If Not ShowOrderTemplates Then mFocusList = OrderTypeEnum.Order
        gfMain.ReloadRibbonState()
    End Sub
#End Region

#Region "Context menu"
    ''' <summary>The menu on an order row, enabled by the same rules as the ribbon.</summary>
    Private Sub viewOrders_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles viewOrders.PopupMenuShowing
        ' Nothing is shown outside a row; on a row, that row is focused first so GetSelectedOrder
        ' and the ribbon see it.
        If Not e.HitInfo.InRow Then Return
        viewOrders.FocusedRowHandle = e.HitInfo.RowHandle
        mFocusList = OrderTypeEnum.Order
        Dim order = GetSelectedOrder()
        ' The two stop entries split by state: "stop waiting" is offered for an order that is not
        ' Working, and plain stop for a Working one. Both run RibbonStopPressed.
        mnuCtxStopWaitOrder.Enabled = CanStop(order) AndAlso Configuration.UserPermission.CanStopOrder AndAlso order.OrderState <> OrderState.Working
        mnuCtxStartOrder.Enabled = CanStart(order) AndAlso Configuration.UserPermission.CanStartOrder
        mnuCtxStopOrder.Enabled = CanStop(order) AndAlso Configuration.UserPermission.CanStopOrder AndAlso order.OrderState = OrderState.Working
        ' The wait-for-start entries are enabled by the Can functions alone, with no separate
        ' permission check here. Checked shows the wait mode currently set.
        mnuCtxStartWithCounter.Enabled = CanWaitForStartOnCounter(order)
        mnuCtxStartWithCounter.Checked = IsWaitForStartOnCounter(order)
        mnuCtxStartWithState.Enabled = CanWaitForStartOnOrderSignal(order)
        mnuCtxStartWithState.Checked = IsWaitForStartOnSignal(order)
        ' Edit and delete pass Nothing as the template because this menu belongs to the order
        ' grid; copy needs only the add permission.
        mnuCtxEditOrder.Enabled = CanEdit(order, Nothing) AndAlso Configuration.UserPermission.CanEditOrder
        mnuCtxCopyOrder.Enabled = Configuration.UserPermission.CanAddOrder
        mnuCtxDeleteOrder.Enabled = CanDelete(order, Nothing) AndAlso Configuration.UserPermission.CanDeleteOrder
        ' e.Point is relative to the grid and is converted to screen coordinates for the popup.
        OrderPopupMenu.ShowPopup(grdOverview.PointToScreen(e.Point))
    End Sub

    Private Sub mnuCtxEditOrder_ItemClick(sender As Object, e As ItemClickEventArgs) Handles mnuCtxEditOrder.ItemClick
        RibbonEditPressed()
    End Sub

    Private Sub mnuCtxCopyOrder_ItemClick(sender As Object, e As ItemClickEventArgs) Handles mnuCtxCopyOrder.ItemClick
        Dim order = GetSelectedOrder()
        ' Copying opens the editor in CopyOrder mode with the source order's Id; nothing happens
        ' when no order is selected.
        If order IsNot Nothing Then EditOrder(New EditOrderOptions With {.Mode = EditMode.CopyOrder, .OrderId = order.Id})
    End Sub

    Private Sub mnuCtxDeleteOrder_ItemClick(sender As Object, e As ItemClickEventArgs) Handles mnuCtxDeleteOrder.ItemClick
        RibbonDeletePressed()
    End Sub

    Private Sub mnuCtxStartOrder_ItemClick(sender As Object, e As ItemClickEventArgs) Handles mnuCtxStartOrder.ItemClick
        RibbonStartPressed()
    End Sub

    Private Sub mnuCtxStartWithCounter_ItemClick(sender As Object, e As ItemClickEventArgs) Handles mnuCtxStartWithCounter.ItemClick
        RibbonStartOnCounterPressed()
    End Sub

    Private Sub mnuCtxStartWithState_ItemClick(sender As Object, e As ItemClickEventArgs) Handles mnuCtxStartWithState.ItemClick
        RibbonStartOnOrderSignalPressed()
    End Sub

    Private Sub mnuCtxStopOrder_ItemClick(sender As Object, e As ItemClickEventArgs) Handles mnuCtxStopOrder.ItemClick, mnuCtxStopWaitOrder.ItemClick
        RibbonStopPressed()
    End Sub

#End Region

#Region "Switch view"
    Private Sub btnSwitchView_Click(sender As Object, e As EventArgs) Handles btnSwitchView.Click
        ' The menu opens just under the button, at x 0 and y equal to the button height.
        mnuSwitchView.Show(btnSwitchView, 0, btnSwitchView.Height)
    End Sub

    ''' <summary>Productivity of the order's slave over the order's time span.</summary>
    Private Sub mnuSwichToProductivity_Click(sender As Object, e As EventArgs) Handles mnuSwichToProductivity.Click
        Dim order = TryCast(viewOrders.GetFocusedRow(), XPO.Order)
        ' Both views need a real begin time, so an order that has never started opens nothing.
        If order Is Nothing OrElse Not order.RealBeginTime.HasValue Then Return
        Dim view = gService.GetViewWithSlaves(New List(Of Integer) From {order.SlaveId}, Nothing)
        ' For a running order the span ends now. If no view contains the order's slave, view id 0
        ' is passed.
        gfMain.ShowProductivenessView(If(view Is Nothing, 0, view.Id), CStr(-1), order.RealBeginTime, If(order.RealEndTime, Now), False)
    End Sub

    Private Sub mnuSwitchToRuntime_Click(sender As Object, e As EventArgs) Handles mnuSwitchToRuntime.Click
        Dim order = TryCast(viewOrders.GetFocusedRow(), XPO.Order)
        If order Is Nothing OrElse Not order.RealBeginTime.HasValue Then Return
        ' The slave id is passed as a string, and a running order's span ends now.
        gfMain.ShowSlaveRuntime(CStr(order.SlaveId), True, False, order.RealBeginTime, If(order.RealEndTime, Now))
    End Sub

    Private Sub lblCounterSlaveRequired_Click(sender As Object, e As EventArgs) Handles lblCounterSlaveRequired.Click
        ' Opens the contact URL read in Load with the system's default handler.
        Process.Start(PERFORMANCE_WEBSITE)
    End Sub
#End Region

End Class

End Namespace
