Namespace Modules.OrderManagement
    ''' <summary>
    ''' CopyOrder is passed together with the copied order's Id from OrdersForm's context menu.
    ''' </summary>
    Public Enum EditMode
        CreateNewOrder
        CreateNewOrderOrOrderTemplate
        EditOrder
        CopyOrder
        EditOrderTemplate
    End Enum
End Namespace
