Imports GARNELIA.WIN.DTO

Namespace Modules.OrderManagement

''' <summary>
''' What the main window's order ribbon asks of the order list: the focused order (or series order),
''' what may be done with it, and the ribbon's commands on it.
''' </summary>
Partial Public Class OrdersForm

    Friend WithEvents FormAutoRefreshHandler1 As FormAutoRefreshHandler

    Public Property ShowOrderTemplates As Boolean

    ''' <summary>
    ''' Returns Nothing unless an order row is focused and mFocusList says the order list has the
    ''' focus. Otherwise it fetches the order by its Id from gService, so callers get the stored
    ''' state rather than the grid row.
    ''' </summary>
    Public Function GetSelectedOrder() As OrderProperties
        Dim row = TryCast(viewOrders.GetFocusedRow(), XPO.Order)
        Return If(row Is Nothing OrElse mFocusList <> OrderTypeEnum.Order, Nothing, gService.GetOrderById(row.Id))
    End Function

    ''' <summary>
    ''' Same rule for the series list: a series order is returned only while mFocusList is
    ''' OrderTemplate. At most one of GetSelectedOrder and this function is non-Nothing at any time.
    ''' </summary>
    Public Function GetSelectedOrderTemplate() As OrderTemplateProperties
        Dim row = TryCast(viewOrderTemplate.GetFocusedRow(), OrderTemplateRow)
        Return If(row Is Nothing OrElse mFocusList <> OrderTypeEnum.OrderTemplate, Nothing, gService.GetOrderTemplateById(row.Id))
    End Function

    ''' <summary>
    ''' An order can start only when it is assigned to a slave and is stopped or suspended. Working,
    ''' completed or any other state gives False, and so does Nothing.
    ''' </summary>
    Public Function CanStart(order As OrderProperties) As Boolean
        Return order IsNot Nothing AndAlso order.SlaveId.HasValue AndAlso (order.OrderState = OrderState.Stopped OrElse order.OrderState = OrderState.Suspended)
    End Function

    ''' <summary>
    ''' True for a working order, and also for one waiting for a start trigger (WaitMode not None).
    ''' In the waiting case RibbonStopPressed ends the wait instead of stopping the order.
    ''' </summary>
    Public Function CanStop(order As OrderProperties) As Boolean
        Return order IsNot Nothing AndAlso (order.OrderState = OrderState.Working OrElse order.WaitMode <> OrderWaitForStartMode.None)
    End Function

    ''' <summary>
    ''' A focused series order can always be edited; a single order can be edited only while it is
    ''' not completed. With both arguments Nothing the result is False.
    ''' </summary>
    Public Function CanEdit(order As OrderProperties, template As OrderTemplateProperties) As Boolean
        Return template IsNot Nothing OrElse (order IsNot Nothing AndAlso order.OrderState <> OrderState.Completed)
    End Function

    ''' <summary>
    ''' A series order can always be deleted; a single order only while it is not working.
    ''' </summary>
    Public Function CanDelete(order As OrderProperties, template As OrderTemplateProperties) As Boolean
        Return template IsNot Nothing OrElse (order IsNot Nothing AndAlso order.OrderState <> OrderState.Working)
    End Function

    ''' <summary>
    ''' Matches the branch taken in RibbonStopPressed. A waiting order that is not working gets the
    ''' end-wait caption; everything else, including Nothing, gets the end-order caption.
    ''' </summary>
    Public Function GetStopText(order As OrderProperties) As String
        Return If(order IsNot Nothing AndAlso order.OrderState <> OrderState.Working AndAlso order.WaitMode <> OrderWaitForStartMode.None, Translate._T("Warten beenden"), Translate._T("Auftrag beenden"))
    End Function

    ''' <summary>
    ''' These two checks drive the checked state of the wait buttons. The start-on handlers also use
    ''' them to toggle a wait back to None.
    ''' </summary>
    Public Function IsWaitForStartOnCounter(order As OrderProperties) As Boolean
        Return order IsNot Nothing AndAlso order.WaitMode = OrderWaitForStartMode.Counter
    End Function

    Public Function IsWaitForStartOnSignal(order As OrderProperties) As Boolean
        Return order IsNot Nothing AndAlso order.WaitMode = OrderWaitForStartMode.OrderSignal
    End Function

    ''' <summary>
    ''' Waiting on the counter needs the same order conditions as a direct start, plus the user's
    ''' start permission.
    ''' </summary>
    Public Function CanWaitForStartOnCounter(order As OrderProperties) As Boolean
        Return CanStart(order) AndAlso Configuration.UserPermission.CanStartOrder
    End Function

    ''' <summary>
    ''' The business rule is added on top of the counter conditions, so the signal option is never
    ''' enabled when the counter option is not.
    ''' </summary>
    Public Function CanWaitForStartOnOrderSignal(order As OrderProperties) As Boolean
        Return CanWaitForStartOnCounter(order) AndAlso gApp.BO.Order.CanWaitForStartOnOrderSignal(order)
    End Function

    Public Sub ForceRefresh()
        FormAutoRefreshHandler1.ForceRefresh()
    End Sub

    ''' <summary>Opens the order dialog; a saved order is focused, a saved series order reloads the series list.</summary>
    Private Sub EditOrder(options As EditOrderOptions)
        Using form As New EditOrderForm
            Dim result = form.ShowDialog(options, Me)
            If Not result.Success Then Return
            ' The series list is reloaded after every successful save, whichever kind of order was
            ' saved.
            LoadOrderTemplates()
            ' ShowOrder reloads the data itself, so ReloadData is only called when no single order
            ' came back.
            If result.Order IsNot Nothing Then ShowOrder(result.Order.Id.Value, False) Else ReloadData()
        End Using
    End Sub

    Public Sub RibbonAddNewPressed()
        ' This one mode lets the dialog create either an order or a series order. EditOrder
        ' decides the follow-up from what the dialog returns.
        EditOrder(New EditOrderOptions With {.Mode = EditMode.CreateNewOrderOrOrderTemplate})
    End Sub

    Public Sub RibbonEditPressed()
        ' The series order is checked first. Only one of the two lists can hold the focus, so at
        ' most one branch runs.
        Dim template = GetSelectedOrderTemplate()
        If template IsNot Nothing Then
            EditOrder(New EditOrderOptions With {.Mode = EditMode.EditOrderTemplate, .OrderTemplateId = template.Id})
        ElseIf GetSelectedOrder() IsNot Nothing Then
            EditOrder(New EditOrderOptions With {.Mode = EditMode.EditOrder, .OrderId = GetSelectedOrder().Id})
        End If
    End Sub

    ''' <summary>
    ''' With no order focused, nothing runs and nothing reloads. A UserMessageException becomes a
    ''' warning box and the list still reloads. Any other exception propagates and skips the reload.
    ''' </summary>
    Private Sub RunOnSelected(action As Action(Of OrderProperties))
        Dim order = GetSelectedOrder()
        If order Is Nothing Then Return
        Try
            action(order)
        Catch ex As UserMessageException
            GlobalFunctions.MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsAppTitle)
        End Try
        ReloadData()
    End Sub

    ''' <summary>Another order running on the slave is stopped first when the user agrees.</summary>
    Public Sub RibbonStartPressed()
        ' SlaveWorkingException is caught here only for users allowed to stop orders. For other
        ' users it leaves this lambda and reaches RunOnSelected's handler.
        RunOnSelected(Sub(o)
                          Try
                              gService.StartOrder(o.Id.Value)
                          Catch ex As SlaveWorkingException When Configuration.UserPermission.CanStopOrder
                              If GlobalFunctions.MsgBox(ex.Message & vbCrLf & vbCrLf & Translate._T("Möchten Sie den laufenden Auftrag beenden und diesen Auftrag starten?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, gsAppTitle) <> MsgBoxResult.Yes Then Return
                              ' ex.OrderId is the order already running on the slave. It is
                              ' stopped before the second start, and that second start is not
                              ' guarded again, so a further failure goes to RunOnSelected.
                              gService.StopOrder(ex.OrderId)
                              gService.StartOrder(o.Id.Value)
                          End Try
                      End Sub)
    End Sub

    ''' <summary>Ends a running order, or the wait of a waiting one.</summary>
    Public Sub RibbonStopPressed()
        ' A working order is stopped. Any other order has its wait cleared by setting the wait
        ' mode to None, which matches GetStopText's captions.
        RunOnSelected(Sub(o) If o.OrderState = OrderState.Working Then gService.StopOrder(o.Id.Value) Else gService.StartOrderOnSignal(o.Id.Value, OrderWaitForStartMode.None))
    End Sub

    Public Sub RibbonStartOnCounterPressed()
        ' This toggles the counter wait: an order already waiting on the counter goes back to
        ' None, any other order is set to wait on the counter.
        RunOnSelected(Sub(o) gService.StartOrderOnSignal(o.Id.Value, If(IsWaitForStartOnCounter(o), OrderWaitForStartMode.None, OrderWaitForStartMode.Counter)))
    End Sub

    Public Sub RibbonStartOnOrderSignalPressed()
        ' Same toggle for the order signal.
        RunOnSelected(Sub(o) gService.StartOrderOnSignal(o.Id.Value, If(IsWaitForStartOnSignal(o), OrderWaitForStartMode.None, OrderWaitForStartMode.OrderSignal)))
    End Sub

    Public Sub RibbonDeletePressed()
        ' Series orders are confirmed by their Reference, deleted, and only the series list is
        ' reloaded. This path does not go through RunOnSelected, so service exceptions are not
        ' turned into message boxes here.
        Dim template = GetSelectedOrderTemplate()
        If template IsNot Nothing Then
            If GlobalFunctions.MsgBox(Translate._T("Möchten Sie den Serienauftrag '%1' wirklich löschen?", template.Reference), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, gsAppTitle) <> MsgBoxResult.Yes Then Return
            gService.DeleteOrderTemplate(template.Id.Value)
            LoadOrderTemplates()
            Return
        End If
        Dim order = GetSelectedOrder()
        ' Confirmation uses the order number; answering No, or having no focused order, ends here.
        ' RunOnSelected then fetches the order again, deletes it with default OrderDeleteOptions
        ' and reloads.
        If order Is Nothing OrElse GlobalFunctions.MsgBox(Translate._T("Möchten Sie den Auftrag '%1' wirklich löschen?", CStr(order.Number)), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, gsAppTitle) <> MsgBoxResult.Yes Then Return
        RunOnSelected(Sub(o) gService.DeleteOrder(o.Id.Value, New OrderDeleteOptions))
    End Sub

    Public Sub RibbonQuickStartOrderPressed()
        Dim orderId As Integer
        Using form As New QuickStartOrderForm
            ' orderId is passed to the dialog and is used to focus that order only when the dialog
            ' returns True.
            If form.ShowDialog(orderId, Me) Then ShowOrder(orderId, True)
        End Using
    End Sub

    Public Sub RibbonCSVImportPressed()
        Using form As New CSVImportForm
            form.ShowDialog(Me)
            ' The list reloads whatever the import dialog returned.
            ReloadData()
        End Using
    End Sub

    ''' <summary>The series list is the second panel of the split; its collapse event keeps ShowOrderTemplates.</summary>
    Public Sub RibbonShowTemplatesPressed()
        ' True (the list is shown) collapses the panel and False expands it, so each press flips
        ' the panel.
        splOrderTemplate.Collapsed = ShowOrderTemplates
    End Sub

    Public Sub Print()
        ' The report receives the same filter as the list through GetFilter, so it covers the
        ' orders currently filtered.
        Reporting.Util.ShowReport(GetType(Reporting.IOrderReport), New Reporting.OrderDataSourceArgument With {.Filter = GetFilter()}, Me)
    End Sub

    ''' <summary>Focuses the order in the list (and brings the list to the front when asked).</summary>
    Public Sub ShowOrder(orderId As Integer, bringToFront As Boolean)
        ' Reloading first makes sure a newly saved order is among the rows. The loop does not stop
        ' at a match. If the order is not in the list, the focused row stays where it was.
        ReloadData()
        For i = 0 To viewOrders.RowCount - 1
            If TryCast(viewOrders.GetRow(i), XPO.Order)?.Id = orderId Then viewOrders.FocusedRowHandle = i
        Next
        ' The focus moves to the order list even when no row matched, so GetSelectedOrder reads
        ' the order grid from now on.
        mFocusList = OrderTypeEnum.Order
        LoadOrderDetail()
        If bringToFront Then Activate()
    End Sub

    ''' <summary>Focuses the order that the slave is working on.</summary>
    Public Sub ShowProcessingOrders(slaveId As Integer, bringToFront As Boolean)
        Dim order = gApp.BO.Order.GetWorkingOrder(slaveId)
        ' When the slave has no working order, the form is only activated, and only if asked.
        If order IsNot Nothing Then ShowOrder(order.Id.Value, bringToFront) Else If bringToFront Then Activate()
    End Sub

End Class

End Namespace
