Partial Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents SlaveRuntimeShowMoreViewsSubMenuItem As DevExpress.XtraBars.BarSubItem
    Friend WithEvents SlaveRuntimeReportingMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OrdersFullscreenMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OrdersReportingMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView01MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView02MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView03MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowMoreViewsSubMenuItem As DevExpress.XtraBars.BarSubItem
    Friend WithEvents RoutingShowView04MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView05MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView06MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView07MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView08MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView09MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView10MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView11MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView12MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView13MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView14MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView15MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView16MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView17MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView18MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView19MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoutingShowView20MenuItem As DevExpress.XtraBars.BarButtonItem

    Friend WithEvents OrdersQuickStartOrderMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView04MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView05MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView06MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView07MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView08MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView09MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView10MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView11MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView12MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView13MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView14MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView15MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView16MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView17MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView18MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView19MenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeShowView20MenuItem As DevExpress.XtraBars.BarButtonItem

    Friend WithEvents USBDevicePollTimer As Timer
    Friend WithEvents MainFormNotifyIcon As NotifyIcon
    Friend WithEvents MainFormNotifyIconContextMenu As ContextMenuStrip
    Friend WithEvents OpenContextMenuItem As ToolStripMenuItem
    Friend WithEvents ExitContextMenuItem As ToolStripMenuItem
    Friend WithEvents MasterStatusToolTip As ToolTip
    Friend WithEvents MasterPollingStateTimer As Timer
    Friend WithEvents UpdateCheckBackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents FormStartupTimer As Timer
    Friend WithEvents MainFormApplicationMenu As DevExpress.XtraBars.Ribbon.ApplicationMenu
    Friend WithEvents MainFormApplicationMenuSettingsMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MainFormApplicationMenuExitMenuItem As DevExpress.XtraBars.BarButtonItem

End Class
