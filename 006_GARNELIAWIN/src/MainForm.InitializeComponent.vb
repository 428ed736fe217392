#Region "Imports"

Imports System.ComponentModel
Imports System.Threading
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils.Behaviors
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports GARNELIA.WIN.Connector
Imports GARNELIA.WIN.Controls
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.DataExtensions
Imports GARNELIA.WIN.DeviceSetup
Imports GARNELIA.WIN.ObjectProvider
Imports GARNELIA.WIN.Rules
Imports System.Globalization.CultureInfo
Imports DevExpress.XtraBars.Localization
#End Region

Partial Public Class MainForm
	Inherits DevExpress.XtraBars.Ribbon.RibbonForm

	#Region "Methods"

#Region "Methods: Others"

	#Region "InitializeComponent"
	<DebuggerStepThrough>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.MainFormRibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
		Me.MainFormApplicationMenu = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
		Me.MainFormApplicationMenuSettingsMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.MainFormApplicationMenuExitMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.DeviceSetupMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SettingsMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SoftwareUpdateMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ManualMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ContactMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.InfoMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterMainViewMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView01MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView02MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView03MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView04MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowMoreViewsSubMenuItem = New DevExpress.XtraBars.BarSubItem()
		Me.ControlCenterShowView05MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView06MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView07MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView08MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView09MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView10MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView11MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView12MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView13MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView14MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView15MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView16MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView17MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView18MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView19MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterShowView20MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterAddSlaveMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterSelectBackgroundMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterFullscreenMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterReportingMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessView01MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeOpenNewWindowsMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.OrdersMainViewMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.OrdersStopOrderMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.OrdersEditOrderMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.OrdersDeleteOrderMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RulesMainViewMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RulesAddRuleWizardMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RulesAddRuleExportMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RulesEditRuleMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RulesCopyRuleMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RulesDeleteRuleMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RulesActivateRuleMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RulesDeactivateRulesMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingMainViewMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowConnectionStateMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView01MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView02MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView03MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowMoreViewsSubMenuItem = New DevExpress.XtraBars.BarSubItem()
		Me.ProductivenessShowView04MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView05MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView06MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView07MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView08MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView09MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView10MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView11MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView12MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView13MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView14MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView15MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView16MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView17MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView18MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView19MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowView20MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessAddSlaveMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessSelectBackgroundMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessFullscreenMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessReportingMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView01MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView02MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView03MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowMoreViewsSubMenuItem = New DevExpress.XtraBars.BarSubItem()
		Me.SlaveRuntimeShowView04MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView05MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView06MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView07MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView08MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView09MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView10MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView11MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView12MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView13MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView14MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView15MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView16MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView17MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView18MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView19MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowView20MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeReportingMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.OrdersFullscreenMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.OrdersReportingMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView01MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView02MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView03MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowMoreViewsSubMenuItem = New DevExpress.XtraBars.BarSubItem()
		Me.RoutingShowView04MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView05MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView06MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView07MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView08MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView09MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView10MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView11MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView12MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView13MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView14MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView15MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView16MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView17MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView18MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView19MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.RoutingShowView20MenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.OrdersQuickStartOrderMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.MainFormStatusBarCommStatusItem = New DevExpress.XtraBars.BarStaticItem()
		Me.MainFormStatusBarAppStatusItem = New DevExpress.XtraBars.BarStaticItem()
		Me.MainFormStatusBarMasterStatusItem = New DevExpress.XtraBars.BarStaticItem()
		Me.OrdersStartWithFirstPieceMenuItem = New DevExpress.XtraBars.BarCheckItem()
		Me.OrdersStartWithOrderInputSignalMenuItem = New DevExpress.XtraBars.BarCheckItem()
		Me.ProductivenessMainViewMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeMainViewMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeMainViewSubMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
		Me.OrdersAddOrderMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.OrdersStartOrderMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.OrdersStartOrderSubMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
		Me.OrdersShowAutoOrdersMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.OrdersImportOrderListMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ProductivenessShowTotalProductivityMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.StatusBarFullScreenText = New DevExpress.XtraBars.BarStaticItem()
		Me.SlaveRuntimeShowHideOptionsMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeShowShiftNamesCheckMenuItem = New DevExpress.XtraBars.BarCheckItem()
		Me.SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem = New DevExpress.XtraBars.BarCheckItem()
		Me.SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem = New DevExpress.XtraBars.BarCheckItem()
		Me.SlaveRuntimeShowOrderTargetAmountCheckMenuItem = New DevExpress.XtraBars.BarCheckItem()
		Me.SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem = New DevExpress.XtraBars.BarCheckItem()
		Me.SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem = New DevExpress.XtraBars.BarCheckItem()
		Me.SlaveRuntimeViewRuntimeStateMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeViewRuntimeCounterMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.SlaveRuntimeViewRuntimeCombinedMenuItem = New DevExpress.XtraBars.BarButtonItem()
		Me.ControlCenterRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
		Me.ControlCenterMainViewRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.ControlCenterViewsRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.ControlCenterOptionsRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.ControlCenterMiscellaneousRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.ProductivenessRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
		Me.ProductivenessMainViewRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.ProductivenessViewsRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.ProductivenessOptionsRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.ProductivenessMiscellaneousRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.SlaveRuntimeRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
		Me.SlaveRuntimeMainViewRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.SlaveRuntimeViewsRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.SlaveRuntimeOptionsRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.SlaveRuntimeLayoutOption = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.SlaveRuntimeMiscellaneousRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.OrdersRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
		Me.OrdersMainViewRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.OrdersRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.OrdersOptionsRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.OrdersMiscellaneousRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RulesRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
		Me.RulesMainViewRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RulesRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RulesMiscellaneousRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RoutingRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
		Me.RoutingMainViewRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RoutingViewsRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RoutingMiscellaneousRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
		Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
		Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
		Me.USBDevicePollTimer = New System.Windows.Forms.Timer(Me.components)
		Me.MainFormNotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.MainFormNotifyIconContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.OpenContextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ExitContextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.MasterStatusToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.MasterPollingStateTimer = New System.Windows.Forms.Timer(Me.components)
		Me.UpdateCheckBackgroundWorker = New System.ComponentModel.BackgroundWorker()
		Me.FormStartupTimer = New System.Windows.Forms.Timer(Me.components)
		DirectCast(Me.MainFormRibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(Me.MainFormApplicationMenu, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(Me.SlaveRuntimeMainViewSubMenu, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(Me.OrdersStartOrderSubMenu, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MainFormNotifyIconContextMenu.SuspendLayout()
		Me.SuspendLayout()
		'
		'MainFormRibbonControl
		'
		Me.MainFormRibbonControl.ApplicationButtonDropDownControl = Me.MainFormApplicationMenu
		Me.MainFormRibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("MainFormRibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
		Me.MainFormRibbonControl.ExpandCollapseItem.Id = 0
		Me.MainFormRibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.MainFormRibbonControl.ExpandCollapseItem, Me.DeviceSetupMenuItem, Me.SettingsMenuItem, Me.SoftwareUpdateMenuItem, Me.ManualMenuItem, Me.ContactMenuItem, Me.InfoMenuItem, Me.ControlCenterMainViewMenuItem, Me.ControlCenterShowView01MenuItem, Me.ControlCenterShowView02MenuItem, Me.ControlCenterShowView03MenuItem, Me.ControlCenterShowView04MenuItem, Me.ControlCenterShowMoreViewsSubMenuItem, Me.ControlCenterShowView05MenuItem, Me.ControlCenterShowView06MenuItem, Me.ControlCenterShowView07MenuItem, Me.ControlCenterShowView08MenuItem, Me.ControlCenterShowView09MenuItem, Me.ControlCenterShowView10MenuItem, Me.ControlCenterShowView11MenuItem, Me.ControlCenterShowView12MenuItem, Me.ControlCenterShowView13MenuItem, Me.ControlCenterShowView14MenuItem, Me.ControlCenterShowView15MenuItem, Me.ControlCenterShowView16MenuItem, Me.ControlCenterShowView17MenuItem, Me.ControlCenterShowView18MenuItem, Me.ControlCenterShowView19MenuItem, Me.ControlCenterShowView20MenuItem, Me.ControlCenterAddSlaveMenuItem, Me.ControlCenterSelectBackgroundMenuItem, Me.ControlCenterFullscreenMenuItem, Me.ControlCenterReportingMenuItem, Me.ProductivenessView01MenuItem, Me.SlaveRuntimeOpenNewWindowsMenuItem, Me.OrdersMainViewMenuItem, Me.OrdersStopOrderMenuItem, Me.OrdersEditOrderMenuItem, Me.OrdersDeleteOrderMenuItem, Me.RulesMainViewMenuItem, Me.RulesAddRuleWizardMenuItem, Me.RulesAddRuleExportMenuItem, Me.RulesEditRuleMenuItem, Me.RulesCopyRuleMenuItem, Me.RulesDeleteRuleMenuItem, Me.RulesActivateRuleMenuItem, Me.RulesDeactivateRulesMenuItem, Me.RoutingMainViewMenuItem, Me.RoutingShowConnectionStateMenuItem, Me.ProductivenessShowView01MenuItem, Me.ProductivenessShowView02MenuItem, Me.ProductivenessShowView03MenuItem, Me.ProductivenessShowMoreViewsSubMenuItem, Me.ProductivenessAddSlaveMenuItem, Me.ProductivenessSelectBackgroundMenuItem, Me.ProductivenessFullscreenMenuItem, Me.ProductivenessReportingMenuItem, Me.SlaveRuntimeShowView01MenuItem, Me.SlaveRuntimeShowView02MenuItem, Me.SlaveRuntimeShowView03MenuItem, Me.SlaveRuntimeShowMoreViewsSubMenuItem, Me.SlaveRuntimeReportingMenuItem, Me.OrdersFullscreenMenuItem, Me.OrdersReportingMenuItem, Me.RoutingShowView01MenuItem, Me.RoutingShowView02MenuItem, Me.RoutingShowView03MenuItem, Me.RoutingShowMoreViewsSubMenuItem, Me.ProductivenessShowView04MenuItem, Me.ProductivenessShowView05MenuItem, Me.ProductivenessShowView06MenuItem, Me.ProductivenessShowView07MenuItem, Me.ProductivenessShowView08MenuItem, Me.ProductivenessShowView09MenuItem, Me.ProductivenessShowView10MenuItem, Me.ProductivenessShowView11MenuItem, Me.ProductivenessShowView12MenuItem, Me.ProductivenessShowView13MenuItem, Me.ProductivenessShowView14MenuItem, Me.ProductivenessShowView15MenuItem, Me.ProductivenessShowView16MenuItem, Me.ProductivenessShowView17MenuItem, Me.ProductivenessShowView18MenuItem, Me.ProductivenessShowView19MenuItem, Me.ProductivenessShowView20MenuItem, Me.RoutingShowView04MenuItem, Me.RoutingShowView05MenuItem, Me.RoutingShowView06MenuItem, Me.RoutingShowView07MenuItem, Me.RoutingShowView08MenuItem, Me.RoutingShowView09MenuItem, Me.RoutingShowView10MenuItem, Me.RoutingShowView11MenuItem, Me.RoutingShowView12MenuItem, Me.RoutingShowView13MenuItem, Me.RoutingShowView14MenuItem, Me.RoutingShowView15MenuItem, Me.RoutingShowView16MenuItem, Me.RoutingShowView17MenuItem, Me.RoutingShowView18MenuItem, Me.RoutingShowView19MenuItem, Me.RoutingShowView20MenuItem, Me.OrdersQuickStartOrderMenuItem, Me.SlaveRuntimeShowView04MenuItem, Me.SlaveRuntimeShowView05MenuItem, Me.SlaveRuntimeShowView06MenuItem, Me.SlaveRuntimeShowView07MenuItem, Me.SlaveRuntimeShowView08MenuItem, Me.SlaveRuntimeShowView09MenuItem, Me.SlaveRuntimeShowView10MenuItem, Me.SlaveRuntimeShowView11MenuItem, Me.SlaveRuntimeShowView12MenuItem, Me.SlaveRuntimeShowView13MenuItem, Me.SlaveRuntimeShowView14MenuItem, Me.SlaveRuntimeShowView15MenuItem, Me.SlaveRuntimeShowView16MenuItem, Me.SlaveRuntimeShowView17MenuItem, Me.SlaveRuntimeShowView18MenuItem, Me.SlaveRuntimeShowView19MenuItem, Me.SlaveRuntimeShowView20MenuItem, Me.MainFormApplicationMenuSettingsMenuItem, Me.MainFormApplicationMenuExitMenuItem, Me.MainFormStatusBarCommStatusItem, Me.MainFormStatusBarAppStatusItem, Me.MainFormStatusBarMasterStatusItem, Me.OrdersStartWithFirstPieceMenuItem, Me.OrdersStartWithOrderInputSignalMenuItem, Me.ProductivenessMainViewMenuItem, Me.SlaveRuntimeMainViewMenuItem, Me.OrdersAddOrderMenuItem, Me.OrdersStartOrderMenuItem, Me.OrdersShowAutoOrdersMenuItem, Me.OrdersImportOrderListMenuItem, Me.ProductivenessShowTotalProductivityMenuItem, Me.StatusBarFullScreenText, Me.SlaveRuntimeShowHideOptionsMenuItem, Me.SlaveRuntimeShowShiftNamesCheckMenuItem, Me.SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem, Me.SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem, Me.SlaveRuntimeShowOrderTargetAmountCheckMenuItem, Me.SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem, Me.SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem, Me.SlaveRuntimeViewRuntimeStateMenuItem, Me.SlaveRuntimeViewRuntimeCounterMenuItem, Me.SlaveRuntimeViewRuntimeCombinedMenuItem})
		Me.MainFormRibbonControl.ItemsVertAlign = DevExpress.Utils.VertAlignment.Top
		resources.ApplyResources(Me.MainFormRibbonControl, "MainFormRibbonControl")
		Me.MainFormRibbonControl.MaxItemId = 14
		Me.MainFormRibbonControl.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.OnlyWhenMaximized
		Me.MainFormRibbonControl.Name = "MainFormRibbonControl"
		Me.MainFormRibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.ControlCenterRibbonPage, Me.ProductivenessRibbonPage, Me.SlaveRuntimeRibbonPage, Me.OrdersRibbonPage, Me.RulesRibbonPage, Me.RoutingRibbonPage})
		Me.MainFormRibbonControl.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2007
		Me.MainFormRibbonControl.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[True]
		Me.MainFormRibbonControl.ShowToolbarCustomizeItem = False
		Me.MainFormRibbonControl.StatusBar = Me.RibbonStatusBar
		Me.MainFormRibbonControl.Toolbar.ShowCustomizeItem = False
		Me.MainFormRibbonControl.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
		'
		'MainFormApplicationMenu
		'
		Me.MainFormApplicationMenu.ItemLinks.Add(Me.MainFormApplicationMenuSettingsMenuItem)
		Me.MainFormApplicationMenu.ItemLinks.Add(Me.MainFormApplicationMenuExitMenuItem)
		Me.MainFormApplicationMenu.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
		Me.MainFormApplicationMenu.Name = "MainFormApplicationMenu"
		Me.MainFormApplicationMenu.Ribbon = Me.MainFormRibbonControl
		'
		'MainFormApplicationMenuSettingsMenuItem
		'
		resources.ApplyResources(Me.MainFormApplicationMenuSettingsMenuItem, "MainFormApplicationMenuSettingsMenuItem")
		Me.MainFormApplicationMenuSettingsMenuItem.Id = 137
		Me.MainFormApplicationMenuSettingsMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Settings_16x16
		Me.MainFormApplicationMenuSettingsMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Settings_32x32
		Me.MainFormApplicationMenuSettingsMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F7 Or System.Windows.Forms.Keys.Alt)
		Me.MainFormApplicationMenuSettingsMenuItem.Name = "MainFormApplicationMenuSettingsMenuItem"
		'
		'MainFormApplicationMenuExitMenuItem
		'
		resources.ApplyResources(Me.MainFormApplicationMenuExitMenuItem, "MainFormApplicationMenuExitMenuItem")
		Me.MainFormApplicationMenuExitMenuItem.Id = 138
		Me.MainFormApplicationMenuExitMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ExitApp_16x16
		Me.MainFormApplicationMenuExitMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.ExitApp_32x32
		Me.MainFormApplicationMenuExitMenuItem.Name = "MainFormApplicationMenuExitMenuItem"
		'
		'DeviceSetupMenuItem
		'
		resources.ApplyResources(Me.DeviceSetupMenuItem, "DeviceSetupMenuItem")
		Me.DeviceSetupMenuItem.Id = 1
		Me.DeviceSetupMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.DeviceSetup_16x16
		Me.DeviceSetupMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.DeviceSetup_32x32
		Me.DeviceSetupMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6 Or System.Windows.Forms.Keys.Alt)
		Me.DeviceSetupMenuItem.Name = "DeviceSetupMenuItem"
		'
		'SettingsMenuItem
		'
		resources.ApplyResources(Me.SettingsMenuItem, "SettingsMenuItem")
		Me.SettingsMenuItem.Id = 2
		Me.SettingsMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Settings_16x16
		Me.SettingsMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Settings_32x32
		Me.SettingsMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F7 Or System.Windows.Forms.Keys.Alt)
		Me.SettingsMenuItem.Name = "SettingsMenuItem"
		'
		'SoftwareUpdateMenuItem
		'
		resources.ApplyResources(Me.SoftwareUpdateMenuItem, "SoftwareUpdateMenuItem")
		Me.SoftwareUpdateMenuItem.Id = 3
		Me.SoftwareUpdateMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.SoftwareUpdate_32x32
		Me.SoftwareUpdateMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8 Or System.Windows.Forms.Keys.Alt)
		Me.SoftwareUpdateMenuItem.Name = "SoftwareUpdateMenuItem"
		'
		'ManualMenuItem
		'
		resources.ApplyResources(Me.ManualMenuItem, "ManualMenuItem")
		Me.ManualMenuItem.Id = 6
		Me.ManualMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Manual_16x16
		Me.ManualMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Manual_32x32
		Me.ManualMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F1)
		Me.ManualMenuItem.Name = "ManualMenuItem"
		'
		'ContactMenuItem
		'
		resources.ApplyResources(Me.ContactMenuItem, "ContactMenuItem")
		Me.ContactMenuItem.Id = 7
		Me.ContactMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Mail_16x16
		Me.ContactMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Mail_32x32
		Me.ContactMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
		Me.ContactMenuItem.Name = "ContactMenuItem"
		'
		'InfoMenuItem
		'
		resources.ApplyResources(Me.InfoMenuItem, "InfoMenuItem")
		Me.InfoMenuItem.Id = 8
		Me.InfoMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Info_16x16
		Me.InfoMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Info_32x32
		Me.InfoMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F3)
		Me.InfoMenuItem.Name = "InfoMenuItem"
		'
		'ControlCenterMainViewMenuItem
		'
		resources.ApplyResources(Me.ControlCenterMainViewMenuItem, "ControlCenterMainViewMenuItem")
		Me.ControlCenterMainViewMenuItem.Id = 1
		Me.ControlCenterMainViewMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.ControlCenter_32x32
		Me.ControlCenterMainViewMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys))
		Me.ControlCenterMainViewMenuItem.Name = "ControlCenterMainViewMenuItem"
		'
		'ControlCenterShowView01MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView01MenuItem, "ControlCenterShowView01MenuItem")
		Me.ControlCenterShowView01MenuItem.Id = 2
		Me.ControlCenterShowView01MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View01_32x32
		Me.ControlCenterShowView01MenuItem.Name = "ControlCenterShowView01MenuItem"
		'
		'ControlCenterShowView02MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView02MenuItem, "ControlCenterShowView02MenuItem")
		Me.ControlCenterShowView02MenuItem.Id = 3
		Me.ControlCenterShowView02MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View02_32x32
		Me.ControlCenterShowView02MenuItem.Name = "ControlCenterShowView02MenuItem"
		'
		'ControlCenterShowView03MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView03MenuItem, "ControlCenterShowView03MenuItem")
		Me.ControlCenterShowView03MenuItem.Id = 4
		Me.ControlCenterShowView03MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View03_32x32
		Me.ControlCenterShowView03MenuItem.Name = "ControlCenterShowView03MenuItem"
		'
		'ControlCenterShowView04MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView04MenuItem, "ControlCenterShowView04MenuItem")
		Me.ControlCenterShowView04MenuItem.Id = 6
		Me.ControlCenterShowView04MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView04MenuItem.Name = "ControlCenterShowView04MenuItem"
		'
		'ControlCenterShowMoreViewsSubMenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowMoreViewsSubMenuItem, "ControlCenterShowMoreViewsSubMenuItem")
		Me.ControlCenterShowMoreViewsSubMenuItem.Id = 8
		Me.ControlCenterShowMoreViewsSubMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.MoreViews_32x32
		Me.ControlCenterShowMoreViewsSubMenuItem.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.ControlCenterShowView04MenuItem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView05MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView06MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView07MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView08MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView09MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView10MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView11MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView12MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView13MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView14MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView15MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView16MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView17MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView18MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView19MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ControlCenterShowView20MenuItem)})
		Me.ControlCenterShowMoreViewsSubMenuItem.Name = "ControlCenterShowMoreViewsSubMenuItem"
		'
		'ControlCenterShowView05MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView05MenuItem, "ControlCenterShowView05MenuItem")
		Me.ControlCenterShowView05MenuItem.Id = 10
		Me.ControlCenterShowView05MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView05MenuItem.Name = "ControlCenterShowView05MenuItem"
		'
		'ControlCenterShowView06MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView06MenuItem, "ControlCenterShowView06MenuItem")
		Me.ControlCenterShowView06MenuItem.Id = 11
		Me.ControlCenterShowView06MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView06MenuItem.Name = "ControlCenterShowView06MenuItem"
		'
		'ControlCenterShowView07MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView07MenuItem, "ControlCenterShowView07MenuItem")
		Me.ControlCenterShowView07MenuItem.Id = 12
		Me.ControlCenterShowView07MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView07MenuItem.Name = "ControlCenterShowView07MenuItem"
		'
		'ControlCenterShowView08MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView08MenuItem, "ControlCenterShowView08MenuItem")
		Me.ControlCenterShowView08MenuItem.Id = 13
		Me.ControlCenterShowView08MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView08MenuItem.Name = "ControlCenterShowView08MenuItem"
		'
		'ControlCenterShowView09MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView09MenuItem, "ControlCenterShowView09MenuItem")
		Me.ControlCenterShowView09MenuItem.Id = 14
		Me.ControlCenterShowView09MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView09MenuItem.Name = "ControlCenterShowView09MenuItem"
		'
		'ControlCenterShowView10MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView10MenuItem, "ControlCenterShowView10MenuItem")
		Me.ControlCenterShowView10MenuItem.Id = 15
		Me.ControlCenterShowView10MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView10MenuItem.Name = "ControlCenterShowView10MenuItem"
		'
		'ControlCenterShowView11MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView11MenuItem, "ControlCenterShowView11MenuItem")
		Me.ControlCenterShowView11MenuItem.Id = 16
		Me.ControlCenterShowView11MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView11MenuItem.Name = "ControlCenterShowView11MenuItem"
		'
		'ControlCenterShowView12MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView12MenuItem, "ControlCenterShowView12MenuItem")
		Me.ControlCenterShowView12MenuItem.Id = 17
		Me.ControlCenterShowView12MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView12MenuItem.Name = "ControlCenterShowView12MenuItem"
		'
		'ControlCenterShowView13MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView13MenuItem, "ControlCenterShowView13MenuItem")
		Me.ControlCenterShowView13MenuItem.Id = 18
		Me.ControlCenterShowView13MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView13MenuItem.Name = "ControlCenterShowView13MenuItem"
		'
		'ControlCenterShowView14MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView14MenuItem, "ControlCenterShowView14MenuItem")
		Me.ControlCenterShowView14MenuItem.Id = 19
		Me.ControlCenterShowView14MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView14MenuItem.Name = "ControlCenterShowView14MenuItem"
		'
		'ControlCenterShowView15MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView15MenuItem, "ControlCenterShowView15MenuItem")
		Me.ControlCenterShowView15MenuItem.Id = 20
		Me.ControlCenterShowView15MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView15MenuItem.Name = "ControlCenterShowView15MenuItem"
		'
		'ControlCenterShowView16MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView16MenuItem, "ControlCenterShowView16MenuItem")
		Me.ControlCenterShowView16MenuItem.Id = 21
		Me.ControlCenterShowView16MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView16MenuItem.Name = "ControlCenterShowView16MenuItem"
		'
		'ControlCenterShowView17MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView17MenuItem, "ControlCenterShowView17MenuItem")
		Me.ControlCenterShowView17MenuItem.Id = 22
		Me.ControlCenterShowView17MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView17MenuItem.Name = "ControlCenterShowView17MenuItem"
		'
		'ControlCenterShowView18MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView18MenuItem, "ControlCenterShowView18MenuItem")
		Me.ControlCenterShowView18MenuItem.Id = 23
		Me.ControlCenterShowView18MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView18MenuItem.Name = "ControlCenterShowView18MenuItem"
		'
		'ControlCenterShowView19MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView19MenuItem, "ControlCenterShowView19MenuItem")
		Me.ControlCenterShowView19MenuItem.Id = 24
		Me.ControlCenterShowView19MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView19MenuItem.Name = "ControlCenterShowView19MenuItem"
		'
		'ControlCenterShowView20MenuItem
		'
		resources.ApplyResources(Me.ControlCenterShowView20MenuItem, "ControlCenterShowView20MenuItem")
		Me.ControlCenterShowView20MenuItem.Id = 25
		Me.ControlCenterShowView20MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ControlCenterShowView20MenuItem.Name = "ControlCenterShowView20MenuItem"
		'
		'ControlCenterAddSlaveMenuItem
		'
		resources.ApplyResources(Me.ControlCenterAddSlaveMenuItem, "ControlCenterAddSlaveMenuItem")
		Me.ControlCenterAddSlaveMenuItem.Id = 26
		Me.ControlCenterAddSlaveMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.AddSlave_32x32
		Me.ControlCenterAddSlaveMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
		Me.ControlCenterAddSlaveMenuItem.Name = "ControlCenterAddSlaveMenuItem"
		'
		'ControlCenterSelectBackgroundMenuItem
		'
		resources.ApplyResources(Me.ControlCenterSelectBackgroundMenuItem, "ControlCenterSelectBackgroundMenuItem")
		Me.ControlCenterSelectBackgroundMenuItem.Id = 27
		Me.ControlCenterSelectBackgroundMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Background_32x32
		Me.ControlCenterSelectBackgroundMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
		Me.ControlCenterSelectBackgroundMenuItem.Name = "ControlCenterSelectBackgroundMenuItem"
		'
		'ControlCenterFullscreenMenuItem
		'
		resources.ApplyResources(Me.ControlCenterFullscreenMenuItem, "ControlCenterFullscreenMenuItem")
		Me.ControlCenterFullscreenMenuItem.Id = 28
		Me.ControlCenterFullscreenMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Fullscreen_32x32
		Me.ControlCenterFullscreenMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F11)
		Me.ControlCenterFullscreenMenuItem.Name = "ControlCenterFullscreenMenuItem"
		'
		'ControlCenterReportingMenuItem
		'
		resources.ApplyResources(Me.ControlCenterReportingMenuItem, "ControlCenterReportingMenuItem")
		Me.ControlCenterReportingMenuItem.Id = 30
		Me.ControlCenterReportingMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Reporting_32x32
		Me.ControlCenterReportingMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
		Me.ControlCenterReportingMenuItem.Name = "ControlCenterReportingMenuItem"
		'
		'ProductivenessView01MenuItem
		'
		resources.ApplyResources(Me.ProductivenessView01MenuItem, "ProductivenessView01MenuItem")
		Me.ProductivenessView01MenuItem.Enabled = False
		Me.ProductivenessView01MenuItem.Id = 35
		Me.ProductivenessView01MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View01_32x32
		Me.ProductivenessView01MenuItem.Name = "ProductivenessView01MenuItem"
		'
		'SlaveRuntimeOpenNewWindowsMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeOpenNewWindowsMenuItem, "SlaveRuntimeOpenNewWindowsMenuItem")
		Me.SlaveRuntimeOpenNewWindowsMenuItem.Id = 40
		Me.SlaveRuntimeOpenNewWindowsMenuItem.Name = "SlaveRuntimeOpenNewWindowsMenuItem"
		'
		'OrdersMainViewMenuItem
		'
		resources.ApplyResources(Me.OrdersMainViewMenuItem, "OrdersMainViewMenuItem")
		Me.OrdersMainViewMenuItem.Id = 41
		Me.OrdersMainViewMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.OrdersOverview_32x32
		Me.OrdersMainViewMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys))
		Me.OrdersMainViewMenuItem.Name = "OrdersMainViewMenuItem"
		'
		'OrdersStopOrderMenuItem
		'
		resources.ApplyResources(Me.OrdersStopOrderMenuItem, "OrdersStopOrderMenuItem")
		Me.OrdersStopOrderMenuItem.Id = 42
		Me.OrdersStopOrderMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.StopOrder_16x16
		Me.OrdersStopOrderMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.StopOrder_32x32
		Me.OrdersStopOrderMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys))
		Me.OrdersStopOrderMenuItem.Name = "OrdersStopOrderMenuItem"
		'
		'OrdersEditOrderMenuItem
		'
		resources.ApplyResources(Me.OrdersEditOrderMenuItem, "OrdersEditOrderMenuItem")
		Me.OrdersEditOrderMenuItem.Id = 45
		Me.OrdersEditOrderMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.EditOrder_32x32
		Me.OrdersEditOrderMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys))
		Me.OrdersEditOrderMenuItem.Name = "OrdersEditOrderMenuItem"
		'
		'OrdersDeleteOrderMenuItem
		'
		resources.ApplyResources(Me.OrdersDeleteOrderMenuItem, "OrdersDeleteOrderMenuItem")
		Me.OrdersDeleteOrderMenuItem.Id = 46
		Me.OrdersDeleteOrderMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Delete_32x32
		Me.OrdersDeleteOrderMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Delete)
		Me.OrdersDeleteOrderMenuItem.Name = "OrdersDeleteOrderMenuItem"
		'
		'RulesMainViewMenuItem
		'
		resources.ApplyResources(Me.RulesMainViewMenuItem, "RulesMainViewMenuItem")
		Me.RulesMainViewMenuItem.Id = 49
		Me.RulesMainViewMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.RulesMainView_32x32
		Me.RulesMainViewMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys))
		Me.RulesMainViewMenuItem.Name = "RulesMainViewMenuItem"
		'
		'RulesAddRuleWizardMenuItem
		'
		resources.ApplyResources(Me.RulesAddRuleWizardMenuItem, "RulesAddRuleWizardMenuItem")
		Me.RulesAddRuleWizardMenuItem.Id = 50
		Me.RulesAddRuleWizardMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.AddWizard32x32
		Me.RulesAddRuleWizardMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys))
		Me.RulesAddRuleWizardMenuItem.Name = "RulesAddRuleWizardMenuItem"
		'
		'RulesAddRuleExportMenuItem
		'
		resources.ApplyResources(Me.RulesAddRuleExportMenuItem, "RulesAddRuleExportMenuItem")
		Me.RulesAddRuleExportMenuItem.Id = 51
		Me.RulesAddRuleExportMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.AddNewRule_32x32
		Me.RulesAddRuleExportMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N) _
				Or System.Windows.Forms.Keys.Shift), System.Windows.Forms.Keys))
		Me.RulesAddRuleExportMenuItem.Name = "RulesAddRuleExportMenuItem"
		'
		'RulesEditRuleMenuItem
		'
		resources.ApplyResources(Me.RulesEditRuleMenuItem, "RulesEditRuleMenuItem")
		Me.RulesEditRuleMenuItem.Id = 52
		Me.RulesEditRuleMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.EditRule_32x32
		Me.RulesEditRuleMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys))
		Me.RulesEditRuleMenuItem.Name = "RulesEditRuleMenuItem"
		'
		'RulesCopyRuleMenuItem
		'
		resources.ApplyResources(Me.RulesCopyRuleMenuItem, "RulesCopyRuleMenuItem")
		Me.RulesCopyRuleMenuItem.Id = 53
		Me.RulesCopyRuleMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.CopyRule_32x32
		Me.RulesCopyRuleMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys))
		Me.RulesCopyRuleMenuItem.Name = "RulesCopyRuleMenuItem"
		'
		'RulesDeleteRuleMenuItem
		'
		resources.ApplyResources(Me.RulesDeleteRuleMenuItem, "RulesDeleteRuleMenuItem")
		Me.RulesDeleteRuleMenuItem.Id = 54
		Me.RulesDeleteRuleMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Delete_32x32
		Me.RulesDeleteRuleMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Delete)
		Me.RulesDeleteRuleMenuItem.Name = "RulesDeleteRuleMenuItem"
		'
		'RulesActivateRuleMenuItem
		'
		resources.ApplyResources(Me.RulesActivateRuleMenuItem, "RulesActivateRuleMenuItem")
		Me.RulesActivateRuleMenuItem.Id = 55
		Me.RulesActivateRuleMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.ActivateRule_32x32
		Me.RulesActivateRuleMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys))
		Me.RulesActivateRuleMenuItem.Name = "RulesActivateRuleMenuItem"
		'
		'RulesDeactivateRulesMenuItem
		'
		resources.ApplyResources(Me.RulesDeactivateRulesMenuItem, "RulesDeactivateRulesMenuItem")
		Me.RulesDeactivateRulesMenuItem.Id = 56
		Me.RulesDeactivateRulesMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.DeactivateRule_32x32
		Me.RulesDeactivateRulesMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys))
		Me.RulesDeactivateRulesMenuItem.Name = "RulesDeactivateRulesMenuItem"
		'
		'RoutingMainViewMenuItem
		'
		resources.ApplyResources(Me.RoutingMainViewMenuItem, "RoutingMainViewMenuItem")
		Me.RoutingMainViewMenuItem.Id = 57
		Me.RoutingMainViewMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.RoutingMainView_32x32
		Me.RoutingMainViewMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys))
		Me.RoutingMainViewMenuItem.Name = "RoutingMainViewMenuItem"
		'
		'RoutingShowConnectionStateMenuItem
		'
		resources.ApplyResources(Me.RoutingShowConnectionStateMenuItem, "RoutingShowConnectionStateMenuItem")
		Me.RoutingShowConnectionStateMenuItem.Id = 58
		Me.RoutingShowConnectionStateMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.RoutingConnectionState_32x32
		Me.RoutingShowConnectionStateMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
		Me.RoutingShowConnectionStateMenuItem.Name = "RoutingShowConnectionStateMenuItem"
		'
		'ProductivenessShowView01MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView01MenuItem, "ProductivenessShowView01MenuItem")
		Me.ProductivenessShowView01MenuItem.Id = 59
		Me.ProductivenessShowView01MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View01_32x32
		Me.ProductivenessShowView01MenuItem.Name = "ProductivenessShowView01MenuItem"
		'
		'ProductivenessShowView02MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView02MenuItem, "ProductivenessShowView02MenuItem")
		Me.ProductivenessShowView02MenuItem.Id = 60
		Me.ProductivenessShowView02MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View02_32x32
		Me.ProductivenessShowView02MenuItem.Name = "ProductivenessShowView02MenuItem"
		'
		'ProductivenessShowView03MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView03MenuItem, "ProductivenessShowView03MenuItem")
		Me.ProductivenessShowView03MenuItem.Id = 61
		Me.ProductivenessShowView03MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View03_32x32
		Me.ProductivenessShowView03MenuItem.Name = "ProductivenessShowView03MenuItem"
		'
		'ProductivenessShowMoreViewsSubMenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowMoreViewsSubMenuItem, "ProductivenessShowMoreViewsSubMenuItem")
		Me.ProductivenessShowMoreViewsSubMenuItem.Id = 62
		Me.ProductivenessShowMoreViewsSubMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.MoreViews_32x32
		Me.ProductivenessShowMoreViewsSubMenuItem.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView04MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView05MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView06MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView07MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView08MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView09MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView10MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView11MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView12MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView13MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView14MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView15MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView16MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView17MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView18MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView19MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ProductivenessShowView20MenuItem)})
		Me.ProductivenessShowMoreViewsSubMenuItem.Name = "ProductivenessShowMoreViewsSubMenuItem"
		'
		'ProductivenessShowView04MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView04MenuItem, "ProductivenessShowView04MenuItem")
		Me.ProductivenessShowView04MenuItem.Id = 78
		Me.ProductivenessShowView04MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView04MenuItem.Name = "ProductivenessShowView04MenuItem"
		'
		'ProductivenessShowView05MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView05MenuItem, "ProductivenessShowView05MenuItem")
		Me.ProductivenessShowView05MenuItem.Id = 79
		Me.ProductivenessShowView05MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView05MenuItem.Name = "ProductivenessShowView05MenuItem"
		'
		'ProductivenessShowView06MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView06MenuItem, "ProductivenessShowView06MenuItem")
		Me.ProductivenessShowView06MenuItem.Id = 80
		Me.ProductivenessShowView06MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView06MenuItem.Name = "ProductivenessShowView06MenuItem"
		'
		'ProductivenessShowView07MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView07MenuItem, "ProductivenessShowView07MenuItem")
		Me.ProductivenessShowView07MenuItem.Id = 82
		Me.ProductivenessShowView07MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView07MenuItem.Name = "ProductivenessShowView07MenuItem"
		'
		'ProductivenessShowView08MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView08MenuItem, "ProductivenessShowView08MenuItem")
		Me.ProductivenessShowView08MenuItem.Id = 83
		Me.ProductivenessShowView08MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView08MenuItem.Name = "ProductivenessShowView08MenuItem"
		'
		'ProductivenessShowView09MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView09MenuItem, "ProductivenessShowView09MenuItem")
		Me.ProductivenessShowView09MenuItem.Id = 84
		Me.ProductivenessShowView09MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView09MenuItem.Name = "ProductivenessShowView09MenuItem"
		'
		'ProductivenessShowView10MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView10MenuItem, "ProductivenessShowView10MenuItem")
		Me.ProductivenessShowView10MenuItem.Id = 85
		Me.ProductivenessShowView10MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView10MenuItem.Name = "ProductivenessShowView10MenuItem"
		'
		'ProductivenessShowView11MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView11MenuItem, "ProductivenessShowView11MenuItem")
		Me.ProductivenessShowView11MenuItem.Id = 87
		Me.ProductivenessShowView11MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView11MenuItem.Name = "ProductivenessShowView11MenuItem"
		'
		'ProductivenessShowView12MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView12MenuItem, "ProductivenessShowView12MenuItem")
		Me.ProductivenessShowView12MenuItem.Id = 88
		Me.ProductivenessShowView12MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView12MenuItem.Name = "ProductivenessShowView12MenuItem"
		'
		'ProductivenessShowView13MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView13MenuItem, "ProductivenessShowView13MenuItem")
		Me.ProductivenessShowView13MenuItem.Id = 89
		Me.ProductivenessShowView13MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView13MenuItem.Name = "ProductivenessShowView13MenuItem"
		'
		'ProductivenessShowView14MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView14MenuItem, "ProductivenessShowView14MenuItem")
		Me.ProductivenessShowView14MenuItem.Id = 90
		Me.ProductivenessShowView14MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView14MenuItem.Name = "ProductivenessShowView14MenuItem"
		'
		'ProductivenessShowView15MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView15MenuItem, "ProductivenessShowView15MenuItem")
		Me.ProductivenessShowView15MenuItem.Id = 91
		Me.ProductivenessShowView15MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView15MenuItem.Name = "ProductivenessShowView15MenuItem"
		'
		'ProductivenessShowView16MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView16MenuItem, "ProductivenessShowView16MenuItem")
		Me.ProductivenessShowView16MenuItem.Id = 92
		Me.ProductivenessShowView16MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView16MenuItem.Name = "ProductivenessShowView16MenuItem"
		'
		'ProductivenessShowView17MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView17MenuItem, "ProductivenessShowView17MenuItem")
		Me.ProductivenessShowView17MenuItem.Id = 93
		Me.ProductivenessShowView17MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView17MenuItem.Name = "ProductivenessShowView17MenuItem"
		'
		'ProductivenessShowView18MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView18MenuItem, "ProductivenessShowView18MenuItem")
		Me.ProductivenessShowView18MenuItem.Id = 94
		Me.ProductivenessShowView18MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView18MenuItem.Name = "ProductivenessShowView18MenuItem"
		'
		'ProductivenessShowView19MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView19MenuItem, "ProductivenessShowView19MenuItem")
		Me.ProductivenessShowView19MenuItem.Id = 95
		Me.ProductivenessShowView19MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView19MenuItem.Name = "ProductivenessShowView19MenuItem"
		'
		'ProductivenessShowView20MenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowView20MenuItem, "ProductivenessShowView20MenuItem")
		Me.ProductivenessShowView20MenuItem.Id = 96
		Me.ProductivenessShowView20MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.ProductivenessShowView20MenuItem.Name = "ProductivenessShowView20MenuItem"
		'
		'ProductivenessAddSlaveMenuItem
		'
		resources.ApplyResources(Me.ProductivenessAddSlaveMenuItem, "ProductivenessAddSlaveMenuItem")
		Me.ProductivenessAddSlaveMenuItem.Id = 63
		Me.ProductivenessAddSlaveMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.AddSlave_32x32
		Me.ProductivenessAddSlaveMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
		Me.ProductivenessAddSlaveMenuItem.Name = "ProductivenessAddSlaveMenuItem"
		'
		'ProductivenessSelectBackgroundMenuItem
		'
		resources.ApplyResources(Me.ProductivenessSelectBackgroundMenuItem, "ProductivenessSelectBackgroundMenuItem")
		Me.ProductivenessSelectBackgroundMenuItem.Id = 64
		Me.ProductivenessSelectBackgroundMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Background_32x32
		Me.ProductivenessSelectBackgroundMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
		Me.ProductivenessSelectBackgroundMenuItem.Name = "ProductivenessSelectBackgroundMenuItem"
		'
		'ProductivenessFullscreenMenuItem
		'
		resources.ApplyResources(Me.ProductivenessFullscreenMenuItem, "ProductivenessFullscreenMenuItem")
		Me.ProductivenessFullscreenMenuItem.Id = 65
		Me.ProductivenessFullscreenMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Fullscreen_32x32
		Me.ProductivenessFullscreenMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F11)
		Me.ProductivenessFullscreenMenuItem.Name = "ProductivenessFullscreenMenuItem"
		'
		'ProductivenessReportingMenuItem
		'
		resources.ApplyResources(Me.ProductivenessReportingMenuItem, "ProductivenessReportingMenuItem")
		Me.ProductivenessReportingMenuItem.Id = 66
		Me.ProductivenessReportingMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Reporting_32x32
		Me.ProductivenessReportingMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
		Me.ProductivenessReportingMenuItem.Name = "ProductivenessReportingMenuItem"
		'
		'SlaveRuntimeShowView01MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView01MenuItem, "SlaveRuntimeShowView01MenuItem")
		Me.SlaveRuntimeShowView01MenuItem.Id = 67
		Me.SlaveRuntimeShowView01MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View01_32x32
		Me.SlaveRuntimeShowView01MenuItem.Name = "SlaveRuntimeShowView01MenuItem"
		'
		'SlaveRuntimeShowView02MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView02MenuItem, "SlaveRuntimeShowView02MenuItem")
		Me.SlaveRuntimeShowView02MenuItem.Id = 68
		Me.SlaveRuntimeShowView02MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View02_32x32
		Me.SlaveRuntimeShowView02MenuItem.Name = "SlaveRuntimeShowView02MenuItem"
		'
		'SlaveRuntimeShowView03MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView03MenuItem, "SlaveRuntimeShowView03MenuItem")
		Me.SlaveRuntimeShowView03MenuItem.Id = 69
		Me.SlaveRuntimeShowView03MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View03_32x32
		Me.SlaveRuntimeShowView03MenuItem.Name = "SlaveRuntimeShowView03MenuItem"
		'
		'SlaveRuntimeShowMoreViewsSubMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowMoreViewsSubMenuItem, "SlaveRuntimeShowMoreViewsSubMenuItem")
		Me.SlaveRuntimeShowMoreViewsSubMenuItem.Id = 70
		Me.SlaveRuntimeShowMoreViewsSubMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.MoreViews_32x32
		Me.SlaveRuntimeShowMoreViewsSubMenuItem.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView04MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView05MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView06MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView07MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView08MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView09MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView10MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView11MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView12MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView13MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView14MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView15MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView16MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView17MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView18MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView19MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SlaveRuntimeShowView20MenuItem)})
		Me.SlaveRuntimeShowMoreViewsSubMenuItem.Name = "SlaveRuntimeShowMoreViewsSubMenuItem"
		'
		'SlaveRuntimeShowView04MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView04MenuItem, "SlaveRuntimeShowView04MenuItem")
		Me.SlaveRuntimeShowView04MenuItem.Id = 118
		Me.SlaveRuntimeShowView04MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView04MenuItem.Name = "SlaveRuntimeShowView04MenuItem"
		'
		'SlaveRuntimeShowView05MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView05MenuItem, "SlaveRuntimeShowView05MenuItem")
		Me.SlaveRuntimeShowView05MenuItem.Id = 119
		Me.SlaveRuntimeShowView05MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView05MenuItem.Name = "SlaveRuntimeShowView05MenuItem"
		'
		'SlaveRuntimeShowView06MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView06MenuItem, "SlaveRuntimeShowView06MenuItem")
		Me.SlaveRuntimeShowView06MenuItem.Id = 120
		Me.SlaveRuntimeShowView06MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView06MenuItem.Name = "SlaveRuntimeShowView06MenuItem"
		'
		'SlaveRuntimeShowView07MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView07MenuItem, "SlaveRuntimeShowView07MenuItem")
		Me.SlaveRuntimeShowView07MenuItem.Id = 121
		Me.SlaveRuntimeShowView07MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView07MenuItem.Name = "SlaveRuntimeShowView07MenuItem"
		'
		'SlaveRuntimeShowView08MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView08MenuItem, "SlaveRuntimeShowView08MenuItem")
		Me.SlaveRuntimeShowView08MenuItem.Id = 122
		Me.SlaveRuntimeShowView08MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView08MenuItem.Name = "SlaveRuntimeShowView08MenuItem"
		'
		'SlaveRuntimeShowView09MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView09MenuItem, "SlaveRuntimeShowView09MenuItem")
		Me.SlaveRuntimeShowView09MenuItem.Id = 123
		Me.SlaveRuntimeShowView09MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView09MenuItem.Name = "SlaveRuntimeShowView09MenuItem"
		'
		'SlaveRuntimeShowView10MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView10MenuItem, "SlaveRuntimeShowView10MenuItem")
		Me.SlaveRuntimeShowView10MenuItem.Id = 124
		Me.SlaveRuntimeShowView10MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView10MenuItem.Name = "SlaveRuntimeShowView10MenuItem"
		'
		'SlaveRuntimeShowView11MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView11MenuItem, "SlaveRuntimeShowView11MenuItem")
		Me.SlaveRuntimeShowView11MenuItem.Id = 125
		Me.SlaveRuntimeShowView11MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView11MenuItem.Name = "SlaveRuntimeShowView11MenuItem"
		'
		'SlaveRuntimeShowView12MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView12MenuItem, "SlaveRuntimeShowView12MenuItem")
		Me.SlaveRuntimeShowView12MenuItem.Id = 126
		Me.SlaveRuntimeShowView12MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView12MenuItem.Name = "SlaveRuntimeShowView12MenuItem"
		'
		'SlaveRuntimeShowView13MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView13MenuItem, "SlaveRuntimeShowView13MenuItem")
		Me.SlaveRuntimeShowView13MenuItem.Id = 127
		Me.SlaveRuntimeShowView13MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView13MenuItem.Name = "SlaveRuntimeShowView13MenuItem"
		'
		'SlaveRuntimeShowView14MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView14MenuItem, "SlaveRuntimeShowView14MenuItem")
		Me.SlaveRuntimeShowView14MenuItem.Id = 128
		Me.SlaveRuntimeShowView14MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView14MenuItem.Name = "SlaveRuntimeShowView14MenuItem"
		'
		'SlaveRuntimeShowView15MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView15MenuItem, "SlaveRuntimeShowView15MenuItem")
		Me.SlaveRuntimeShowView15MenuItem.Id = 129
		Me.SlaveRuntimeShowView15MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView15MenuItem.Name = "SlaveRuntimeShowView15MenuItem"
		'
		'SlaveRuntimeShowView16MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView16MenuItem, "SlaveRuntimeShowView16MenuItem")
		Me.SlaveRuntimeShowView16MenuItem.Id = 130
		Me.SlaveRuntimeShowView16MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView16MenuItem.Name = "SlaveRuntimeShowView16MenuItem"
		'
		'SlaveRuntimeShowView17MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView17MenuItem, "SlaveRuntimeShowView17MenuItem")
		Me.SlaveRuntimeShowView17MenuItem.Id = 131
		Me.SlaveRuntimeShowView17MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView17MenuItem.Name = "SlaveRuntimeShowView17MenuItem"
		'
		'SlaveRuntimeShowView18MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView18MenuItem, "SlaveRuntimeShowView18MenuItem")
		Me.SlaveRuntimeShowView18MenuItem.Id = 132
		Me.SlaveRuntimeShowView18MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView18MenuItem.Name = "SlaveRuntimeShowView18MenuItem"
		'
		'SlaveRuntimeShowView19MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView19MenuItem, "SlaveRuntimeShowView19MenuItem")
		Me.SlaveRuntimeShowView19MenuItem.Id = 133
		Me.SlaveRuntimeShowView19MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView19MenuItem.Name = "SlaveRuntimeShowView19MenuItem"
		'
		'SlaveRuntimeShowView20MenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowView20MenuItem, "SlaveRuntimeShowView20MenuItem")
		Me.SlaveRuntimeShowView20MenuItem.Id = 134
		Me.SlaveRuntimeShowView20MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.SlaveRuntimeShowView20MenuItem.Name = "SlaveRuntimeShowView20MenuItem"
		'
		'SlaveRuntimeReportingMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeReportingMenuItem, "SlaveRuntimeReportingMenuItem")
		Me.SlaveRuntimeReportingMenuItem.Id = 71
		Me.SlaveRuntimeReportingMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Reporting_32x32
		Me.SlaveRuntimeReportingMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
		Me.SlaveRuntimeReportingMenuItem.Name = "SlaveRuntimeReportingMenuItem"
		'
		'OrdersFullscreenMenuItem
		'
		resources.ApplyResources(Me.OrdersFullscreenMenuItem, "OrdersFullscreenMenuItem")
		Me.OrdersFullscreenMenuItem.Enabled = False
		Me.OrdersFullscreenMenuItem.Id = 72
		Me.OrdersFullscreenMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Fullscreen_32x32
		Me.OrdersFullscreenMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F11)
		Me.OrdersFullscreenMenuItem.Name = "OrdersFullscreenMenuItem"
		'
		'OrdersReportingMenuItem
		'
		resources.ApplyResources(Me.OrdersReportingMenuItem, "OrdersReportingMenuItem")
		Me.OrdersReportingMenuItem.Id = 73
		Me.OrdersReportingMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Reporting_32x32
		Me.OrdersReportingMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
		Me.OrdersReportingMenuItem.Name = "OrdersReportingMenuItem"
		'
		'RoutingShowView01MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView01MenuItem, "RoutingShowView01MenuItem")
		Me.RoutingShowView01MenuItem.Enabled = False
		Me.RoutingShowView01MenuItem.Id = 74
		Me.RoutingShowView01MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View01_32x32
		Me.RoutingShowView01MenuItem.Name = "RoutingShowView01MenuItem"
		'
		'RoutingShowView02MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView02MenuItem, "RoutingShowView02MenuItem")
		Me.RoutingShowView02MenuItem.Enabled = False
		Me.RoutingShowView02MenuItem.Id = 75
		Me.RoutingShowView02MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View02_32x32
		Me.RoutingShowView02MenuItem.Name = "RoutingShowView02MenuItem"
		'
		'RoutingShowView03MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView03MenuItem, "RoutingShowView03MenuItem")
		Me.RoutingShowView03MenuItem.Enabled = False
		Me.RoutingShowView03MenuItem.Id = 76
		Me.RoutingShowView03MenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.View03_32x32
		Me.RoutingShowView03MenuItem.Name = "RoutingShowView03MenuItem"
		'
		'RoutingShowMoreViewsSubMenuItem
		'
		resources.ApplyResources(Me.RoutingShowMoreViewsSubMenuItem, "RoutingShowMoreViewsSubMenuItem")
		Me.RoutingShowMoreViewsSubMenuItem.Enabled = False
		Me.RoutingShowMoreViewsSubMenuItem.Id = 77
		Me.RoutingShowMoreViewsSubMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.MoreViews_32x32
		Me.RoutingShowMoreViewsSubMenuItem.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView04MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView05MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView06MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView07MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView08MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView09MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView10MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView11MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView12MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView13MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView14MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView15MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView16MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView17MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView18MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView19MenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.RoutingShowView20MenuItem)})
		Me.RoutingShowMoreViewsSubMenuItem.Name = "RoutingShowMoreViewsSubMenuItem"
		'
		'RoutingShowView04MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView04MenuItem, "RoutingShowView04MenuItem")
		Me.RoutingShowView04MenuItem.Id = 97
		Me.RoutingShowView04MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView04MenuItem.Name = "RoutingShowView04MenuItem"
		'
		'RoutingShowView05MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView05MenuItem, "RoutingShowView05MenuItem")
		Me.RoutingShowView05MenuItem.Id = 98
		Me.RoutingShowView05MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView05MenuItem.Name = "RoutingShowView05MenuItem"
		'
		'RoutingShowView06MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView06MenuItem, "RoutingShowView06MenuItem")
		Me.RoutingShowView06MenuItem.Id = 99
		Me.RoutingShowView06MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView06MenuItem.Name = "RoutingShowView06MenuItem"
		'
		'RoutingShowView07MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView07MenuItem, "RoutingShowView07MenuItem")
		Me.RoutingShowView07MenuItem.Id = 100
		Me.RoutingShowView07MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView07MenuItem.Name = "RoutingShowView07MenuItem"
		'
		'RoutingShowView08MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView08MenuItem, "RoutingShowView08MenuItem")
		Me.RoutingShowView08MenuItem.Id = 101
		Me.RoutingShowView08MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView08MenuItem.Name = "RoutingShowView08MenuItem"
		'
		'RoutingShowView09MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView09MenuItem, "RoutingShowView09MenuItem")
		Me.RoutingShowView09MenuItem.Id = 102
		Me.RoutingShowView09MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView09MenuItem.Name = "RoutingShowView09MenuItem"
		'
		'RoutingShowView10MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView10MenuItem, "RoutingShowView10MenuItem")
		Me.RoutingShowView10MenuItem.Id = 103
		Me.RoutingShowView10MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView10MenuItem.Name = "RoutingShowView10MenuItem"
		'
		'RoutingShowView11MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView11MenuItem, "RoutingShowView11MenuItem")
		Me.RoutingShowView11MenuItem.Id = 104
		Me.RoutingShowView11MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView11MenuItem.Name = "RoutingShowView11MenuItem"
		'
		'RoutingShowView12MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView12MenuItem, "RoutingShowView12MenuItem")
		Me.RoutingShowView12MenuItem.Id = 105
		Me.RoutingShowView12MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView12MenuItem.Name = "RoutingShowView12MenuItem"
		'
		'RoutingShowView13MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView13MenuItem, "RoutingShowView13MenuItem")
		Me.RoutingShowView13MenuItem.Id = 106
		Me.RoutingShowView13MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView13MenuItem.Name = "RoutingShowView13MenuItem"
		'
		'RoutingShowView14MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView14MenuItem, "RoutingShowView14MenuItem")
		Me.RoutingShowView14MenuItem.Id = 108
		Me.RoutingShowView14MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView14MenuItem.Name = "RoutingShowView14MenuItem"
		'
		'RoutingShowView15MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView15MenuItem, "RoutingShowView15MenuItem")
		Me.RoutingShowView15MenuItem.Id = 109
		Me.RoutingShowView15MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView15MenuItem.Name = "RoutingShowView15MenuItem"
		'
		'RoutingShowView16MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView16MenuItem, "RoutingShowView16MenuItem")
		Me.RoutingShowView16MenuItem.Id = 110
		Me.RoutingShowView16MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView16MenuItem.Name = "RoutingShowView16MenuItem"
		'
		'RoutingShowView17MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView17MenuItem, "RoutingShowView17MenuItem")
		Me.RoutingShowView17MenuItem.Id = 111
		Me.RoutingShowView17MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView17MenuItem.Name = "RoutingShowView17MenuItem"
		'
		'RoutingShowView18MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView18MenuItem, "RoutingShowView18MenuItem")
		Me.RoutingShowView18MenuItem.Id = 112
		Me.RoutingShowView18MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView18MenuItem.Name = "RoutingShowView18MenuItem"
		'
		'RoutingShowView19MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView19MenuItem, "RoutingShowView19MenuItem")
		Me.RoutingShowView19MenuItem.Id = 113
		Me.RoutingShowView19MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView19MenuItem.Name = "RoutingShowView19MenuItem"
		'
		'RoutingShowView20MenuItem
		'
		resources.ApplyResources(Me.RoutingShowView20MenuItem, "RoutingShowView20MenuItem")
		Me.RoutingShowView20MenuItem.Id = 114
		Me.RoutingShowView20MenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ViewGeneral_16x16
		Me.RoutingShowView20MenuItem.Name = "RoutingShowView20MenuItem"
		'
		'OrdersQuickStartOrderMenuItem
		'
		resources.ApplyResources(Me.OrdersQuickStartOrderMenuItem, "OrdersQuickStartOrderMenuItem")
		Me.OrdersQuickStartOrderMenuItem.Id = 115
		Me.OrdersQuickStartOrderMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.OrderQuickStart_22x22
		Me.OrdersQuickStartOrderMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F1 Or System.Windows.Forms.Keys.Alt)
		Me.OrdersQuickStartOrderMenuItem.Name = "OrdersQuickStartOrderMenuItem"
		'
		'MainFormStatusBarCommStatusItem
		'
		Me.MainFormStatusBarCommStatusItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
		Me.MainFormStatusBarCommStatusItem.AutoSize = DevExpress.XtraBars.BarStaticItemSize.None
		resources.ApplyResources(Me.MainFormStatusBarCommStatusItem, "MainFormStatusBarCommStatusItem")
		Me.MainFormStatusBarCommStatusItem.Id = 139
		Me.MainFormStatusBarCommStatusItem.Name = "MainFormStatusBarCommStatusItem"
		Me.MainFormStatusBarCommStatusItem.Width = 350
		'
		'MainFormStatusBarAppStatusItem
		'
		Me.MainFormStatusBarAppStatusItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
		Me.MainFormStatusBarAppStatusItem.Id = 140
		Me.MainFormStatusBarAppStatusItem.Name = "MainFormStatusBarAppStatusItem"
		'
		'MainFormStatusBarMasterStatusItem
		'
		Me.MainFormStatusBarMasterStatusItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
		Me.MainFormStatusBarMasterStatusItem.AutoSize = DevExpress.XtraBars.BarStaticItemSize.None
		Me.MainFormStatusBarMasterStatusItem.Id = 141
		Me.MainFormStatusBarMasterStatusItem.Name = "MainFormStatusBarMasterStatusItem"
		Me.MainFormStatusBarMasterStatusItem.Width = 18
		'
		'OrdersStartWithFirstPieceMenuItem
		'
		resources.ApplyResources(Me.OrdersStartWithFirstPieceMenuItem, "OrdersStartWithFirstPieceMenuItem")
		Me.OrdersStartWithFirstPieceMenuItem.Id = 144
		Me.OrdersStartWithFirstPieceMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.OrdersStartFirst_22x22
		Me.OrdersStartWithFirstPieceMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2 Or System.Windows.Forms.Keys.Alt)
		Me.OrdersStartWithFirstPieceMenuItem.Name = "OrdersStartWithFirstPieceMenuItem"
		'
		'OrdersStartWithOrderInputSignalMenuItem
		'
		resources.ApplyResources(Me.OrdersStartWithOrderInputSignalMenuItem, "OrdersStartWithOrderInputSignalMenuItem")
		Me.OrdersStartWithOrderInputSignalMenuItem.Id = 145
		Me.OrdersStartWithOrderInputSignalMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.OrdersStartwithJobInput_22x22
		Me.OrdersStartWithOrderInputSignalMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F3 Or System.Windows.Forms.Keys.Alt)
		Me.OrdersStartWithOrderInputSignalMenuItem.Name = "OrdersStartWithOrderInputSignalMenuItem"
		'
		'ProductivenessMainViewMenuItem
		'
		resources.ApplyResources(Me.ProductivenessMainViewMenuItem, "ProductivenessMainViewMenuItem")
		Me.ProductivenessMainViewMenuItem.Id = 150
		Me.ProductivenessMainViewMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.Productiveness_32x32
		Me.ProductivenessMainViewMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys))
		Me.ProductivenessMainViewMenuItem.Name = "ProductivenessMainViewMenuItem"
		'
		'SlaveRuntimeMainViewMenuItem
		'
		Me.SlaveRuntimeMainViewMenuItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
		resources.ApplyResources(Me.SlaveRuntimeMainViewMenuItem, "SlaveRuntimeMainViewMenuItem")
		Me.SlaveRuntimeMainViewMenuItem.DropDownControl = Me.SlaveRuntimeMainViewSubMenu
		Me.SlaveRuntimeMainViewMenuItem.Id = 153
		Me.SlaveRuntimeMainViewMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.SlaveRuntime_32x32
		Me.SlaveRuntimeMainViewMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F8), System.Windows.Forms.Keys))
		Me.SlaveRuntimeMainViewMenuItem.Name = "SlaveRuntimeMainViewMenuItem"
		'
		'SlaveRuntimeMainViewSubMenu
		'
		Me.SlaveRuntimeMainViewSubMenu.ItemLinks.Add(Me.SlaveRuntimeOpenNewWindowsMenuItem)
		Me.SlaveRuntimeMainViewSubMenu.Name = "SlaveRuntimeMainViewSubMenu"
		Me.SlaveRuntimeMainViewSubMenu.Ribbon = Me.MainFormRibbonControl
		'
		'OrdersAddOrderMenuItem
		'
		resources.ApplyResources(Me.OrdersAddOrderMenuItem, "OrdersAddOrderMenuItem")
		Me.OrdersAddOrderMenuItem.Id = 154
		Me.OrdersAddOrderMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.AddNewOrder_32x32
		Me.OrdersAddOrderMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys))
		Me.OrdersAddOrderMenuItem.Name = "OrdersAddOrderMenuItem"
		'
		'OrdersStartOrderMenuItem
		'
		Me.OrdersStartOrderMenuItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
		resources.ApplyResources(Me.OrdersStartOrderMenuItem, "OrdersStartOrderMenuItem")
		Me.OrdersStartOrderMenuItem.DropDownControl = Me.OrdersStartOrderSubMenu
		Me.OrdersStartOrderMenuItem.Id = 156
		Me.OrdersStartOrderMenuItem.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.StartOrder_16x16
		Me.OrdersStartOrderMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.StartOrder_32x32
		Me.OrdersStartOrderMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys))
		Me.OrdersStartOrderMenuItem.Name = "OrdersStartOrderMenuItem"
		'
		'OrdersStartOrderSubMenu
		'
		Me.OrdersStartOrderSubMenu.ItemLinks.Add(Me.OrdersQuickStartOrderMenuItem)
		Me.OrdersStartOrderSubMenu.ItemLinks.Add(Me.OrdersStartWithFirstPieceMenuItem)
		Me.OrdersStartOrderSubMenu.ItemLinks.Add(Me.OrdersStartWithOrderInputSignalMenuItem)
		Me.OrdersStartOrderSubMenu.Name = "OrdersStartOrderSubMenu"
		Me.OrdersStartOrderSubMenu.Ribbon = Me.MainFormRibbonControl
		'
		'OrdersShowAutoOrdersMenuItem
		'
		resources.ApplyResources(Me.OrdersShowAutoOrdersMenuItem, "OrdersShowAutoOrdersMenuItem")
		Me.OrdersShowAutoOrdersMenuItem.Id = 158
		Me.OrdersShowAutoOrdersMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.ShowOrderSeries_32x32
		Me.OrdersShowAutoOrdersMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
		Me.OrdersShowAutoOrdersMenuItem.Name = "OrdersShowAutoOrdersMenuItem"
		'
		'OrdersImportOrderListMenuItem
		'
		resources.ApplyResources(Me.OrdersImportOrderListMenuItem, "OrdersImportOrderListMenuItem")
		Me.OrdersImportOrderListMenuItem.Id = 159
		Me.OrdersImportOrderListMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.ImportOrders_32x32
		Me.OrdersImportOrderListMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys))
		Me.OrdersImportOrderListMenuItem.Name = "OrdersImportOrderListMenuItem"
		'
		'ProductivenessShowTotalProductivityMenuItem
		'
		resources.ApplyResources(Me.ProductivenessShowTotalProductivityMenuItem, "ProductivenessShowTotalProductivityMenuItem")
		Me.ProductivenessShowTotalProductivityMenuItem.Id = 160
		Me.ProductivenessShowTotalProductivityMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.ShowProductivityOverall_32x32
		Me.ProductivenessShowTotalProductivityMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F7)
		Me.ProductivenessShowTotalProductivityMenuItem.Name = "ProductivenessShowTotalProductivityMenuItem"
		'
		'StatusBarFullScreenText
		'
		resources.ApplyResources(Me.StatusBarFullScreenText, "StatusBarFullScreenText")
		Me.StatusBarFullScreenText.Id = 1
		Me.StatusBarFullScreenText.Name = "StatusBarFullScreenText"
		Me.StatusBarFullScreenText.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
		'
		'SlaveRuntimeShowHideOptionsMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowHideOptionsMenuItem, "SlaveRuntimeShowHideOptionsMenuItem")
		Me.SlaveRuntimeShowHideOptionsMenuItem.Id = 2
		Me.SlaveRuntimeShowHideOptionsMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.SlaveRuntime_FilterArea_32x32
		Me.SlaveRuntimeShowHideOptionsMenuItem.Name = "SlaveRuntimeShowHideOptionsMenuItem"
		'
		'SlaveRuntimeShowShiftNamesCheckMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowShiftNamesCheckMenuItem, "SlaveRuntimeShowShiftNamesCheckMenuItem")
		Me.SlaveRuntimeShowShiftNamesCheckMenuItem.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
		Me.SlaveRuntimeShowShiftNamesCheckMenuItem.CloseSubMenuOnClick = False
		Me.SlaveRuntimeShowShiftNamesCheckMenuItem.Id = 3
		Me.SlaveRuntimeShowShiftNamesCheckMenuItem.Name = "SlaveRuntimeShowShiftNamesCheckMenuItem"
		'
		'SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem, "SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem")
		Me.SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
		Me.SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem.CloseSubMenuOnClick = False
		Me.SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem.Id = 4
		Me.SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem.Name = "SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem"
		'
		'SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem, "SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem")
		Me.SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
		Me.SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem.CloseSubMenuOnClick = False
		Me.SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem.Id = 5
		Me.SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem.Name = "SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem"
		'
		'SlaveRuntimeShowOrderTargetAmountCheckMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowOrderTargetAmountCheckMenuItem, "SlaveRuntimeShowOrderTargetAmountCheckMenuItem")
		Me.SlaveRuntimeShowOrderTargetAmountCheckMenuItem.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
		Me.SlaveRuntimeShowOrderTargetAmountCheckMenuItem.CloseSubMenuOnClick = False
		Me.SlaveRuntimeShowOrderTargetAmountCheckMenuItem.Id = 6
		Me.SlaveRuntimeShowOrderTargetAmountCheckMenuItem.Name = "SlaveRuntimeShowOrderTargetAmountCheckMenuItem"
		'
		'SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem, "SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem")
		Me.SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
		Me.SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem.CloseSubMenuOnClick = False
		Me.SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem.Id = 7
		Me.SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem.Name = "SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem"
		'
		'SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem, "SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem")
		Me.SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
		Me.SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem.CloseSubMenuOnClick = False
		Me.SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem.Id = 8
		Me.SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem.Name = "SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem"
		'
		'SlaveRuntimeViewRuntimeStateMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeViewRuntimeStateMenuItem, "SlaveRuntimeViewRuntimeStateMenuItem")
		Me.SlaveRuntimeViewRuntimeStateMenuItem.Id = 9
		Me.SlaveRuntimeViewRuntimeStateMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.VIEW_RUNTIME_STATE
		Me.SlaveRuntimeViewRuntimeStateMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F7)
		Me.SlaveRuntimeViewRuntimeStateMenuItem.Name = "SlaveRuntimeViewRuntimeStateMenuItem"
		'
		'SlaveRuntimeViewRuntimeCounterMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeViewRuntimeCounterMenuItem, "SlaveRuntimeViewRuntimeCounterMenuItem")
		Me.SlaveRuntimeViewRuntimeCounterMenuItem.Id = 10
		Me.SlaveRuntimeViewRuntimeCounterMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.VIEW_RUNTIME_COUNTER
		Me.SlaveRuntimeViewRuntimeCounterMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
		Me.SlaveRuntimeViewRuntimeCounterMenuItem.Name = "SlaveRuntimeViewRuntimeCounterMenuItem"
		'
		'SlaveRuntimeViewRuntimeCombinedMenuItem
		'
		resources.ApplyResources(Me.SlaveRuntimeViewRuntimeCombinedMenuItem, "SlaveRuntimeViewRuntimeCombinedMenuItem")
		Me.SlaveRuntimeViewRuntimeCombinedMenuItem.Id = 12
		Me.SlaveRuntimeViewRuntimeCombinedMenuItem.ImageOptions.LargeImage = Global.GARNELIA.WIN.My.Resources.Resources.VIEW_RUNTIME_COMBINED
		Me.SlaveRuntimeViewRuntimeCombinedMenuItem.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
		Me.SlaveRuntimeViewRuntimeCombinedMenuItem.Name = "SlaveRuntimeViewRuntimeCombinedMenuItem"
		'
		'ControlCenterRibbonPage
		'
		Me.ControlCenterRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ControlCenterMainViewRibbonGroup, Me.ControlCenterViewsRibbonGroup, Me.ControlCenterOptionsRibbonGroup, Me.ControlCenterMiscellaneousRibbonGroup})
		Me.ControlCenterRibbonPage.Name = "ControlCenterRibbonPage"
		resources.ApplyResources(Me.ControlCenterRibbonPage, "ControlCenterRibbonPage")
		'
		'ControlCenterMainViewRibbonGroup
		'
		Me.ControlCenterMainViewRibbonGroup.ItemLinks.Add(Me.ControlCenterMainViewMenuItem)
		Me.ControlCenterMainViewRibbonGroup.Name = "ControlCenterMainViewRibbonGroup"
		Me.ControlCenterMainViewRibbonGroup.ShowCaptionButton = False
		'
		'ControlCenterViewsRibbonGroup
		'
		Me.ControlCenterViewsRibbonGroup.ItemLinks.Add(Me.ControlCenterShowView01MenuItem, True)
		Me.ControlCenterViewsRibbonGroup.ItemLinks.Add(Me.ControlCenterShowView02MenuItem)
		Me.ControlCenterViewsRibbonGroup.ItemLinks.Add(Me.ControlCenterShowView03MenuItem)
		Me.ControlCenterViewsRibbonGroup.ItemLinks.Add(Me.ControlCenterShowMoreViewsSubMenuItem)
		Me.ControlCenterViewsRibbonGroup.Name = "ControlCenterViewsRibbonGroup"
		Me.ControlCenterViewsRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.ControlCenterViewsRibbonGroup, "ControlCenterViewsRibbonGroup")
		'
		'ControlCenterOptionsRibbonGroup
		'
		Me.ControlCenterOptionsRibbonGroup.ItemLinks.Add(Me.ControlCenterAddSlaveMenuItem)
		Me.ControlCenterOptionsRibbonGroup.ItemLinks.Add(Me.ControlCenterSelectBackgroundMenuItem)
		Me.ControlCenterOptionsRibbonGroup.ItemLinks.Add(Me.ControlCenterFullscreenMenuItem)
		Me.ControlCenterOptionsRibbonGroup.ItemLinks.Add(Me.ControlCenterReportingMenuItem)
		Me.ControlCenterOptionsRibbonGroup.Name = "ControlCenterOptionsRibbonGroup"
		Me.ControlCenterOptionsRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.ControlCenterOptionsRibbonGroup, "ControlCenterOptionsRibbonGroup")
		'
		'ControlCenterMiscellaneousRibbonGroup
		'
		Me.ControlCenterMiscellaneousRibbonGroup.ItemLinks.Add(Me.DeviceSetupMenuItem, True)
		Me.ControlCenterMiscellaneousRibbonGroup.ItemLinks.Add(Me.SettingsMenuItem)
		Me.ControlCenterMiscellaneousRibbonGroup.ItemLinks.Add(Me.SoftwareUpdateMenuItem)
		Me.ControlCenterMiscellaneousRibbonGroup.ItemLinks.Add(Me.ManualMenuItem, True)
		Me.ControlCenterMiscellaneousRibbonGroup.ItemLinks.Add(Me.ContactMenuItem)
		Me.ControlCenterMiscellaneousRibbonGroup.ItemLinks.Add(Me.InfoMenuItem)
		Me.ControlCenterMiscellaneousRibbonGroup.Name = "ControlCenterMiscellaneousRibbonGroup"
		Me.ControlCenterMiscellaneousRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.ControlCenterMiscellaneousRibbonGroup, "ControlCenterMiscellaneousRibbonGroup")
		'
		'ProductivenessRibbonPage
		'
		Me.ProductivenessRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ProductivenessMainViewRibbonGroup, Me.ProductivenessViewsRibbonGroup, Me.ProductivenessOptionsRibbonGroup, Me.ProductivenessMiscellaneousRibbonGroup})
		Me.ProductivenessRibbonPage.Name = "ProductivenessRibbonPage"
		resources.ApplyResources(Me.ProductivenessRibbonPage, "ProductivenessRibbonPage")
		'
		'ProductivenessMainViewRibbonGroup
		'
		Me.ProductivenessMainViewRibbonGroup.ItemLinks.Add(Me.ProductivenessMainViewMenuItem)
		Me.ProductivenessMainViewRibbonGroup.Name = "ProductivenessMainViewRibbonGroup"
		Me.ProductivenessMainViewRibbonGroup.ShowCaptionButton = False
		'
		'ProductivenessViewsRibbonGroup
		'
		Me.ProductivenessViewsRibbonGroup.ItemLinks.Add(Me.ProductivenessShowView01MenuItem, True)
		Me.ProductivenessViewsRibbonGroup.ItemLinks.Add(Me.ProductivenessShowView02MenuItem)
		Me.ProductivenessViewsRibbonGroup.ItemLinks.Add(Me.ProductivenessShowView03MenuItem)
		Me.ProductivenessViewsRibbonGroup.ItemLinks.Add(Me.ProductivenessShowMoreViewsSubMenuItem)
		Me.ProductivenessViewsRibbonGroup.Name = "ProductivenessViewsRibbonGroup"
		Me.ProductivenessViewsRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.ProductivenessViewsRibbonGroup, "ProductivenessViewsRibbonGroup")
		'
		'ProductivenessOptionsRibbonGroup
		'
		Me.ProductivenessOptionsRibbonGroup.ItemLinks.Add(Me.ProductivenessShowTotalProductivityMenuItem)
		Me.ProductivenessOptionsRibbonGroup.ItemLinks.Add(Me.ProductivenessAddSlaveMenuItem)
		Me.ProductivenessOptionsRibbonGroup.ItemLinks.Add(Me.ProductivenessSelectBackgroundMenuItem)
		Me.ProductivenessOptionsRibbonGroup.ItemLinks.Add(Me.ProductivenessFullscreenMenuItem)
		Me.ProductivenessOptionsRibbonGroup.ItemLinks.Add(Me.ProductivenessReportingMenuItem)
		Me.ProductivenessOptionsRibbonGroup.Name = "ProductivenessOptionsRibbonGroup"
		Me.ProductivenessOptionsRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.ProductivenessOptionsRibbonGroup, "ProductivenessOptionsRibbonGroup")
		'
		'ProductivenessMiscellaneousRibbonGroup
		'
		Me.ProductivenessMiscellaneousRibbonGroup.ItemLinks.Add(Me.DeviceSetupMenuItem, True)
		Me.ProductivenessMiscellaneousRibbonGroup.ItemLinks.Add(Me.SettingsMenuItem)
		Me.ProductivenessMiscellaneousRibbonGroup.ItemLinks.Add(Me.SoftwareUpdateMenuItem)
		Me.ProductivenessMiscellaneousRibbonGroup.ItemLinks.Add(Me.ManualMenuItem, True)
		Me.ProductivenessMiscellaneousRibbonGroup.ItemLinks.Add(Me.ContactMenuItem)
		Me.ProductivenessMiscellaneousRibbonGroup.ItemLinks.Add(Me.InfoMenuItem)
		Me.ProductivenessMiscellaneousRibbonGroup.Name = "ProductivenessMiscellaneousRibbonGroup"
		Me.ProductivenessMiscellaneousRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.ProductivenessMiscellaneousRibbonGroup, "ProductivenessMiscellaneousRibbonGroup")
		'
		'SlaveRuntimeRibbonPage
		'
		Me.SlaveRuntimeRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.SlaveRuntimeMainViewRibbonGroup, Me.SlaveRuntimeViewsRibbonGroup, Me.SlaveRuntimeOptionsRibbonGroup, Me.SlaveRuntimeLayoutOption, Me.SlaveRuntimeMiscellaneousRibbonGroup})
		Me.SlaveRuntimeRibbonPage.Name = "SlaveRuntimeRibbonPage"
		resources.ApplyResources(Me.SlaveRuntimeRibbonPage, "SlaveRuntimeRibbonPage")
		'
		'SlaveRuntimeMainViewRibbonGroup
		'
		Me.SlaveRuntimeMainViewRibbonGroup.ItemLinks.Add(Me.SlaveRuntimeMainViewMenuItem)
		Me.SlaveRuntimeMainViewRibbonGroup.Name = "SlaveRuntimeMainViewRibbonGroup"
		Me.SlaveRuntimeMainViewRibbonGroup.ShowCaptionButton = False
		'
		'SlaveRuntimeViewsRibbonGroup
		'
		Me.SlaveRuntimeViewsRibbonGroup.ItemLinks.Add(Me.SlaveRuntimeShowView01MenuItem, True)
		Me.SlaveRuntimeViewsRibbonGroup.ItemLinks.Add(Me.SlaveRuntimeShowView02MenuItem)
		Me.SlaveRuntimeViewsRibbonGroup.ItemLinks.Add(Me.SlaveRuntimeShowView03MenuItem)
		Me.SlaveRuntimeViewsRibbonGroup.ItemLinks.Add(Me.SlaveRuntimeShowMoreViewsSubMenuItem)
		Me.SlaveRuntimeViewsRibbonGroup.Name = "SlaveRuntimeViewsRibbonGroup"
		Me.SlaveRuntimeViewsRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.SlaveRuntimeViewsRibbonGroup, "SlaveRuntimeViewsRibbonGroup")
		'
		'SlaveRuntimeOptionsRibbonGroup
		'
		Me.SlaveRuntimeOptionsRibbonGroup.ItemLinks.Add(Me.SlaveRuntimeViewRuntimeStateMenuItem)
		Me.SlaveRuntimeOptionsRibbonGroup.ItemLinks.Add(Me.SlaveRuntimeViewRuntimeCounterMenuItem)
		Me.SlaveRuntimeOptionsRibbonGroup.ItemLinks.Add(Me.SlaveRuntimeViewRuntimeCombinedMenuItem)
		Me.SlaveRuntimeOptionsRibbonGroup.ItemLinks.Add(Me.SlaveRuntimeReportingMenuItem, True)
		Me.SlaveRuntimeOptionsRibbonGroup.Name = "SlaveRuntimeOptionsRibbonGroup"
		Me.SlaveRuntimeOptionsRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.SlaveRuntimeOptionsRibbonGroup, "SlaveRuntimeOptionsRibbonGroup")
		'
		'SlaveRuntimeLayoutOption
		'
		Me.SlaveRuntimeLayoutOption.AllowTextClipping = False
		Me.SlaveRuntimeLayoutOption.ImageOptions.Image = CType(resources.GetObject("SlaveRuntimeLayoutOption.ImageOptions.Image"), System.Drawing.Image)
		Me.SlaveRuntimeLayoutOption.ItemLinks.Add(Me.SlaveRuntimeShowHideOptionsMenuItem)
		Me.SlaveRuntimeLayoutOption.ItemLinks.Add(Me.SlaveRuntimeShowOrderTargetAmountCheckMenuItem, True)
		Me.SlaveRuntimeLayoutOption.ItemLinks.Add(Me.SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem)
		Me.SlaveRuntimeLayoutOption.ItemLinks.Add(Me.SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem)
		Me.SlaveRuntimeLayoutOption.ItemLinks.Add(Me.SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem)
		Me.SlaveRuntimeLayoutOption.ItemLinks.Add(Me.SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem)
		Me.SlaveRuntimeLayoutOption.ItemLinks.Add(Me.SlaveRuntimeShowShiftNamesCheckMenuItem)
		Me.SlaveRuntimeLayoutOption.Name = "SlaveRuntimeLayoutOption"
		Me.SlaveRuntimeLayoutOption.ShowCaptionButton = False
		resources.ApplyResources(Me.SlaveRuntimeLayoutOption, "SlaveRuntimeLayoutOption")
		'
		'SlaveRuntimeMiscellaneousRibbonGroup
		'
		Me.SlaveRuntimeMiscellaneousRibbonGroup.ItemLinks.Add(Me.DeviceSetupMenuItem, True)
		Me.SlaveRuntimeMiscellaneousRibbonGroup.ItemLinks.Add(Me.SettingsMenuItem)
		Me.SlaveRuntimeMiscellaneousRibbonGroup.ItemLinks.Add(Me.SoftwareUpdateMenuItem)
		Me.SlaveRuntimeMiscellaneousRibbonGroup.ItemLinks.Add(Me.ManualMenuItem, True)
		Me.SlaveRuntimeMiscellaneousRibbonGroup.ItemLinks.Add(Me.ContactMenuItem)
		Me.SlaveRuntimeMiscellaneousRibbonGroup.ItemLinks.Add(Me.InfoMenuItem)
		Me.SlaveRuntimeMiscellaneousRibbonGroup.Name = "SlaveRuntimeMiscellaneousRibbonGroup"
		Me.SlaveRuntimeMiscellaneousRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.SlaveRuntimeMiscellaneousRibbonGroup, "SlaveRuntimeMiscellaneousRibbonGroup")
		'
		'OrdersRibbonPage
		'
		Me.OrdersRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.OrdersMainViewRibbonGroup, Me.OrdersRibbonGroup, Me.OrdersOptionsRibbonGroup, Me.OrdersMiscellaneousRibbonGroup})
		Me.OrdersRibbonPage.Name = "OrdersRibbonPage"
		resources.ApplyResources(Me.OrdersRibbonPage, "OrdersRibbonPage")
		'
		'OrdersMainViewRibbonGroup
		'
		Me.OrdersMainViewRibbonGroup.ItemLinks.Add(Me.OrdersMainViewMenuItem)
		Me.OrdersMainViewRibbonGroup.Name = "OrdersMainViewRibbonGroup"
		Me.OrdersMainViewRibbonGroup.ShowCaptionButton = False
		'
		'OrdersRibbonGroup
		'
		Me.OrdersRibbonGroup.ItemLinks.Add(Me.OrdersAddOrderMenuItem, True)
		Me.OrdersRibbonGroup.ItemLinks.Add(Me.OrdersStartOrderMenuItem)
		Me.OrdersRibbonGroup.ItemLinks.Add(Me.OrdersStopOrderMenuItem)
		Me.OrdersRibbonGroup.ItemLinks.Add(Me.OrdersEditOrderMenuItem)
		Me.OrdersRibbonGroup.ItemLinks.Add(Me.OrdersDeleteOrderMenuItem)
		Me.OrdersRibbonGroup.ItemLinks.Add(Me.OrdersImportOrderListMenuItem)
		Me.OrdersRibbonGroup.Name = "OrdersRibbonGroup"
		Me.OrdersRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.OrdersRibbonGroup, "OrdersRibbonGroup")
		'
		'OrdersOptionsRibbonGroup
		'
		Me.OrdersOptionsRibbonGroup.ItemLinks.Add(Me.OrdersShowAutoOrdersMenuItem)
		Me.OrdersOptionsRibbonGroup.ItemLinks.Add(Me.OrdersFullscreenMenuItem)
		Me.OrdersOptionsRibbonGroup.ItemLinks.Add(Me.OrdersReportingMenuItem)
		Me.OrdersOptionsRibbonGroup.Name = "OrdersOptionsRibbonGroup"
		Me.OrdersOptionsRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.OrdersOptionsRibbonGroup, "OrdersOptionsRibbonGroup")
		'
		'OrdersMiscellaneousRibbonGroup
		'
		Me.OrdersMiscellaneousRibbonGroup.ItemLinks.Add(Me.DeviceSetupMenuItem)
		Me.OrdersMiscellaneousRibbonGroup.ItemLinks.Add(Me.SettingsMenuItem)
		Me.OrdersMiscellaneousRibbonGroup.ItemLinks.Add(Me.SoftwareUpdateMenuItem)
		Me.OrdersMiscellaneousRibbonGroup.ItemLinks.Add(Me.ManualMenuItem, True)
		Me.OrdersMiscellaneousRibbonGroup.ItemLinks.Add(Me.ContactMenuItem)
		Me.OrdersMiscellaneousRibbonGroup.ItemLinks.Add(Me.InfoMenuItem)
		Me.OrdersMiscellaneousRibbonGroup.Name = "OrdersMiscellaneousRibbonGroup"
		Me.OrdersMiscellaneousRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.OrdersMiscellaneousRibbonGroup, "OrdersMiscellaneousRibbonGroup")
		'
		'RulesRibbonPage
		'
		Me.RulesRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RulesMainViewRibbonGroup, Me.RulesRibbonGroup, Me.RulesMiscellaneousRibbonGroup})
		Me.RulesRibbonPage.Name = "RulesRibbonPage"
		resources.ApplyResources(Me.RulesRibbonPage, "RulesRibbonPage")
		'
		'RulesMainViewRibbonGroup
		'
		Me.RulesMainViewRibbonGroup.ItemLinks.Add(Me.RulesMainViewMenuItem)
		Me.RulesMainViewRibbonGroup.Name = "RulesMainViewRibbonGroup"
		Me.RulesMainViewRibbonGroup.ShowCaptionButton = False
		'
		'RulesRibbonGroup
		'
		Me.RulesRibbonGroup.ItemLinks.Add(Me.RulesAddRuleWizardMenuItem, True)
		Me.RulesRibbonGroup.ItemLinks.Add(Me.RulesAddRuleExportMenuItem)
		Me.RulesRibbonGroup.ItemLinks.Add(Me.RulesEditRuleMenuItem)
		Me.RulesRibbonGroup.ItemLinks.Add(Me.RulesCopyRuleMenuItem)
		Me.RulesRibbonGroup.ItemLinks.Add(Me.RulesDeleteRuleMenuItem)
		Me.RulesRibbonGroup.ItemLinks.Add(Me.RulesActivateRuleMenuItem, True)
		Me.RulesRibbonGroup.ItemLinks.Add(Me.RulesDeactivateRulesMenuItem)
		Me.RulesRibbonGroup.Name = "RulesRibbonGroup"
		Me.RulesRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.RulesRibbonGroup, "RulesRibbonGroup")
		'
		'RulesMiscellaneousRibbonGroup
		'
		Me.RulesMiscellaneousRibbonGroup.ItemLinks.Add(Me.DeviceSetupMenuItem)
		Me.RulesMiscellaneousRibbonGroup.ItemLinks.Add(Me.SettingsMenuItem)
		Me.RulesMiscellaneousRibbonGroup.ItemLinks.Add(Me.SoftwareUpdateMenuItem)
		Me.RulesMiscellaneousRibbonGroup.ItemLinks.Add(Me.ManualMenuItem, True)
		Me.RulesMiscellaneousRibbonGroup.ItemLinks.Add(Me.ContactMenuItem)
		Me.RulesMiscellaneousRibbonGroup.ItemLinks.Add(Me.InfoMenuItem)
		Me.RulesMiscellaneousRibbonGroup.Name = "RulesMiscellaneousRibbonGroup"
		Me.RulesMiscellaneousRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.RulesMiscellaneousRibbonGroup, "RulesMiscellaneousRibbonGroup")
		'
		'RoutingRibbonPage
		'
		Me.RoutingRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RoutingMainViewRibbonGroup, Me.RoutingViewsRibbonGroup, Me.RoutingMiscellaneousRibbonGroup})
		Me.RoutingRibbonPage.Name = "RoutingRibbonPage"
		resources.ApplyResources(Me.RoutingRibbonPage, "RoutingRibbonPage")
		'
		'RoutingMainViewRibbonGroup
		'
		Me.RoutingMainViewRibbonGroup.ItemLinks.Add(Me.RoutingMainViewMenuItem)
		Me.RoutingMainViewRibbonGroup.Name = "RoutingMainViewRibbonGroup"
		Me.RoutingMainViewRibbonGroup.ShowCaptionButton = False
		'
		'RoutingViewsRibbonGroup
		'
		Me.RoutingViewsRibbonGroup.ItemLinks.Add(Me.RoutingShowView01MenuItem, True)
		Me.RoutingViewsRibbonGroup.ItemLinks.Add(Me.RoutingShowView02MenuItem)
		Me.RoutingViewsRibbonGroup.ItemLinks.Add(Me.RoutingShowView03MenuItem)
		Me.RoutingViewsRibbonGroup.ItemLinks.Add(Me.RoutingShowMoreViewsSubMenuItem)
		Me.RoutingViewsRibbonGroup.Name = "RoutingViewsRibbonGroup"
		Me.RoutingViewsRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.RoutingViewsRibbonGroup, "RoutingViewsRibbonGroup")
		'
		'RoutingMiscellaneousRibbonGroup
		'
		Me.RoutingMiscellaneousRibbonGroup.ItemLinks.Add(Me.RoutingShowConnectionStateMenuItem)
		Me.RoutingMiscellaneousRibbonGroup.ItemLinks.Add(Me.DeviceSetupMenuItem, True)
		Me.RoutingMiscellaneousRibbonGroup.ItemLinks.Add(Me.SettingsMenuItem)
		Me.RoutingMiscellaneousRibbonGroup.ItemLinks.Add(Me.SoftwareUpdateMenuItem)
		Me.RoutingMiscellaneousRibbonGroup.ItemLinks.Add(Me.ManualMenuItem, True)
		Me.RoutingMiscellaneousRibbonGroup.ItemLinks.Add(Me.ContactMenuItem)
		Me.RoutingMiscellaneousRibbonGroup.ItemLinks.Add(Me.InfoMenuItem)
		Me.RoutingMiscellaneousRibbonGroup.Name = "RoutingMiscellaneousRibbonGroup"
		Me.RoutingMiscellaneousRibbonGroup.ShowCaptionButton = False
		resources.ApplyResources(Me.RoutingMiscellaneousRibbonGroup, "RoutingMiscellaneousRibbonGroup")
		'
		'RibbonStatusBar
		'
		Me.RibbonStatusBar.ItemLinks.Add(Me.MainFormStatusBarMasterStatusItem)
		Me.RibbonStatusBar.ItemLinks.Add(Me.MainFormStatusBarCommStatusItem)
		Me.RibbonStatusBar.ItemLinks.Add(Me.MainFormStatusBarAppStatusItem)
		Me.RibbonStatusBar.ItemLinks.Add(Me.StatusBarFullScreenText)
		resources.ApplyResources(Me.RibbonStatusBar, "RibbonStatusBar")
		Me.RibbonStatusBar.Name = "RibbonStatusBar"
		Me.RibbonStatusBar.Ribbon = Me.MainFormRibbonControl
		'
		'RibbonPageGroup1
		'
		Me.RibbonPageGroup1.ItemLinks.Add(Me.DeviceSetupMenuItem)
		Me.RibbonPageGroup1.ItemLinks.Add(Me.SettingsMenuItem)
		Me.RibbonPageGroup1.ItemLinks.Add(Me.SoftwareUpdateMenuItem)
		Me.RibbonPageGroup1.ItemLinks.Add(Me.ManualMenuItem)
		Me.RibbonPageGroup1.ItemLinks.Add(Me.ContactMenuItem)
		Me.RibbonPageGroup1.ItemLinks.Add(Me.InfoMenuItem)
		Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
		resources.ApplyResources(Me.RibbonPageGroup1, "RibbonPageGroup1")
		'
		'USBDevicePollTimer
		'
		Me.USBDevicePollTimer.Enabled = True
		Me.USBDevicePollTimer.Interval = 1000
		'
		'MainFormNotifyIcon
		'
		resources.ApplyResources(Me.MainFormNotifyIcon, "MainFormNotifyIcon")
		Me.MainFormNotifyIconContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenContextMenuItem, Me.ExitContextMenuItem})
		Me.MainFormNotifyIconContextMenu.Name = "MainFormNotifyIconContextMenu"
		resources.ApplyResources(Me.MainFormNotifyIconContextMenu, "MainFormNotifyIconContextMenu")
		'
		'OpenContextMenuItem
		'
		Me.OpenContextMenuItem.Name = "OpenContextMenuItem"
		resources.ApplyResources(Me.OpenContextMenuItem, "OpenContextMenuItem")
		'
		'ExitContextMenuItem
		'
		Me.ExitContextMenuItem.Name = "ExitContextMenuItem"
		resources.ApplyResources(Me.ExitContextMenuItem, "ExitContextMenuItem")
		'
		'MasterPollingStateTimer
		'
		Me.MasterPollingStateTimer.Enabled = True
		Me.MasterPollingStateTimer.Interval = 5000
		'
		'FormStartupTimer
		'
		Me.FormStartupTimer.Enabled = True
		Me.FormStartupTimer.Interval = 500
		'
		'MainForm
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.RibbonStatusBar)
		Me.Controls.Add(Me.MainFormRibbonControl)
		Me.IsMdiContainer = True
		Me.KeyPreview = True
		Me.Name = "MainForm"
		Me.Ribbon = Me.MainFormRibbonControl
		Me.StatusBar = Me.RibbonStatusBar
		DirectCast(Me.MainFormRibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(Me.MainFormApplicationMenu, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(Me.SlaveRuntimeMainViewSubMenu, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(Me.OrdersStartOrderSubMenu, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainFormNotifyIconContextMenu.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	#End Region

#End Region

	#End Region

End Class
