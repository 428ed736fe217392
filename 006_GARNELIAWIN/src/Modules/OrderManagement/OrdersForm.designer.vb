Namespace Modules.OrderManagement
Partial Class OrdersForm
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrdersForm))
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim XyDiagram4 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim ConstantLine4 As DevExpress.XtraCharts.ConstantLine = New DevExpress.XtraCharts.ConstantLine()
        Dim Series5 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim SideBySideBarSeriesLabel2 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel()
        Dim SeriesPoint5 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("Ist", New Object() {CType(110.0R, Object)})
        Dim SideBySideBarSeriesView5 As DevExpress.XtraCharts.SideBySideBarSeriesView = New DevExpress.XtraCharts.SideBySideBarSeriesView()
        Dim RectangleGradientFillOptions7 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim ChartTitle7 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim XyDiagram3 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim ConstantLine3 As DevExpress.XtraCharts.ConstantLine = New DevExpress.XtraCharts.ConstantLine()
        Dim Series4 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim SideBySideBarSeriesLabel1 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel()
        Dim SeriesPoint4 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("Ist", New Object() {CType(780000.0R, Object)})
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ArcScaleRange4 As DevExpress.XtraGauges.Core.Model.ArcScaleRange = New DevExpress.XtraGauges.Core.Model.ArcScaleRange()
        Dim ArcScaleRange5 As DevExpress.XtraGauges.Core.Model.ArcScaleRange = New DevExpress.XtraGauges.Core.Model.ArcScaleRange()
        Me.splOrderDetail = New DevExpress.XtraEditors.SplitContainerControl()
        Me.btnResetDateFilter = New System.Windows.Forms.PictureBox()
        Me.lblDateFilterSeperator = New DevExpress.XtraEditors.LabelControl()
        Me.lblDateFilterDesc = New DevExpress.XtraEditors.LabelControl()
        Me.cboDateEnd = New DevExpress.XtraEditors.DateEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.mnuCtxEditOrder = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxStopOrder = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxStopWaitOrder = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxStartOrder = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxStartWithCounter = New DevExpress.XtraBars.BarCheckItem()
        Me.mnuCtxDeleteOrder = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxCopyOrder = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxStartWithState = New DevExpress.XtraBars.BarCheckItem()
        Me.cboDateStart = New DevExpress.XtraEditors.DateEdit()
        Me.splOrderTemplate = New DevExpress.XtraEditors.SplitContainerControl()
        Me.grdOverview = New DevExpress.XtraGrid.GridControl()
        Me.OrderSource = New DevExpress.Xpo.XPServerCollectionSource(Me.components)
        Me.viewOrders = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colOrderNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReference = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSlave = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtSlave = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.colFulfillment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.prgFulfillment = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.colState = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.tlpRecurringOrders = New System.Windows.Forms.TableLayoutPanel()
        Me.grdOrderTemplate = New DevExpress.XtraGrid.GridControl()
        Me.viewOrderTemplate = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTemplateOrderNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTemplateDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTemplateSlave = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTemplateActive = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.chkOrderTemplateEnabled = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colTemplateWeekdays = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTemplateBeginTime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblAutoOrderTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lblSearchOrderId = New DevExpress.XtraEditors.LabelControl()
        Me.cboStateFilter = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.txtOrderFilter = New DxTextEdit()
        Me.lblCounterSlaveRequired = New System.Windows.Forms.Label()
        Me.lblSearchStatus = New DevExpress.XtraEditors.LabelControl()
        Me.txtDescriptionFilter = New DxTextEdit()
        Me.lblSearchSlave = New DevExpress.XtraEditors.LabelControl()
        Me.lblSearchDesc = New DevExpress.XtraEditors.LabelControl()
        Me.cboSlaveFilter = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtReferenceFilter = New DxTextEdit()
        Me.lblSearchOrderNo = New DevExpress.XtraEditors.LabelControl()
        Me.RefreshUserControl1 = New GARNELIA.WIN.RefreshUserControl()
        Me.FormAutoRefreshHandler1 = New GARNELIA.WIN.FormAutoRefreshHandler(Me.components)
        Me.btnSwitchView = New DevExpress.XtraEditors.SimpleButton()
        Me.lblSummaryTitle = New DevExpress.XtraEditors.LabelControl()
        Me.grpOrderData = New System.Windows.Forms.GroupBox()
        Me.txtShiftName = New DevExpress.XtraEditors.TextEdit()
        Me.lblShiftInfo = New DevExpress.XtraEditors.LabelControl()
        Me.picOrderState = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblOrderId = New DevExpress.XtraEditors.LabelControl()
        Me.lblDescription = New DevExpress.XtraEditors.LabelControl()
        Me.txtOrderState = New DevExpress.XtraEditors.TextEdit()
        Me.lblOrderNo = New DevExpress.XtraEditors.LabelControl()
        Me.txtOrderNumber = New DevExpress.XtraEditors.TextEdit()
        Me.txtSlaveName = New DevExpress.XtraEditors.TextEdit()
        Me.lblState = New DevExpress.XtraEditors.LabelControl()
        Me.lblSlave = New DevExpress.XtraEditors.LabelControl()
        Me.txtReference = New DevExpress.XtraEditors.TextEdit()
        Me.txtDescription = New DevExpress.XtraEditors.TextEdit()
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.navBarTime = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupControlContainer1 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.RealGrossProductionTimeTextBox = New DevExpress.XtraEditors.TextEdit()
        Me.TargetGrossProductionTimeTextBox = New DevExpress.XtraEditors.TextEdit()
        Me.RealGrossProductionTimeLabel = New DevExpress.XtraEditors.LabelControl()
        Me.GrossProductionTimeLabel = New DevExpress.XtraEditors.LabelControl()
        Me.OrderTimeAdditionalDetailsLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblTarget = New DevExpress.XtraEditors.LabelControl()
        Me.txtRealEndTime = New DevExpress.XtraEditors.TextEdit()
        Me.lblReal = New DevExpress.XtraEditors.LabelControl()
        Me.RealNettoProductionTimeTextBox = New DevExpress.XtraEditors.TextEdit()
        Me.txtRealBeginTime = New DevExpress.XtraEditors.TextEdit()
        Me.txtTargetSetupTime = New DevExpress.XtraEditors.TextEdit()
        Me.txtTargetEndTime = New DevExpress.XtraEditors.TextEdit()
        Me.txtRealSetupTime = New DevExpress.XtraEditors.TextEdit()
        Me.TargetNettoProductionTimeTextBox = New DevExpress.XtraEditors.TextEdit()
        Me.txtTargetBeginTime = New DevExpress.XtraEditors.TextEdit()
        Me.lblSetupTime = New DevExpress.XtraEditors.LabelControl()
        Me.lblRealEndTime = New DevExpress.XtraEditors.LabelControl()
        Me.lblBeginTime = New DevExpress.XtraEditors.LabelControl()
        Me.NettoProductionTimeLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblEndTime = New DevExpress.XtraEditors.LabelControl()
        Me.NavBarGroupControlContainer3 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.lblNoProductiveData = New DevExpress.XtraEditors.LabelControl()
        Me.chartProductivity = New DevExpress.XtraCharts.ChartControl()
        Me.NavBarGroupControlContainer2 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.lblFactorUnit = New DevExpress.XtraEditors.LabelControl()
        Me.lblCorretionAmountUnit = New DevExpress.XtraEditors.LabelControl()
        Me.lblNoFulfillmentData = New DevExpress.XtraEditors.LabelControl()
        Me.chartFulfillment = New DevExpress.XtraCharts.ChartControl()
        Me.txtFactor = New DevExpress.XtraEditors.TextEdit()
        Me.lblCorrectionAmount = New DevExpress.XtraEditors.LabelControl()
        Me.lblFactor = New DevExpress.XtraEditors.LabelControl()
        Me.txtCorrectionAmount = New DevExpress.XtraEditors.TextEdit()
        Me.navBarFulFillment = New DevExpress.XtraNavBar.NavBarGroup()
        Me.navBarProductivity = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.mnuSwitchView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSwichToProductivity = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSwitchToRuntime = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrFilterReload = New System.Windows.Forms.Timer(Me.components)
        Me.LinearScaleComponent1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent()
        Me.LinearScaleComponent2 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent()
        Me.LinearScaleBackgroundLayerComponent1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent()
        Me.LinearScaleLevelComponent1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent()
        Me.CircularGauge1 = New DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge()
        Me.ArcScaleBackgroundLayerComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent()
        Me.ArcScaleComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent()
        Me.ArcScaleNeedleComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent()
        Me.ArcScaleSpindleCapComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleSpindleCapComponent()
        Me.CircularGauge2 = New DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge()
        Me.ArcScaleBackgroundLayerComponent2 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent()
        Me.ArcScaleComponent2 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent()
        Me.ArcScaleNeedleComponent2 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent()
        Me.ArcScaleSpindleCapComponent2 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleSpindleCapComponent()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OrderPopupMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        CType(Me.splOrderDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splOrderDetail.SuspendLayout()
        CType(Me.btnResetDateFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDateEnd.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDateEnd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDateStart.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDateStart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splOrderTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splOrderTemplate.SuspendLayout()
        CType(Me.grdOverview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrderSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSlave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.prgFulfillment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpRecurringOrders.SuspendLayout()
        CType(Me.grdOrderTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewOrderTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOrderTemplateEnabled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboStateFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescriptionFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboSlaveFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReferenceFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOrderData.SuspendLayout()
        CType(Me.txtShiftName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOrderState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderState.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSlaveName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReference.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavBarControl1.SuspendLayout()
        Me.NavBarGroupControlContainer1.SuspendLayout()
        CType(Me.RealGrossProductionTimeTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetGrossProductionTimeTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRealEndTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RealNettoProductionTimeTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRealBeginTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetSetupTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetEndTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRealSetupTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetNettoProductionTimeTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetBeginTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavBarGroupControlContainer3.SuspendLayout()
        CType(Me.chartProductivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavBarGroupControlContainer2.SuspendLayout()
        CType(Me.chartFulfillment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFactor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrectionAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuSwitchView.SuspendLayout()
        CType(Me.LinearScaleComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinearScaleComponent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinearScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinearScaleLevelComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CircularGauge1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleNeedleComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleSpindleCapComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CircularGauge2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleBackgroundLayerComponent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleComponent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleNeedleComponent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleSpindleCapComponent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrderPopupMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'splOrderDetail
        resources.ApplyResources(Me.splOrderDetail, "splOrderDetail")
        Me.splOrderDetail.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.None
        Me.splOrderDetail.Name = "splOrderDetail"
        'splOrderDetail.Panel1
        Me.splOrderDetail.Panel1.Controls.Add(Me.btnResetDateFilter)
        Me.splOrderDetail.Panel1.Controls.Add(Me.lblDateFilterSeperator)
        Me.splOrderDetail.Panel1.Controls.Add(Me.lblDateFilterDesc)
        Me.splOrderDetail.Panel1.Controls.Add(Me.cboDateEnd)
        Me.splOrderDetail.Panel1.Controls.Add(Me.cboDateStart)
        Me.splOrderDetail.Panel1.Controls.Add(Me.splOrderTemplate)
        Me.splOrderDetail.Panel1.Controls.Add(Me.lblSearchOrderId)
        Me.splOrderDetail.Panel1.Controls.Add(Me.cboStateFilter)
        Me.splOrderDetail.Panel1.Controls.Add(Me.txtOrderFilter)
        Me.splOrderDetail.Panel1.Controls.Add(Me.lblCounterSlaveRequired)
        Me.splOrderDetail.Panel1.Controls.Add(Me.lblSearchStatus)
        Me.splOrderDetail.Panel1.Controls.Add(Me.txtDescriptionFilter)
        Me.splOrderDetail.Panel1.Controls.Add(Me.lblSearchSlave)
        Me.splOrderDetail.Panel1.Controls.Add(Me.lblSearchDesc)
        Me.splOrderDetail.Panel1.Controls.Add(Me.cboSlaveFilter)
        Me.splOrderDetail.Panel1.Controls.Add(Me.txtReferenceFilter)
        Me.splOrderDetail.Panel1.Controls.Add(Me.lblSearchOrderNo)
        Me.splOrderDetail.Panel1.MinSize = 180
        resources.ApplyResources(Me.splOrderDetail.Panel1, "splOrderDetail.Panel1")
        'splOrderDetail.Panel2
        Me.splOrderDetail.Panel2.Controls.Add(Me.RefreshUserControl1)
        Me.splOrderDetail.Panel2.Controls.Add(Me.btnSwitchView)
        Me.splOrderDetail.Panel2.Controls.Add(Me.lblSummaryTitle)
        Me.splOrderDetail.Panel2.Controls.Add(Me.grpOrderData)
        Me.splOrderDetail.Panel2.Controls.Add(Me.NavBarControl1)
        Me.splOrderDetail.Panel2.MinSize = 417
        resources.ApplyResources(Me.splOrderDetail.Panel2, "splOrderDetail.Panel2")
        Me.splOrderDetail.SplitterPosition = 818
        'btnResetDateFilter
        Me.btnResetDateFilter.Image = My.Resources.Resources.Delete16x16
        resources.ApplyResources(Me.btnResetDateFilter, "btnResetDateFilter")
        Me.btnResetDateFilter.Name = "btnResetDateFilter"
        Me.btnResetDateFilter.TabStop = False
        'lblDateFilterSeperator
        Me.lblDateFilterSeperator.Appearance.Options.UseTextOptions = True
        Me.lblDateFilterSeperator.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.lblDateFilterSeperator, "lblDateFilterSeperator")
        Me.lblDateFilterSeperator.Name = "lblDateFilterSeperator"
        'lblDateFilterDesc
        Me.lblDateFilterDesc.Appearance.Options.UseTextOptions = True
        Me.lblDateFilterDesc.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblDateFilterDesc, "lblDateFilterDesc")
        Me.lblDateFilterDesc.Name = "lblDateFilterDesc"
        'cboDateEnd
        resources.ApplyResources(Me.cboDateEnd, "cboDateEnd")
        Me.cboDateEnd.MenuManager = Me.BarManager1
        Me.cboDateEnd.Name = "cboDateEnd"
        Me.cboDateEnd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboDateEnd.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboDateEnd.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboDateEnd.Properties.CalendarTimeProperties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        'BarManager1
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.mnuCtxEditOrder, Me.mnuCtxStopOrder, Me.mnuCtxStopWaitOrder, Me.mnuCtxStartOrder, Me.mnuCtxStartWithCounter, Me.mnuCtxDeleteOrder, Me.mnuCtxCopyOrder, Me.mnuCtxStartWithState})
        Me.BarManager1.MaxItemId = 10
        'barDockControlTop
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        Me.barDockControlTop.Manager = Me.BarManager1
        'barDockControlBottom
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        Me.barDockControlBottom.Manager = Me.BarManager1
        'barDockControlLeft
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        Me.barDockControlLeft.Manager = Me.BarManager1
        'barDockControlRight
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        Me.barDockControlRight.Manager = Me.BarManager1
        'mnuCtxEditOrder
        resources.ApplyResources(Me.mnuCtxEditOrder, "mnuCtxEditOrder")
        Me.mnuCtxEditOrder.Id = 0
        Me.mnuCtxEditOrder.Name = "mnuCtxEditOrder"
        'mnuCtxStopOrder
        resources.ApplyResources(Me.mnuCtxStopOrder, "mnuCtxStopOrder")
        Me.mnuCtxStopOrder.Id = 1
        Me.mnuCtxStopOrder.Name = "mnuCtxStopOrder"
        'mnuCtxStopWaitOrder
        resources.ApplyResources(Me.mnuCtxStopWaitOrder, "mnuCtxStopWaitOrder")
        Me.mnuCtxStopWaitOrder.Id = 2
        Me.mnuCtxStopWaitOrder.Name = "mnuCtxStopWaitOrder"
        'mnuCtxStartOrder
        resources.ApplyResources(Me.mnuCtxStartOrder, "mnuCtxStartOrder")
        Me.mnuCtxStartOrder.Id = 3
        Me.mnuCtxStartOrder.Name = "mnuCtxStartOrder"
        'mnuCtxStartWithCounter
        resources.ApplyResources(Me.mnuCtxStartWithCounter, "mnuCtxStartWithCounter")
        Me.mnuCtxStartWithCounter.Id = 4
        Me.mnuCtxStartWithCounter.Name = "mnuCtxStartWithCounter"
        'mnuCtxDeleteOrder
        resources.ApplyResources(Me.mnuCtxDeleteOrder, "mnuCtxDeleteOrder")
        Me.mnuCtxDeleteOrder.Id = 6
        Me.mnuCtxDeleteOrder.Name = "mnuCtxDeleteOrder"
        'mnuCtxCopyOrder
        resources.ApplyResources(Me.mnuCtxCopyOrder, "mnuCtxCopyOrder")
        Me.mnuCtxCopyOrder.Id = 7
        Me.mnuCtxCopyOrder.Name = "mnuCtxCopyOrder"
        'mnuCtxStartWithState
        resources.ApplyResources(Me.mnuCtxStartWithState, "mnuCtxStartWithState")
        Me.mnuCtxStartWithState.Id = 9
        Me.mnuCtxStartWithState.Name = "mnuCtxStartWithState"
        'cboDateStart
        resources.ApplyResources(Me.cboDateStart, "cboDateStart")
        Me.cboDateStart.MenuManager = Me.BarManager1
        Me.cboDateStart.Name = "cboDateStart"
        Me.cboDateStart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboDateStart.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboDateStart.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboDateStart.Properties.CalendarTimeProperties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        'splOrderTemplate
        resources.ApplyResources(Me.splOrderTemplate, "splOrderTemplate")
        Me.splOrderTemplate.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.splOrderTemplate.Horizontal = False
        Me.splOrderTemplate.Name = "splOrderTemplate"
        'splOrderTemplate.Panel1
        Me.splOrderTemplate.Panel1.Controls.Add(Me.grdOverview)
        Me.splOrderTemplate.Panel1.MinSize = 65
        resources.ApplyResources(Me.splOrderTemplate.Panel1, "splOrderTemplate.Panel1")
        'splOrderTemplate.Panel2
        Me.splOrderTemplate.Panel2.Controls.Add(Me.tlpRecurringOrders)
        Me.splOrderTemplate.Panel2.MinSize = 75
        resources.ApplyResources(Me.splOrderTemplate.Panel2, "splOrderTemplate.Panel2")
        Me.splOrderTemplate.SplitterPosition = 295
        'grdOverview
        Me.grdOverview.DataSource = Me.OrderSource
        resources.ApplyResources(Me.grdOverview, "grdOverview")
        GridLevelNode1.RelationName = "OrderDetail"
        Me.grdOverview.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.grdOverview.MainView = Me.viewOrders
        Me.grdOverview.Name = "grdOverview"
        Me.grdOverview.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewOrders})
        'OrderSource
        Me.OrderSource.ObjectType = GetType(GARNELIA.WIN.XPO.[Order])
        'viewOrders
        Me.viewOrders.Appearance.ColumnFilterButton.Image = CType(resources.GetObject("viewOrders.Appearance.ColumnFilterButton.Image"), System.Drawing.Image)
        Me.viewOrders.Appearance.ColumnFilterButton.Options.UseImage = True
        Me.viewOrders.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.viewOrders.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.viewOrders.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewOrders.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewOrders.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.White
        Me.viewOrders.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.Black
        Me.viewOrders.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.viewOrders.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.viewOrders.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colOrderNo, Me.colReference, Me.colDescription, Me.colSlave, Me.colFulfillment, Me.colState})
        Me.viewOrders.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.viewOrders.GridControl = Me.grdOverview
        Me.viewOrders.Name = "viewOrders"
        Me.viewOrders.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewOrders.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewOrders.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewOrders.OptionsBehavior.Editable = False
        Me.viewOrders.OptionsBehavior.ReadOnly = True
        Me.viewOrders.OptionsCustomization.AllowFilter = False
        Me.viewOrders.OptionsCustomization.AllowGroup = False
        Me.viewOrders.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewOrders.OptionsCustomization.AllowRowSizing = True
        Me.viewOrders.OptionsMenu.EnableColumnMenu = False
        Me.viewOrders.OptionsMenu.EnableFooterMenu = False
        Me.viewOrders.OptionsMenu.EnableGroupPanelMenu = False
        Me.viewOrders.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewOrders.OptionsView.ColumnAutoWidth = False
        Me.viewOrders.OptionsView.ShowGroupPanel = False
        Me.viewOrders.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colOrderNo, DevExpress.Data.ColumnSortOrder.Descending)})
        'colOrderNo
        resources.ApplyResources(Me.colOrderNo, "colOrderNo")
        Me.colOrderNo.FieldName = "Number"
        Me.colOrderNo.Name = "colOrderNo"
        'colReference
        resources.ApplyResources(Me.colReference, "colReference")
        Me.colReference.FieldName = "Reference"
        Me.colReference.Name = "colReference"
        'colDescription
        resources.ApplyResources(Me.colDescription, "colDescription")
        Me.colDescription.FieldName = "Description"
        Me.colDescription.Name = "colDescription"
        'colSlave
        resources.ApplyResources(Me.colSlave, "colSlave")
        Me.colSlave.ColumnEdit = Me.txtSlave
        Me.colSlave.FieldName = "SlaveName"
        Me.colSlave.Name = "colSlave"
        'txtSlave
        resources.ApplyResources(Me.txtSlave, "txtSlave")
        Me.txtSlave.Name = "txtSlave"
        'colFulfillment
        resources.ApplyResources(Me.colFulfillment, "colFulfillment")
        Me.colFulfillment.ColumnEdit = Me.prgFulfillment
        Me.colFulfillment.FieldName = "RealPercent"
        Me.colFulfillment.Name = "colFulfillment"
        'prgFulfillment
        Me.prgFulfillment.Appearance.ForeColor2 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.prgFulfillment.DisplayFormat.FormatString = "#,0\%"
        Me.prgFulfillment.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.prgFulfillment.EndColor = System.Drawing.Color.YellowGreen
        Me.prgFulfillment.LookAndFeel.SkinName = "VS2010"
        Me.prgFulfillment.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.prgFulfillment.LookAndFeel.UseDefaultLookAndFeel = False
        Me.prgFulfillment.Name = "prgFulfillment"
        Me.prgFulfillment.PercentView = False
        Me.prgFulfillment.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid
        Me.prgFulfillment.ShowTitle = True
        Me.prgFulfillment.StartColor = System.Drawing.Color.OliveDrab
        'colState
        Me.colState.AppearanceCell.Options.UseTextOptions = True
        Me.colState.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.colState, "colState")
        Me.colState.FieldName = "OrderState"
        Me.colState.Name = "colState"
        'tlpRecurringOrders
        resources.ApplyResources(Me.tlpRecurringOrders, "tlpRecurringOrders")
        Me.tlpRecurringOrders.Controls.Add(Me.grdOrderTemplate, 0, 1)
        Me.tlpRecurringOrders.Controls.Add(Me.lblAutoOrderTitle, 0, 0)
        Me.tlpRecurringOrders.Name = "tlpRecurringOrders"
        'grdOrderTemplate
        resources.ApplyResources(Me.grdOrderTemplate, "grdOrderTemplate")
        Me.grdOrderTemplate.MainView = Me.viewOrderTemplate
        Me.grdOrderTemplate.Name = "grdOrderTemplate"
        Me.grdOrderTemplate.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.chkOrderTemplateEnabled})
        Me.grdOrderTemplate.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewOrderTemplate})
        'viewOrderTemplate
        Me.viewOrderTemplate.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.viewOrderTemplate.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.viewOrderTemplate.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewOrderTemplate.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewOrderTemplate.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.White
        Me.viewOrderTemplate.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.Black
        Me.viewOrderTemplate.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.viewOrderTemplate.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.viewOrderTemplate.Appearance.SelectedRow.BackColor = System.Drawing.Color.White
        Me.viewOrderTemplate.Appearance.SelectedRow.ForeColor = System.Drawing.Color.Black
        Me.viewOrderTemplate.Appearance.SelectedRow.Options.UseBackColor = True
        Me.viewOrderTemplate.Appearance.SelectedRow.Options.UseForeColor = True
        Me.viewOrderTemplate.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTemplateOrderNumber, Me.colTemplateDescription, Me.colTemplateSlave, Me.colTemplateActive, Me.colTemplateWeekdays, Me.colTemplateBeginTime})
        Me.viewOrderTemplate.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.viewOrderTemplate.GridControl = Me.grdOrderTemplate
        Me.viewOrderTemplate.Name = "viewOrderTemplate"
        Me.viewOrderTemplate.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewOrderTemplate.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewOrderTemplate.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewOrderTemplate.OptionsCustomization.AllowFilter = False
        Me.viewOrderTemplate.OptionsCustomization.AllowGroup = False
        Me.viewOrderTemplate.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewOrderTemplate.OptionsCustomization.AllowRowSizing = True
        Me.viewOrderTemplate.OptionsMenu.EnableColumnMenu = False
        Me.viewOrderTemplate.OptionsMenu.EnableFooterMenu = False
        Me.viewOrderTemplate.OptionsMenu.EnableGroupPanelMenu = False
        Me.viewOrderTemplate.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewOrderTemplate.OptionsView.ColumnAutoWidth = False
        Me.viewOrderTemplate.OptionsView.ShowGroupPanel = False
        Me.viewOrderTemplate.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colTemplateOrderNumber, DevExpress.Data.ColumnSortOrder.Ascending)})
        'colTemplateOrderNumber
        resources.ApplyResources(Me.colTemplateOrderNumber, "colTemplateOrderNumber")
        Me.colTemplateOrderNumber.FieldName = "Reference"
        Me.colTemplateOrderNumber.Name = "colTemplateOrderNumber"
        Me.colTemplateOrderNumber.OptionsColumn.AllowEdit = False
        'colTemplateDescription
        resources.ApplyResources(Me.colTemplateDescription, "colTemplateDescription")
        Me.colTemplateDescription.FieldName = "Description"
        Me.colTemplateDescription.Name = "colTemplateDescription"
        Me.colTemplateDescription.OptionsColumn.AllowEdit = False
        'colTemplateSlave
        resources.ApplyResources(Me.colTemplateSlave, "colTemplateSlave")
        Me.colTemplateSlave.FieldName = "SlaveName"
        Me.colTemplateSlave.Name = "colTemplateSlave"
        Me.colTemplateSlave.OptionsColumn.AllowEdit = False
        'colTemplateActive
        Me.colTemplateActive.AppearanceHeader.Options.UseTextOptions = True
        Me.colTemplateActive.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.colTemplateActive, "colTemplateActive")
        Me.colTemplateActive.ColumnEdit = Me.chkOrderTemplateEnabled
        Me.colTemplateActive.FieldName = "ScheduleEnabled"
        Me.colTemplateActive.Name = "colTemplateActive"
        'chkOrderTemplateEnabled
        resources.ApplyResources(Me.chkOrderTemplateEnabled, "chkOrderTemplateEnabled")
        Me.chkOrderTemplateEnabled.Name = "chkOrderTemplateEnabled"
        'colTemplateWeekdays
        resources.ApplyResources(Me.colTemplateWeekdays, "colTemplateWeekdays")
        Me.colTemplateWeekdays.FieldName = "Weekdays"
        Me.colTemplateWeekdays.Name = "colTemplateWeekdays"
        Me.colTemplateWeekdays.OptionsColumn.AllowEdit = False
        'colTemplateBeginTime
        resources.ApplyResources(Me.colTemplateBeginTime, "colTemplateBeginTime")
        Me.colTemplateBeginTime.DisplayFormat.FormatString = "t"
        Me.colTemplateBeginTime.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colTemplateBeginTime.FieldName = "BeginTime"
        Me.colTemplateBeginTime.Name = "colTemplateBeginTime"
        Me.colTemplateBeginTime.OptionsColumn.AllowEdit = False
        'lblAutoOrderTitle
        Me.lblAutoOrderTitle.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAutoOrderTitle.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.lblAutoOrderTitle, "lblAutoOrderTitle")
        Me.lblAutoOrderTitle.Name = "lblAutoOrderTitle"
        'lblSearchOrderId
        Me.lblSearchOrderId.Appearance.Options.UseTextOptions = True
        Me.lblSearchOrderId.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblSearchOrderId, "lblSearchOrderId")
        Me.lblSearchOrderId.Name = "lblSearchOrderId"
        'cboStateFilter
        resources.ApplyResources(Me.cboStateFilter, "cboStateFilter")
        Me.cboStateFilter.Name = "cboStateFilter"
        Me.cboStateFilter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboStateFilter.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboStateFilter.Properties.SelectAllItemCaption = resources.GetString("cboStateFilter.Properties.SelectAllItemCaption")
        'txtOrderFilter
        resources.ApplyResources(Me.txtOrderFilter, "txtOrderFilter")
        Me.txtOrderFilter.Name = "txtOrderFilter"
        Me.txtOrderFilter.Properties.Name = "fProperties"
        'lblCounterSlaveRequired
        resources.ApplyResources(Me.lblCounterSlaveRequired, "lblCounterSlaveRequired")
        Me.lblCounterSlaveRequired.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCounterSlaveRequired.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCounterSlaveRequired.Name = "lblCounterSlaveRequired"
        'lblSearchStatus
        Me.lblSearchStatus.Appearance.Options.UseTextOptions = True
        Me.lblSearchStatus.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblSearchStatus, "lblSearchStatus")
        Me.lblSearchStatus.Name = "lblSearchStatus"
        'txtDescriptionFilter
        resources.ApplyResources(Me.txtDescriptionFilter, "txtDescriptionFilter")
        Me.txtDescriptionFilter.Name = "txtDescriptionFilter"
        Me.txtDescriptionFilter.Properties.Name = "fProperties"
        'lblSearchSlave
        Me.lblSearchSlave.Appearance.Options.UseTextOptions = True
        Me.lblSearchSlave.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblSearchSlave, "lblSearchSlave")
        Me.lblSearchSlave.Name = "lblSearchSlave"
        'lblSearchDesc
        Me.lblSearchDesc.Appearance.Options.UseTextOptions = True
        Me.lblSearchDesc.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblSearchDesc, "lblSearchDesc")
        Me.lblSearchDesc.Name = "lblSearchDesc"
        'cboSlaveFilter
        resources.ApplyResources(Me.cboSlaveFilter, "cboSlaveFilter")
        Me.cboSlaveFilter.Name = "cboSlaveFilter"
        Me.cboSlaveFilter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboSlaveFilter.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboSlaveFilter.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        'txtReferenceFilter
        resources.ApplyResources(Me.txtReferenceFilter, "txtReferenceFilter")
        Me.txtReferenceFilter.Name = "txtReferenceFilter"
        Me.txtReferenceFilter.Properties.Name = "fProperties"
        'lblSearchOrderNo
        Me.lblSearchOrderNo.Appearance.Options.UseTextOptions = True
        Me.lblSearchOrderNo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblSearchOrderNo, "lblSearchOrderNo")
        Me.lblSearchOrderNo.Name = "lblSearchOrderNo"
        'RefreshUserControl1
        Me.RefreshUserControl1.AllowDropDown = False
        Me.RefreshUserControl1.AutoRefreshEnabled = True
        Me.RefreshUserControl1.AutoRefreshHandler = Me.FormAutoRefreshHandler1
        Me.RefreshUserControl1.AutoRefreshInterval = System.TimeSpan.Parse("00:02:00")
        Me.RefreshUserControl1.AutoRefreshIntervalMax = System.TimeSpan.Parse("00:02:00")
        Me.RefreshUserControl1.AutoRefreshIntervalMin = System.TimeSpan.Parse("00:02:00")
        resources.ApplyResources(Me.RefreshUserControl1, "RefreshUserControl1")
        Me.RefreshUserControl1.Name = "RefreshUserControl1"
        Me.RefreshUserControl1.ToolTip = "Ansicht aktualisieren"
        'FormAutoRefreshHandler1
        Me.FormAutoRefreshHandler1.AutoRefreshAllowed = True
        Me.FormAutoRefreshHandler1.AutoRefreshEnabled = True
        Me.FormAutoRefreshHandler1.AutoRefreshInterval = System.TimeSpan.Parse("00:02:00")
        Me.FormAutoRefreshHandler1.RefreshAction = Nothing
        'btnSwitchView
        Me.btnSwitchView.ImageOptions.Image = My.Resources.Resources.IconNavigateDown216x16plain
        Me.btnSwitchView.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        resources.ApplyResources(Me.btnSwitchView, "btnSwitchView")
        Me.btnSwitchView.Name = "btnSwitchView"
        'lblSummaryTitle
        Me.lblSummaryTitle.Appearance.Font = CType(resources.GetObject("lblSummaryTitle.Appearance.Font"), System.Drawing.Font)
        Me.lblSummaryTitle.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.lblSummaryTitle, "lblSummaryTitle")
        Me.lblSummaryTitle.Name = "lblSummaryTitle"
        'grpOrderData
        Me.grpOrderData.Controls.Add(Me.txtShiftName)
        Me.grpOrderData.Controls.Add(Me.lblShiftInfo)
        Me.grpOrderData.Controls.Add(Me.picOrderState)
        Me.grpOrderData.Controls.Add(Me.PictureBox1)
        Me.grpOrderData.Controls.Add(Me.lblOrderId)
        Me.grpOrderData.Controls.Add(Me.lblDescription)
        Me.grpOrderData.Controls.Add(Me.txtOrderState)
        Me.grpOrderData.Controls.Add(Me.lblOrderNo)
        Me.grpOrderData.Controls.Add(Me.txtOrderNumber)
        Me.grpOrderData.Controls.Add(Me.txtSlaveName)
        Me.grpOrderData.Controls.Add(Me.lblState)
        Me.grpOrderData.Controls.Add(Me.lblSlave)
        Me.grpOrderData.Controls.Add(Me.txtReference)
        Me.grpOrderData.Controls.Add(Me.txtDescription)
        resources.ApplyResources(Me.grpOrderData, "grpOrderData")
        Me.grpOrderData.Name = "grpOrderData"
        Me.grpOrderData.TabStop = False
        'txtShiftName
        resources.ApplyResources(Me.txtShiftName, "txtShiftName")
        Me.txtShiftName.Name = "txtShiftName"
        Me.txtShiftName.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.txtShiftName.Properties.Appearance.Options.UseBackColor = True
        Me.txtShiftName.Properties.ReadOnly = True
        'lblShiftInfo
        Me.lblShiftInfo.Appearance.Options.UseTextOptions = True
        Me.lblShiftInfo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblShiftInfo, "lblShiftInfo")
        Me.lblShiftInfo.Name = "lblShiftInfo"
        'picOrderState
        Me.picOrderState.Image = My.Resources.Resources.green16x16_3
        resources.ApplyResources(Me.picOrderState, "picOrderState")
        Me.picOrderState.Name = "picOrderState"
        Me.picOrderState.TabStop = False
        'PictureBox1
        Me.PictureBox1.Image = My.Resources.Resources.Order22x22
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        'lblOrderId
        Me.lblOrderId.Appearance.Options.UseTextOptions = True
        Me.lblOrderId.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblOrderId, "lblOrderId")
        Me.lblOrderId.Name = "lblOrderId"
        'lblDescription
        Me.lblDescription.Appearance.Options.UseTextOptions = True
        Me.lblDescription.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        'txtOrderState
        resources.ApplyResources(Me.txtOrderState, "txtOrderState")
        Me.txtOrderState.Name = "txtOrderState"
        Me.txtOrderState.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.txtOrderState.Properties.Appearance.Options.UseBackColor = True
        Me.txtOrderState.Properties.ReadOnly = True
        'lblOrderNo
        Me.lblOrderNo.Appearance.Options.UseTextOptions = True
        Me.lblOrderNo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblOrderNo, "lblOrderNo")
        Me.lblOrderNo.Name = "lblOrderNo"
        'txtOrderNumber
        resources.ApplyResources(Me.txtOrderNumber, "txtOrderNumber")
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Properties.ReadOnly = True
        'txtSlaveName
        resources.ApplyResources(Me.txtSlaveName, "txtSlaveName")
        Me.txtSlaveName.Name = "txtSlaveName"
        Me.txtSlaveName.Properties.ReadOnly = True
        'lblState
        resources.ApplyResources(Me.lblState, "lblState")
        Me.lblState.Name = "lblState"
        'lblSlave
        Me.lblSlave.Appearance.Options.UseTextOptions = True
        Me.lblSlave.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblSlave, "lblSlave")
        Me.lblSlave.Name = "lblSlave"
        'txtReference
        resources.ApplyResources(Me.txtReference, "txtReference")
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Properties.ReadOnly = True
        'txtDescription
        resources.ApplyResources(Me.txtDescription, "txtDescription")
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Properties.ReadOnly = True
        'NavBarControl1
        Me.NavBarControl1.ActiveGroup = Me.navBarTime
        resources.ApplyResources(Me.NavBarControl1, "NavBarControl1")
        Me.NavBarControl1.Controls.Add(Me.NavBarGroupControlContainer3)
        Me.NavBarControl1.Controls.Add(Me.NavBarGroupControlContainer2)
        Me.NavBarControl1.Controls.Add(Me.NavBarGroupControlContainer1)
        Me.NavBarControl1.ExplorerBarGroupInterval = 5
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.navBarTime, Me.navBarFulFillment, Me.navBarProductivity})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.NavBarItem1})
        Me.NavBarControl1.LookAndFeel.SkinName = "Metropolis"
        Me.NavBarControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = CType(resources.GetObject("resource.ExpandedWidth"), Integer)
        Me.NavBarControl1.SkinExplorerBarViewScrollStyle = DevExpress.XtraNavBar.SkinExplorerBarViewScrollStyle.ScrollBar
        'navBarTime
        Me.navBarTime.AppearanceBackground.Font = CType(resources.GetObject("navBarTime.AppearanceBackground.Font"), System.Drawing.Font)
        Me.navBarTime.AppearanceBackground.Options.UseFont = True
        resources.ApplyResources(Me.navBarTime, "navBarTime")
        Me.navBarTime.ControlContainer = Me.NavBarGroupControlContainer1
        Me.navBarTime.Expanded = True
        Me.navBarTime.GroupClientHeight = 224
        Me.navBarTime.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.navBarTime.ImageOptions.SmallImage = My.Resources.Resources.white16_16
        Me.navBarTime.Name = "navBarTime"
        'NavBarGroupControlContainer1
        Me.NavBarGroupControlContainer1.Controls.Add(Me.RealGrossProductionTimeTextBox)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.TargetGrossProductionTimeTextBox)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.RealGrossProductionTimeLabel)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.GrossProductionTimeLabel)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.OrderTimeAdditionalDetailsLabel)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.lblTarget)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.txtRealEndTime)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.lblReal)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.RealNettoProductionTimeTextBox)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.txtRealBeginTime)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.txtTargetSetupTime)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.txtTargetEndTime)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.txtRealSetupTime)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.TargetNettoProductionTimeTextBox)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.txtTargetBeginTime)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.lblSetupTime)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.lblRealEndTime)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.lblBeginTime)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.NettoProductionTimeLabel)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.lblEndTime)
        Me.NavBarGroupControlContainer1.Name = "NavBarGroupControlContainer1"
        resources.ApplyResources(Me.NavBarGroupControlContainer1, "NavBarGroupControlContainer1")
        'RealGrossProductionTimeTextBox
        resources.ApplyResources(Me.RealGrossProductionTimeTextBox, "RealGrossProductionTimeTextBox")
        Me.RealGrossProductionTimeTextBox.Name = "RealGrossProductionTimeTextBox"
        Me.RealGrossProductionTimeTextBox.Properties.NullText = resources.GetString("RealGrossProductionTimeTextBox.Properties.NullText")
        Me.RealGrossProductionTimeTextBox.Properties.ReadOnly = True
        'TargetGrossProductionTimeTextBox
        resources.ApplyResources(Me.TargetGrossProductionTimeTextBox, "TargetGrossProductionTimeTextBox")
        Me.TargetGrossProductionTimeTextBox.Name = "TargetGrossProductionTimeTextBox"
        Me.TargetGrossProductionTimeTextBox.Properties.NullText = resources.GetString("TargetGrossProductionTimeTextBox.Properties.NullText")
        Me.TargetGrossProductionTimeTextBox.Properties.ReadOnly = True
        'RealGrossProductionTimeLabel
        resources.ApplyResources(Me.RealGrossProductionTimeLabel, "RealGrossProductionTimeLabel")
        Me.RealGrossProductionTimeLabel.Name = "RealGrossProductionTimeLabel"
        'GrossProductionTimeLabel
        Me.GrossProductionTimeLabel.Appearance.Options.UseTextOptions = True
        Me.GrossProductionTimeLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.GrossProductionTimeLabel, "GrossProductionTimeLabel")
        Me.GrossProductionTimeLabel.Name = "GrossProductionTimeLabel"
        'OrderTimeAdditionalDetailsLabel
        Me.OrderTimeAdditionalDetailsLabel.Appearance.Font = CType(resources.GetObject("OrderTimeAdditionalDetailsLabel.Appearance.Font"), System.Drawing.Font)
        Me.OrderTimeAdditionalDetailsLabel.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.OrderTimeAdditionalDetailsLabel.Appearance.Options.UseFont = True
        Me.OrderTimeAdditionalDetailsLabel.Appearance.Options.UseForeColor = True
        Me.OrderTimeAdditionalDetailsLabel.Appearance.Options.UseTextOptions = True
        Me.OrderTimeAdditionalDetailsLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.OrderTimeAdditionalDetailsLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.OrderTimeAdditionalDetailsLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.OrderTimeAdditionalDetailsLabel, "OrderTimeAdditionalDetailsLabel")
        Me.OrderTimeAdditionalDetailsLabel.Name = "OrderTimeAdditionalDetailsLabel"
        'lblTarget
        Me.lblTarget.Appearance.Font = CType(resources.GetObject("lblTarget.Appearance.Font"), System.Drawing.Font)
        Me.lblTarget.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.lblTarget, "lblTarget")
        Me.lblTarget.Name = "lblTarget"
        'txtRealEndTime
        resources.ApplyResources(Me.txtRealEndTime, "txtRealEndTime")
        Me.txtRealEndTime.Name = "txtRealEndTime"
        Me.txtRealEndTime.Properties.Mask.EditMask = resources.GetString("txtRealEndTime.Properties.Mask.EditMask")
        Me.txtRealEndTime.Properties.Mask.MaskType = CType(resources.GetObject("txtRealEndTime.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtRealEndTime.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtRealEndTime.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtRealEndTime.Properties.NullText = resources.GetString("txtRealEndTime.Properties.NullText")
        Me.txtRealEndTime.Properties.ReadOnly = True
        'lblReal
        Me.lblReal.Appearance.Font = CType(resources.GetObject("lblReal.Appearance.Font"), System.Drawing.Font)
        Me.lblReal.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.lblReal, "lblReal")
        Me.lblReal.Name = "lblReal"
        'RealNettoProductionTimeTextBox
        resources.ApplyResources(Me.RealNettoProductionTimeTextBox, "RealNettoProductionTimeTextBox")
        Me.RealNettoProductionTimeTextBox.Name = "RealNettoProductionTimeTextBox"
        Me.RealNettoProductionTimeTextBox.Properties.NullText = resources.GetString("RealNettoProductionTimeTextBox.Properties.NullText")
        Me.RealNettoProductionTimeTextBox.Properties.ReadOnly = True
        'txtRealBeginTime
        resources.ApplyResources(Me.txtRealBeginTime, "txtRealBeginTime")
        Me.txtRealBeginTime.Name = "txtRealBeginTime"
        Me.txtRealBeginTime.Properties.Mask.EditMask = resources.GetString("txtRealBeginTime.Properties.Mask.EditMask")
        Me.txtRealBeginTime.Properties.Mask.MaskType = CType(resources.GetObject("txtRealBeginTime.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtRealBeginTime.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtRealBeginTime.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtRealBeginTime.Properties.NullText = resources.GetString("txtRealBeginTime.Properties.NullText")
        Me.txtRealBeginTime.Properties.ReadOnly = True
        'txtTargetSetupTime
        resources.ApplyResources(Me.txtTargetSetupTime, "txtTargetSetupTime")
        Me.txtTargetSetupTime.Name = "txtTargetSetupTime"
        Me.txtTargetSetupTime.Properties.NullText = resources.GetString("txtTargetSetupTime.Properties.NullText")
        Me.txtTargetSetupTime.Properties.ReadOnly = True
        'txtTargetEndTime
        resources.ApplyResources(Me.txtTargetEndTime, "txtTargetEndTime")
        Me.txtTargetEndTime.Name = "txtTargetEndTime"
        Me.txtTargetEndTime.Properties.Mask.EditMask = resources.GetString("txtTargetEndTime.Properties.Mask.EditMask")
        Me.txtTargetEndTime.Properties.Mask.MaskType = CType(resources.GetObject("txtTargetEndTime.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtTargetEndTime.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtTargetEndTime.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtTargetEndTime.Properties.NullText = resources.GetString("txtTargetEndTime.Properties.NullText")
        Me.txtTargetEndTime.Properties.ReadOnly = True
        'txtRealSetupTime
        resources.ApplyResources(Me.txtRealSetupTime, "txtRealSetupTime")
        Me.txtRealSetupTime.Name = "txtRealSetupTime"
        Me.txtRealSetupTime.Properties.NullText = resources.GetString("txtRealSetupTime.Properties.NullText")
        Me.txtRealSetupTime.Properties.ReadOnly = True
        'TargetNettoProductionTimeTextBox
        resources.ApplyResources(Me.TargetNettoProductionTimeTextBox, "TargetNettoProductionTimeTextBox")
        Me.TargetNettoProductionTimeTextBox.Name = "TargetNettoProductionTimeTextBox"
        Me.TargetNettoProductionTimeTextBox.Properties.NullText = resources.GetString("TargetNettoProductionTimeTextBox.Properties.NullText")
        Me.TargetNettoProductionTimeTextBox.Properties.ReadOnly = True
        'txtTargetBeginTime
        resources.ApplyResources(Me.txtTargetBeginTime, "txtTargetBeginTime")
        Me.txtTargetBeginTime.Name = "txtTargetBeginTime"
        Me.txtTargetBeginTime.Properties.Mask.EditMask = resources.GetString("txtTargetBeginTime.Properties.Mask.EditMask")
        Me.txtTargetBeginTime.Properties.Mask.MaskType = CType(resources.GetObject("txtTargetBeginTime.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtTargetBeginTime.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtTargetBeginTime.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtTargetBeginTime.Properties.NullText = resources.GetString("txtTargetBeginTime.Properties.NullText")
        Me.txtTargetBeginTime.Properties.ReadOnly = True
        'lblSetupTime
        Me.lblSetupTime.Appearance.Options.UseTextOptions = True
        Me.lblSetupTime.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblSetupTime, "lblSetupTime")
        Me.lblSetupTime.Name = "lblSetupTime"
        'lblRealEndTime
        resources.ApplyResources(Me.lblRealEndTime, "lblRealEndTime")
        Me.lblRealEndTime.Name = "lblRealEndTime"
        'lblBeginTime
        Me.lblBeginTime.Appearance.Options.UseTextOptions = True
        Me.lblBeginTime.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblBeginTime, "lblBeginTime")
        Me.lblBeginTime.Name = "lblBeginTime"
        'NettoProductionTimeLabel
        Me.NettoProductionTimeLabel.Appearance.Options.UseTextOptions = True
        Me.NettoProductionTimeLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.NettoProductionTimeLabel, "NettoProductionTimeLabel")
        Me.NettoProductionTimeLabel.Name = "NettoProductionTimeLabel"
        'lblEndTime
        Me.lblEndTime.Appearance.Options.UseTextOptions = True
        Me.lblEndTime.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblEndTime, "lblEndTime")
        Me.lblEndTime.Name = "lblEndTime"
        'NavBarGroupControlContainer3
        Me.NavBarGroupControlContainer3.Controls.Add(Me.lblNoProductiveData)
        Me.NavBarGroupControlContainer3.Controls.Add(Me.chartProductivity)
        Me.NavBarGroupControlContainer3.Name = "NavBarGroupControlContainer3"
        resources.ApplyResources(Me.NavBarGroupControlContainer3, "NavBarGroupControlContainer3")
        'lblNoProductiveData
        Me.lblNoProductiveData.Appearance.Options.UseTextOptions = True
        Me.lblNoProductiveData.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblNoProductiveData.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        resources.ApplyResources(Me.lblNoProductiveData, "lblNoProductiveData")
        Me.lblNoProductiveData.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblNoProductiveData.Name = "lblNoProductiveData"
        'chartProductivity
        Me.chartProductivity.AppearanceNameSerializable = "Light"
        Me.chartProductivity.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram4.AxisX.MinorCount = 2
        XyDiagram4.AxisX.VisibleInPanesSerializable = "-1"
        ConstantLine4.AxisValueSerializable = "100"
        ConstantLine4.Color = System.Drawing.Color.DarkRed
        ConstantLine4.LegendName = "Default Legend"
        ConstantLine4.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
        ConstantLine4.LineStyle.Thickness = 3
        ConstantLine4.Name = ""
        ConstantLine4.Title.Visible = False
        XyDiagram4.AxisY.ConstantLines.AddRange(New DevExpress.XtraCharts.ConstantLine() {ConstantLine4})
        XyDiagram4.AxisY.Interlaced = True
        XyDiagram4.AxisY.Label.ResolveOverlappingOptions.AllowRotate = CType(resources.GetObject("resource.AllowRotate"), Boolean)
        XyDiagram4.AxisY.Label.ResolveOverlappingOptions.AllowStagger = CType(resources.GetObject("resource.AllowStagger"), Boolean)
        XyDiagram4.AxisY.Label.TextPattern = "{V:n1} Sek."
        XyDiagram4.AxisY.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram4.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram4.Rotated = True
        Me.chartProductivity.Diagram = XyDiagram4
        Me.chartProductivity.Legend.AlignmentHorizontal = CType(resources.GetObject("chartProductivity.Legend.AlignmentHorizontal"), DevExpress.XtraCharts.LegendAlignmentHorizontal)
        Me.chartProductivity.Legend.AlignmentVertical = CType(resources.GetObject("chartProductivity.Legend.AlignmentVertical"), DevExpress.XtraCharts.LegendAlignmentVertical)
        Me.chartProductivity.Legend.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chartProductivity.Legend.Border.Color = System.Drawing.Color.Gray
        Me.chartProductivity.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight
        Me.chartProductivity.Legend.EquallySpacedItems = False
        Me.chartProductivity.Legend.Name = "Default Legend"
        Me.chartProductivity.Legend.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Me.chartProductivity, "chartProductivity")
        Me.chartProductivity.Name = "chartProductivity"
        Me.chartProductivity.PaletteName = "Nature Colors"
        Me.chartProductivity.PaletteRepository.Add("Farbpalette1", New DevExpress.XtraCharts.Palette("Farbpalette1", DevExpress.XtraCharts.PaletteScaleMode.Repeat, New DevExpress.XtraCharts.PaletteEntry() {New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(27, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(72, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(23, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(23, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.Silver, System.Drawing.Color.Silver)}))
        Me.chartProductivity.PaletteRepository.Add("Farbpalette2", New DevExpress.XtraCharts.Palette("Farbpalette2", DevExpress.XtraCharts.PaletteScaleMode.Repeat, New DevExpress.XtraCharts.PaletteEntry() {New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(139, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(139, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer)))}))
        Series5.CrosshairLabelPattern = "{V}%"
        SideBySideBarSeriesLabel2.Position = DevExpress.XtraCharts.BarSeriesLabelPosition.Center
        resources.ApplyResources(SideBySideBarSeriesLabel2, "SideBySideBarSeriesLabel1")
        SideBySideBarSeriesLabel2.TextPattern = "1,4"
        Series5.Label = SideBySideBarSeriesLabel2
        Series5.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[True]
        Series5.LegendTextPattern = "{A}"
        resources.ApplyResources(Series5, "Series1")
        Series5.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint5})
        SideBySideBarSeriesView5.ColorEach = True
        SideBySideBarSeriesView5.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions7.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.BottomToTop
        SideBySideBarSeriesView5.FillStyle.Options = RectangleGradientFillOptions7
        Series5.View = SideBySideBarSeriesView5
        Me.chartProductivity.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series5}
        ChartTitle7.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(ChartTitle7, "ChartTitle1")
        ChartTitle7.Indent = 0
        ChartTitle7.MaxLineCount = 1
        ChartTitle7.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        Me.chartProductivity.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle7})
        'NavBarGroupControlContainer2
        Me.NavBarGroupControlContainer2.Controls.Add(Me.lblFactorUnit)
        Me.NavBarGroupControlContainer2.Controls.Add(Me.lblCorretionAmountUnit)
        Me.NavBarGroupControlContainer2.Controls.Add(Me.lblNoFulfillmentData)
        Me.NavBarGroupControlContainer2.Controls.Add(Me.chartFulfillment)
        Me.NavBarGroupControlContainer2.Controls.Add(Me.txtFactor)
        Me.NavBarGroupControlContainer2.Controls.Add(Me.lblCorrectionAmount)
        Me.NavBarGroupControlContainer2.Controls.Add(Me.lblFactor)
        Me.NavBarGroupControlContainer2.Controls.Add(Me.txtCorrectionAmount)
        Me.NavBarGroupControlContainer2.Name = "NavBarGroupControlContainer2"
        resources.ApplyResources(Me.NavBarGroupControlContainer2, "NavBarGroupControlContainer2")
        'lblFactorUnit
        resources.ApplyResources(Me.lblFactorUnit, "lblFactorUnit")
        Me.lblFactorUnit.Name = "lblFactorUnit"
        'lblCorretionAmountUnit
        resources.ApplyResources(Me.lblCorretionAmountUnit, "lblCorretionAmountUnit")
        Me.lblCorretionAmountUnit.Name = "lblCorretionAmountUnit"
        'lblNoFulfillmentData
        Me.lblNoFulfillmentData.Appearance.Options.UseTextOptions = True
        Me.lblNoFulfillmentData.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblNoFulfillmentData.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        resources.ApplyResources(Me.lblNoFulfillmentData, "lblNoFulfillmentData")
        Me.lblNoFulfillmentData.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblNoFulfillmentData.Name = "lblNoFulfillmentData"
        'chartFulfillment
        Me.chartFulfillment.AppearanceNameSerializable = "Light"
        Me.chartFulfillment.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram3.AxisX.Tickmarks.MinorVisible = False
        XyDiagram3.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram3.AxisY.AutoScaleBreaks.MaxCount = 3
        ConstantLine3.AxisValueSerializable = "100000"
        ConstantLine3.Color = System.Drawing.Color.DarkRed
        ConstantLine3.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
        ConstantLine3.LineStyle.Thickness = 3
        ConstantLine3.Name = "Soll aktuell: 58.004"
        ConstantLine3.Title.Visible = False
        XyDiagram3.AxisY.ConstantLines.AddRange(New DevExpress.XtraCharts.ConstantLine() {ConstantLine3})
        XyDiagram3.AxisY.Interlaced = True
        XyDiagram3.AxisY.Label.ResolveOverlappingOptions.MinIndent = CType(resources.GetObject("resource.MinIndent"), Integer)
        XyDiagram3.AxisY.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram3.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram3.Rotated = True
        Me.chartFulfillment.Diagram = XyDiagram3
        Me.chartFulfillment.Legend.AlignmentHorizontal = CType(resources.GetObject("chartFulfillment.Legend.AlignmentHorizontal"), DevExpress.XtraCharts.LegendAlignmentHorizontal)
        Me.chartFulfillment.Legend.AlignmentVertical = CType(resources.GetObject("chartFulfillment.Legend.AlignmentVertical"), DevExpress.XtraCharts.LegendAlignmentVertical)
        Me.chartFulfillment.Legend.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chartFulfillment.Legend.Border.Color = System.Drawing.Color.Gray
        Me.chartFulfillment.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight
        Me.chartFulfillment.Legend.Name = "Default Legend"
        Me.chartFulfillment.Legend.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Me.chartFulfillment, "chartFulfillment")
        Me.chartFulfillment.Name = "chartFulfillment"
        Me.chartFulfillment.PaletteName = "Farbpalette3"
        Me.chartFulfillment.PaletteRepository.Add("Farbpalette1", New DevExpress.XtraCharts.Palette("Farbpalette1", DevExpress.XtraCharts.PaletteScaleMode.Repeat, New DevExpress.XtraCharts.PaletteEntry() {New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(214, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(214, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(155, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(155, Byte), Integer)))}))
        Me.chartFulfillment.PaletteRepository.Add("Farbpalette2", New DevExpress.XtraCharts.Palette("Farbpalette2", DevExpress.XtraCharts.PaletteScaleMode.Repeat, New DevExpress.XtraCharts.PaletteEntry() {New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(169, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(169, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer)))}))
        Me.chartFulfillment.PaletteRepository.Add("Farbpalette3", New DevExpress.XtraCharts.Palette("Farbpalette3", DevExpress.XtraCharts.PaletteScaleMode.Repeat, New DevExpress.XtraCharts.PaletteEntry() {New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(9, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(67, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(27, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(72, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(58, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(76, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(70, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(144, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(82, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(23, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(49, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(27, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(161, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(0, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(113, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(141, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(104, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(134, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(181, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(115, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(149, Byte), Integer)))}))
        SideBySideBarSeriesLabel1.Position = DevExpress.XtraCharts.BarSeriesLabelPosition.Center
        SideBySideBarSeriesLabel1.ShowForZeroValues = True
        Series4.Label = SideBySideBarSeriesLabel1
        Series4.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Series4, "Series2")
        Series4.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint4})
        Me.chartFulfillment.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series4}
        Me.chartFulfillment.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        ChartTitle2.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(ChartTitle2, "ChartTitle2")
        ChartTitle2.Indent = 0
        ChartTitle2.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        Me.chartFulfillment.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle2})
        'txtFactor
        resources.ApplyResources(Me.txtFactor, "txtFactor")
        Me.txtFactor.Name = "txtFactor"
        Me.txtFactor.Properties.Appearance.Options.UseTextOptions = True
        Me.txtFactor.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtFactor.Properties.Mask.EditMask = resources.GetString("txtFactor.Properties.Mask.EditMask")
        Me.txtFactor.Properties.Mask.MaskType = CType(resources.GetObject("txtFactor.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtFactor.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtFactor.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtFactor.Properties.ReadOnly = True
        'lblCorrectionAmount
        resources.ApplyResources(Me.lblCorrectionAmount, "lblCorrectionAmount")
        Me.lblCorrectionAmount.Name = "lblCorrectionAmount"
        'lblFactor
        resources.ApplyResources(Me.lblFactor, "lblFactor")
        Me.lblFactor.Name = "lblFactor"
        'txtCorrectionAmount
        resources.ApplyResources(Me.txtCorrectionAmount, "txtCorrectionAmount")
        Me.txtCorrectionAmount.Name = "txtCorrectionAmount"
        Me.txtCorrectionAmount.Properties.Appearance.Options.UseTextOptions = True
        Me.txtCorrectionAmount.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtCorrectionAmount.Properties.Mask.EditMask = resources.GetString("txtCorrectionAmount.Properties.Mask.EditMask")
        Me.txtCorrectionAmount.Properties.Mask.MaskType = CType(resources.GetObject("txtCorrectionAmount.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtCorrectionAmount.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtCorrectionAmount.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtCorrectionAmount.Properties.ReadOnly = True
        'navBarFulFillment
        resources.ApplyResources(Me.navBarFulFillment, "navBarFulFillment")
        Me.navBarFulFillment.ControlContainer = Me.NavBarGroupControlContainer2
        Me.navBarFulFillment.Expanded = True
        Me.navBarFulFillment.GroupClientHeight = 247
        Me.navBarFulFillment.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.navBarFulFillment.ImageOptions.SmallImage = My.Resources.Resources.white16_16
        Me.navBarFulFillment.Name = "navBarFulFillment"
        'navBarProductivity
        resources.ApplyResources(Me.navBarProductivity, "navBarProductivity")
        Me.navBarProductivity.ControlContainer = Me.NavBarGroupControlContainer3
        Me.navBarProductivity.Expanded = True
        Me.navBarProductivity.GroupClientHeight = 236
        Me.navBarProductivity.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.navBarProductivity.ImageOptions.SmallImage = My.Resources.Resources.white16_16
        Me.navBarProductivity.Name = "navBarProductivity"
        'NavBarItem1
        resources.ApplyResources(Me.NavBarItem1, "NavBarItem1")
        Me.NavBarItem1.Name = "NavBarItem1"
        'mnuSwitchView
        Me.mnuSwitchView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSwichToProductivity, Me.mnuSwitchToRuntime})
        Me.mnuSwitchView.Name = "mnuSwitchView"
        resources.ApplyResources(Me.mnuSwitchView, "mnuSwitchView")
        'mnuSwichToProductivity
        Me.mnuSwichToProductivity.Image = My.Resources.Resources.Piechart1
        Me.mnuSwichToProductivity.Name = "mnuSwichToProductivity"
        resources.ApplyResources(Me.mnuSwichToProductivity, "mnuSwichToProductivity")
        'mnuSwitchToRuntime
        Me.mnuSwitchToRuntime.Image = My.Resources.Resources.Pointgraph1
        Me.mnuSwitchToRuntime.Name = "mnuSwitchToRuntime"
        resources.ApplyResources(Me.mnuSwitchToRuntime, "mnuSwitchToRuntime")
        'tmrFilterReload
        Me.tmrFilterReload.Interval = 800
        'LinearScaleComponent1
        Me.LinearScaleComponent1.AppearanceMajorTickmark.BorderBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.LinearScaleComponent1.AppearanceMajorTickmark.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.LinearScaleComponent1.AppearanceMinorTickmark.BorderBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.LinearScaleComponent1.AppearanceMinorTickmark.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.LinearScaleComponent1.AppearanceTickmarkText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LinearScaleComponent1.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#C00000")
        Me.LinearScaleComponent1.EndPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 37.0!)
        Me.LinearScaleComponent1.MajorTickCount = 6
        Me.LinearScaleComponent1.MajorTickmark.FormatString = resources.GetString("LinearScaleComponent1.MajorTickmark.FormatString")
        Me.LinearScaleComponent1.MajorTickmark.ShapeOffset = 6.0!
        Me.LinearScaleComponent1.MajorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.LargeSliderR2
        Me.LinearScaleComponent1.MajorTickmark.TextOffset = 35.0!
        Me.LinearScaleComponent1.MajorTickmark.TextOrientation = DevExpress.XtraGauges.Core.Model.LabelOrientation.BottomToTop
        Me.LinearScaleComponent1.MaxValue = 500.0!
        Me.LinearScaleComponent1.MinorTickCount = 4
        Me.LinearScaleComponent1.MinorTickmark.ShapeOffset = 6.0!
        Me.LinearScaleComponent1.MinorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.MediumSliderR2
        Me.LinearScaleComponent1.Name = "scale1"
        Me.LinearScaleComponent1.StartPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 212.0!)
        Me.LinearScaleComponent1.Value = 200.0!
        'LinearScaleComponent2
        Me.LinearScaleComponent2.AppearanceMajorTickmark.BorderBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.LinearScaleComponent2.AppearanceMajorTickmark.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.LinearScaleComponent2.AppearanceMinorTickmark.BorderBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.LinearScaleComponent2.AppearanceMinorTickmark.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.LinearScaleComponent2.AppearanceTickmarkText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LinearScaleComponent2.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#C00000")
        Me.LinearScaleComponent2.EndPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 37.0!)
        Me.LinearScaleComponent2.MajorTickCount = 6
        Me.LinearScaleComponent2.MajorTickmark.FormatString = resources.GetString("LinearScaleComponent2.MajorTickmark.FormatString")
        Me.LinearScaleComponent2.MajorTickmark.ShapeOffset = -18.0!
        Me.LinearScaleComponent2.MajorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.LargeSliderR2
        Me.LinearScaleComponent2.MajorTickmark.TextOffset = -32.0!
        Me.LinearScaleComponent2.MajorTickmark.TextOrientation = DevExpress.XtraGauges.Core.Model.LabelOrientation.BottomToTop
        Me.LinearScaleComponent2.MaxValue = 50.0!
        Me.LinearScaleComponent2.MinorTickCount = 4
        Me.LinearScaleComponent2.MinorTickmark.ShapeOffset = -12.0!
        Me.LinearScaleComponent2.MinorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.MediumSliderR2
        Me.LinearScaleComponent2.Name = "scale2"
        Me.LinearScaleComponent2.StartPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 212.0!)
        'LinearScaleBackgroundLayerComponent1
        Me.LinearScaleBackgroundLayerComponent1.LinearScale = Me.LinearScaleComponent1
        Me.LinearScaleBackgroundLayerComponent1.Name = "bg1"
        Me.LinearScaleBackgroundLayerComponent1.ScaleEndPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.505!, 0.14!)
        Me.LinearScaleBackgroundLayerComponent1.ScaleStartPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.505!, 0.85!)
        Me.LinearScaleBackgroundLayerComponent1.ShapeType = DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType.CustomSlider1
        Me.LinearScaleBackgroundLayerComponent1.ZOrder = 1000
        'LinearScaleLevelComponent1
        Me.LinearScaleLevelComponent1.LinearScale = Me.LinearScaleComponent1
        Me.LinearScaleLevelComponent1.Name = "level1"
        Me.LinearScaleLevelComponent1.ShapeType = DevExpress.XtraGauges.Core.Model.LevelShapeSetType.CustomSlider1
        Me.LinearScaleLevelComponent1.ZOrder = -50
        'CircularGauge1
        Me.CircularGauge1.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent() {Me.ArcScaleBackgroundLayerComponent1})
        Me.CircularGauge1.Bounds = New System.Drawing.Rectangle(4, 2, 114, 102)
        Me.CircularGauge1.Name = "CircularGauge1"
        Me.CircularGauge1.Needles.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent() {Me.ArcScaleNeedleComponent1})
        Me.CircularGauge1.ProportionalStretch = False
        Me.CircularGauge1.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent() {Me.ArcScaleComponent1})
        Me.CircularGauge1.SpindleCaps.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleSpindleCapComponent() {Me.ArcScaleSpindleCapComponent1})
        'ArcScaleBackgroundLayerComponent1
        Me.ArcScaleBackgroundLayerComponent1.ArcScale = Me.ArcScaleComponent1
        Me.ArcScaleBackgroundLayerComponent1.Name = "bg1"
        Me.ArcScaleBackgroundLayerComponent1.ScaleCenterPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.273!, 0.723!)
        Me.ArcScaleBackgroundLayerComponent1.Shader = New DevExpress.XtraGauges.Core.Drawing.StyleShader("Colors[Style1:WhiteSmoke;Style2:Silver]")
        Me.ArcScaleBackgroundLayerComponent1.ShapeType = DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType.CustomShape2
        Me.ArcScaleBackgroundLayerComponent1.ZOrder = 1000
        'ArcScaleComponent1
        Me.ArcScaleComponent1.AppearanceMajorTickmark.BorderBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent1.AppearanceMajorTickmark.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent1.AppearanceMinorTickmark.BorderBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent1.AppearanceMinorTickmark.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent1.AppearanceScale.Brush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:Black")
        Me.ArcScaleComponent1.AppearanceScale.Width = 1.0!
        Me.ArcScaleComponent1.AppearanceTickmarkText.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.ArcScaleComponent1.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:Black")
        Me.ArcScaleComponent1.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(70.0!, 180.0!)
        Me.ArcScaleComponent1.EndAngle = -1.0!
        Me.ArcScaleComponent1.MajorTickCount = 5
        Me.ArcScaleComponent1.MajorTickmark.FormatString = resources.GetString("ArcScaleComponent1.MajorTickmark.FormatString")
        Me.ArcScaleComponent1.MajorTickmark.ShapeScale = New DevExpress.XtraGauges.Core.Base.FactorF2D(0.9!, 1.0!)
        Me.ArcScaleComponent1.MajorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.CustomShape1
        Me.ArcScaleComponent1.MajorTickmark.TextOffset = 33.0!
        Me.ArcScaleComponent1.MajorTickmark.TextOrientation = DevExpress.XtraGauges.Core.Model.LabelOrientation.LeftToRight
        Me.ArcScaleComponent1.MaxValue = 100.0!
        Me.ArcScaleComponent1.MinorTickCount = 4
        Me.ArcScaleComponent1.MinorTickmark.ShapeScale = New DevExpress.XtraGauges.Core.Base.FactorF2D(0.5!, 1.8!)
        Me.ArcScaleComponent1.MinorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.CustomShape0
        Me.ArcScaleComponent1.Name = "scale1"
        Me.ArcScaleComponent1.RadiusX = 105.0!
        Me.ArcScaleComponent1.RadiusY = 105.0!
        ArcScaleRange4.AppearanceRange.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.LinearGradientBrushObject("Geometry[Start:0.3, 2.5;End:-4, 1] Colors[Start:LimeGreen;End:Red]")
        ArcScaleRange4.EndValue = 101.0!
        ArcScaleRange4.Name = "Range0"
        ArcScaleRange4.ShapeOffset = 0.0!
        Me.ArcScaleComponent1.Ranges.AddRange(New DevExpress.XtraGauges.Core.Model.IRange() {ArcScaleRange4})
        Me.ArcScaleComponent1.StartAngle = -89.0!
        Me.ArcScaleComponent1.Value = 60.0!
        'ArcScaleNeedleComponent1
        Me.ArcScaleNeedleComponent1.ArcScale = Me.ArcScaleComponent1
        Me.ArcScaleNeedleComponent1.EndOffset = 7.0!
        Me.ArcScaleNeedleComponent1.Name = "needle1"
        Me.ArcScaleNeedleComponent1.ShapeType = DevExpress.XtraGauges.Core.Model.NeedleShapeType.CustomNeedleShape5
        Me.ArcScaleNeedleComponent1.ZOrder = -50
        'ArcScaleSpindleCapComponent1
        Me.ArcScaleSpindleCapComponent1.ArcScale = Me.ArcScaleComponent1
        Me.ArcScaleSpindleCapComponent1.Name = "cap1"
        Me.ArcScaleSpindleCapComponent1.ShapeType = DevExpress.XtraGauges.Core.Model.SpindleCapShapeType.Style2
        Me.ArcScaleSpindleCapComponent1.Size = New System.Drawing.SizeF(45.0!, 45.0!)
        Me.ArcScaleSpindleCapComponent1.ZOrder = -100
        'CircularGauge2
        Me.CircularGauge2.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent() {Me.ArcScaleBackgroundLayerComponent2})
        Me.CircularGauge2.Bounds = New System.Drawing.Rectangle(4, 2, 114, 102)
        Me.CircularGauge2.Name = "CircularGauge2"
        Me.CircularGauge2.Needles.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent() {Me.ArcScaleNeedleComponent2})
        Me.CircularGauge2.ProportionalStretch = False
        Me.CircularGauge2.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent() {Me.ArcScaleComponent2})
        Me.CircularGauge2.SpindleCaps.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleSpindleCapComponent() {Me.ArcScaleSpindleCapComponent2})
        'ArcScaleBackgroundLayerComponent2
        Me.ArcScaleBackgroundLayerComponent2.ArcScale = Me.ArcScaleComponent2
        Me.ArcScaleBackgroundLayerComponent2.Name = "bg1"
        Me.ArcScaleBackgroundLayerComponent2.ScaleCenterPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.273!, 0.723!)
        Me.ArcScaleBackgroundLayerComponent2.Shader = New DevExpress.XtraGauges.Core.Drawing.StyleShader("Colors[Style1:WhiteSmoke;Style2:Silver]")
        Me.ArcScaleBackgroundLayerComponent2.ShapeType = DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType.CustomShape2
        Me.ArcScaleBackgroundLayerComponent2.ZOrder = 1000
        'ArcScaleComponent2
        Me.ArcScaleComponent2.AppearanceMajorTickmark.BorderBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent2.AppearanceMajorTickmark.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent2.AppearanceMinorTickmark.BorderBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent2.AppearanceMinorTickmark.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent2.AppearanceScale.Brush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:Black")
        Me.ArcScaleComponent2.AppearanceScale.Width = 1.0!
        Me.ArcScaleComponent2.AppearanceTickmarkText.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.ArcScaleComponent2.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:Black")
        Me.ArcScaleComponent2.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(70.0!, 180.0!)
        Me.ArcScaleComponent2.EndAngle = -1.0!
        Me.ArcScaleComponent2.MajorTickCount = 5
        Me.ArcScaleComponent2.MajorTickmark.FormatString = resources.GetString("ArcScaleComponent2.MajorTickmark.FormatString")
        Me.ArcScaleComponent2.MajorTickmark.ShapeScale = New DevExpress.XtraGauges.Core.Base.FactorF2D(0.9!, 1.0!)
        Me.ArcScaleComponent2.MajorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.CustomShape1
        Me.ArcScaleComponent2.MajorTickmark.TextOffset = 33.0!
        Me.ArcScaleComponent2.MajorTickmark.TextOrientation = DevExpress.XtraGauges.Core.Model.LabelOrientation.LeftToRight
        Me.ArcScaleComponent2.MaxValue = 100.0!
        Me.ArcScaleComponent2.MinorTickCount = 4
        Me.ArcScaleComponent2.MinorTickmark.ShapeScale = New DevExpress.XtraGauges.Core.Base.FactorF2D(0.5!, 1.8!)
        Me.ArcScaleComponent2.MinorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.CustomShape0
        Me.ArcScaleComponent2.Name = "scale1"
        Me.ArcScaleComponent2.RadiusX = 105.0!
        Me.ArcScaleComponent2.RadiusY = 105.0!
        ArcScaleRange5.AppearanceRange.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.LinearGradientBrushObject("Geometry[Start:0.3, 2.5;End:-4, 1] Colors[Start:LimeGreen;End:Red]")
        ArcScaleRange5.EndValue = 101.0!
        ArcScaleRange5.Name = "Range0"
        ArcScaleRange5.ShapeOffset = 0.0!
        Me.ArcScaleComponent2.Ranges.AddRange(New DevExpress.XtraGauges.Core.Model.IRange() {ArcScaleRange5})
        Me.ArcScaleComponent2.StartAngle = -89.0!
        Me.ArcScaleComponent2.Value = 60.0!
        'ArcScaleNeedleComponent2
        Me.ArcScaleNeedleComponent2.ArcScale = Me.ArcScaleComponent2
        Me.ArcScaleNeedleComponent2.EndOffset = 7.0!
        Me.ArcScaleNeedleComponent2.Name = "needle1"
        Me.ArcScaleNeedleComponent2.ShapeType = DevExpress.XtraGauges.Core.Model.NeedleShapeType.CustomNeedleShape5
        Me.ArcScaleNeedleComponent2.ZOrder = -50
        'ArcScaleSpindleCapComponent2
        Me.ArcScaleSpindleCapComponent2.ArcScale = Me.ArcScaleComponent2
        Me.ArcScaleSpindleCapComponent2.Name = "cap1"
        Me.ArcScaleSpindleCapComponent2.ShapeType = DevExpress.XtraGauges.Core.Model.SpindleCapShapeType.Style2
        Me.ArcScaleSpindleCapComponent2.Size = New System.Drawing.SizeF(45.0!, 45.0!)
        Me.ArcScaleSpindleCapComponent2.ZOrder = -100
        'ImageList1
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        resources.ApplyResources(Me.ImageList1, "ImageList1")
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        'OrderPopupMenu
        Me.OrderPopupMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxStopWaitOrder, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxStartOrder), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxStartWithCounter), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxStartWithState), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxStopOrder), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxEditOrder, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxCopyOrder), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxDeleteOrder, True)})
        Me.OrderPopupMenu.Manager = Me.BarManager1
        Me.OrderPopupMenu.Name = "OrderPopupMenu"
        'OrdersForm
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.splOrderDetail)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "OrdersForm"
        CType(Me.splOrderDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splOrderDetail.ResumeLayout(False)
        CType(Me.btnResetDateFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDateEnd.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDateEnd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDateStart.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDateStart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.splOrderTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splOrderTemplate.ResumeLayout(False)
        CType(Me.grdOverview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSlave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.prgFulfillment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpRecurringOrders.ResumeLayout(False)
        Me.tlpRecurringOrders.PerformLayout()
        CType(Me.grdOrderTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewOrderTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOrderTemplateEnabled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboStateFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescriptionFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboSlaveFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReferenceFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOrderData.ResumeLayout(False)
        Me.grpOrderData.PerformLayout()
        CType(Me.txtShiftName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOrderState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderState.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSlaveName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReference.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavBarControl1.ResumeLayout(False)
        Me.NavBarGroupControlContainer1.ResumeLayout(False)
        Me.NavBarGroupControlContainer1.PerformLayout()
        CType(Me.RealGrossProductionTimeTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetGrossProductionTimeTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRealEndTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RealNettoProductionTimeTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRealBeginTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetSetupTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetEndTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRealSetupTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetNettoProductionTimeTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetBeginTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavBarGroupControlContainer3.ResumeLayout(False)
        CType(XyDiagram4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chartProductivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavBarGroupControlContainer2.ResumeLayout(False)
        Me.NavBarGroupControlContainer2.PerformLayout()
        CType(XyDiagram3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chartFulfillment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFactor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrectionAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuSwitchView.ResumeLayout(False)
        CType(Me.LinearScaleComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinearScaleComponent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinearScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinearScaleLevelComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CircularGauge1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleNeedleComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleSpindleCapComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CircularGauge2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleBackgroundLayerComponent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleComponent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleNeedleComponent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleSpindleCapComponent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderPopupMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
