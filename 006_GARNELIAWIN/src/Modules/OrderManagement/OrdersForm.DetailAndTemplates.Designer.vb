Namespace Modules.OrderManagement
Partial Class OrdersForm
    Inherits System.Windows.Forms.Form

    Private WithEvents ArcScaleBackgroundLayerComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent
    Private WithEvents ArcScaleComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent
    Private WithEvents ArcScaleNeedleComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent
    Private WithEvents ArcScaleSpindleCapComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleSpindleCapComponent
    Friend WithEvents CircularGauge2 As DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge
    Private WithEvents ArcScaleBackgroundLayerComponent2 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent
    Private WithEvents ArcScaleComponent2 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent
    Private WithEvents ArcScaleNeedleComponent2 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent
    Private WithEvents ArcScaleSpindleCapComponent2 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleSpindleCapComponent
    Friend WithEvents chartProductivity As DevExpress.XtraCharts.ChartControl
    Friend WithEvents grpOrderData As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chartFulfillment As DevExpress.XtraCharts.ChartControl
    Friend WithEvents picOrderState As System.Windows.Forms.PictureBox
    Friend WithEvents lblCounterSlaveRequired As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblNoFulfillmentData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboStateFilter As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents lblNoProductiveData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents mnuSwitchView As ContextMenuStrip
    Friend WithEvents mnuSwichToProductivity As ToolStripMenuItem
    Friend WithEvents mnuSwitchToRuntime As ToolStripMenuItem
    Friend WithEvents btnSwitchView As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblFactorUnit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCorretionAmountUnit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdOrderTemplate As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewOrderTemplate As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblAutoOrderTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents colTemplateOrderNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTemplateDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTemplateSlave As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTemplateActive As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTemplateWeekdays As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTemplateBeginTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents splOrderDetail As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents splOrderTemplate As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents chkOrderTemplateEnabled As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents OrderPopupMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents mnuCtxEditOrder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxStopOrder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxStopWaitOrder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxStartOrder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxStartWithCounter As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents mnuCtxDeleteOrder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents mnuCtxCopyOrder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxStartWithState As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents lblDateFilterDesc As DevExpress.XtraEditors.LabelControl
End Class
End Namespace
