Option Explicit On
Option Strict On


Namespace Modules.OrderManagement
Public Class EditOrderOptions
    ''' <summary>
    ''' Is an existing order edited, a template order edited or a completely new order/template created?
    ''' </summary>
    Public Property Mode As EditMode

    ''' <summary>
    ''' Nullable ids: Nothing means the options carry no id of that kind.
    ''' </summary>
    Public Property OrderId As Integer?
    Public Property OrderTemplateId As Integer?

    Public Property PresetSlaveId As Short?
End Class

End Namespace
