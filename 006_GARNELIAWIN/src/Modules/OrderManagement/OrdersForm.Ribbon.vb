Imports GARNELIA.WIN.DTO

Namespace Modules.OrderManagement

''' <summary>
''' What the main window's order ribbon asks of the order list: the focused order, what may be done with it,
''' and the ribbon's commands on it.
''' </summary>
Partial Public Class OrdersForm

    Friend WithEvents FormAutoRefreshHandler1 As FormAutoRefreshHandler

    Public Property ShowOrderTemplates As Boolean

    Public Function GetSelectedOrder() As OrderProperties
        Dim row = TryCast(viewOrders.GetFocusedRow(), XPO.Order)
        Return If(row Is Nothing, Nothing, gService.GetOrderById(row.Id))
    End Function

    Public Function GetSelectedOrderTemplate() As OrderTemplateProperties
        Return Nothing
    End Function

    Public Function CanStart(order As OrderProperties) As Boolean
        Return order IsNot Nothing AndAlso order.SlaveId.HasValue AndAlso order.OrderState = OrderState.Stopped
    End Function

    Public Function CanStop(order As OrderProperties) As Boolean
        Return order IsNot Nothing AndAlso (order.OrderState = OrderState.Working OrElse order.WaitMode <> OrderWaitForStartMode.None)
    End Function

    Public Function CanEdit(order As OrderProperties, template As OrderTemplateProperties) As Boolean
        Return template IsNot Nothing OrElse (order IsNot Nothing AndAlso order.OrderState <> OrderState.Completed)
    End Function

    Public Function CanDelete(order As OrderProperties, template As OrderTemplateProperties) As Boolean
        Return template IsNot Nothing OrElse (order IsNot Nothing AndAlso order.OrderState <> OrderState.Working)
    End Function

    Public Function GetStopText(order As OrderProperties) As String
        Return If(order IsNot Nothing AndAlso order.OrderState <> OrderState.Working AndAlso order.WaitMode <> OrderWaitForStartMode.None, Translate._T("Warten beenden"), Translate._T("Auftrag beenden"))
    End Function

    Public Function IsWaitForStartOnCounter(order As OrderProperties) As Boolean
        Return order IsNot Nothing AndAlso order.WaitMode = OrderWaitForStartMode.Counter
    End Function

    Public Function IsWaitForStartOnSignal(order As OrderProperties) As Boolean
        Return order IsNot Nothing AndAlso order.WaitMode = OrderWaitForStartMode.OrderSignal
    End Function

    Public Function CanWaitForStartOnCounter(order As OrderProperties) As Boolean
        Return CanStart(order)
    End Function

    Public Function CanWaitForStartOnOrderSignal(order As OrderProperties) As Boolean
        Return CanStart(order) AndAlso gApp.BO.Order.CanWaitForStartOnOrderSignal(order)
    End Function

    Public Sub ForceRefresh()
        OrderSource.Reload()
        viewOrders.RefreshData()
    End Sub

    ''' <summary>Opens the order dialog in the given mode; a saved order is refreshed into the list.</summary>
    Private Sub EditOrder(mode As EditMode, order As OrderProperties)
        Using form As New EditOrderForm
            If form.ShowDialog(New EditOrderOptions With {.Mode = mode, .OrderId = order?.Id}, Me).Success Then ForceRefresh()
        End Using
    End Sub

    Public Sub RibbonAddNewPressed()
        EditOrder(EditMode.CreateNewOrderOrOrderTemplate, Nothing)
    End Sub

    Public Sub RibbonEditPressed()
        Dim order = GetSelectedOrder()
        If order IsNot Nothing Then EditOrder(EditMode.EditOrder, order)
    End Sub

    Private Sub RunOnSelected(action As Action(Of OrderProperties))
        Dim order = GetSelectedOrder()
        If order Is Nothing Then Return
        action(order)
        ForceRefresh()
        gfMain.ReloadRibbonState()
    End Sub

    Public Sub RibbonStartPressed()
        RunOnSelected(Sub(o) gService.StartOrder(o.Id.Value))
    End Sub

    Public Sub RibbonStopPressed()
        RunOnSelected(Sub(o) gService.StopOrder(o.Id.Value))
    End Sub

    Public Sub RibbonStartOnCounterPressed()
        RunOnSelected(Sub(o) gService.StartOrderOnSignal(o.Id.Value, If(IsWaitForStartOnCounter(o), OrderWaitForStartMode.None, OrderWaitForStartMode.Counter)))
    End Sub

    Public Sub RibbonStartOnOrderSignalPressed()
        RunOnSelected(Sub(o) gService.StartOrderOnSignal(o.Id.Value, If(IsWaitForStartOnSignal(o), OrderWaitForStartMode.None, OrderWaitForStartMode.OrderSignal)))
    End Sub

    Public Sub RibbonDeletePressed()
        Dim order = GetSelectedOrder()
        If order Is Nothing OrElse GlobalFunctions.MsgBox(Translate._T("Möchten Sie den Auftrag '%1' wirklich löschen?", CStr(order.Number)), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, gsAppTitle) <> MsgBoxResult.Yes Then Return
        RunOnSelected(Sub(o) gService.DeleteOrder(o.Id.Value, New OrderDeleteOptions))
    End Sub

    Public Sub RibbonQuickStartOrderPressed()
        Dim orderId As Integer
        Using form As New QuickStartOrderForm
            If form.ShowDialog(orderId, Me) Then ShowOrder(orderId, True)
        End Using
    End Sub

    Public Sub RibbonCSVImportPressed()
        Using form As New CSVImportForm
            If form.ShowDialog(Me) = DialogResult.OK Then ForceRefresh()
        End Using
    End Sub

    Public Sub RibbonShowTemplatesPressed()
        ShowOrderTemplates = Not ShowOrderTemplates
        gfMain.ReloadRibbonState()
    End Sub

    Public Sub Print()
        Reporting.Util.ShowReport(GetType(Reporting.IOrderReport), New Reporting.OrderDataSourceArgument With {.Filter = New DB.DTO.OrderFilter}, Me)
    End Sub

    ''' <summary>Focuses the order in the list (and brings the list to the front when asked).</summary>
    Public Sub ShowOrder(orderId As Integer, bringToFront As Boolean)
        ForceRefresh()
        For i = 0 To viewOrders.RowCount - 1
            If TryCast(viewOrders.GetRow(i), XPO.Order)?.Id = orderId Then viewOrders.FocusedRowHandle = i
        Next
        If bringToFront Then Activate()
    End Sub

    ''' <summary>Focuses the order that the slave is working on.</summary>
    Public Sub ShowProcessingOrders(slaveId As Integer, bringToFront As Boolean)
        Dim order = gApp.BO.Order.GetWorkingOrder(slaveId)
        If order IsNot Nothing Then ShowOrder(order.Id.Value, bringToFront) Else If bringToFront Then Activate()
    End Sub

End Class

End Namespace
