Namespace Reporting
Partial Class ReportUserDesignerForm
	Inherits DevExpress.XtraBars.Ribbon.RibbonForm

	''' <summary>
	''' Required method for Designer support - do not modify 
	''' the contents of this method with the code editor.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportUserDesignerForm))
		Dim XrDesignPanelListener1 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
		Dim XrDesignPanelListener2 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
		Dim XrDesignPanelListener5 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
		Dim XrDesignPanelListener7 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
		Dim XrDesignPanelListener8 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
		Dim XrDesignPanelListener10 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
		Dim XrDesignPanelListener15 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
		Dim XrDesignPanelListener16 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
		Me.XrDesignRibbonController1 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonController(Me.components)
		Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
		Me.ApplicationMenu1 = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
		Me.CommandBarItem31 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem34 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem32 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem33 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem52 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem53 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem1 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem2 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem3 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem4 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem5 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem6 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem7 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem8 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem9 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem10 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem11 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem12 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem13 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem14 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem15 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem16 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem17 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem18 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem19 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem20 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem21 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem22 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem23 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem24 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem25 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem26 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandColorBarItem1 = New DevExpress.XtraReports.UserDesigner.CommandColorBarItem()
		Me.CommandColorBarItem2 = New DevExpress.XtraReports.UserDesigner.CommandColorBarItem()
		Me.CommandBarItem27 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem28 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem29 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem30 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem35 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem36 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem37 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem38 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem39 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem40 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem41 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem42 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem43 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem44 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem45 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem46 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
		Me.RecentlyUsedItemsComboBox1 = New DevExpress.XtraReports.UserDesigner.RecentlyUsedItemsComboBox()
		Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
		Me.DesignRepositoryItemComboBox1 = New DevExpress.XtraReports.UserDesigner.DesignRepositoryItemComboBox()
		Me.BarDockPanelsListItem1 = New DevExpress.XtraReports.UserDesigner.BarDockPanelsListItem()
		Me.ScriptsCommandBarItem1 = New DevExpress.XtraReports.UserDesigner.ScriptsCommandBarItem()
		Me.CommandBarItem47 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem48 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem49 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem50 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.CommandBarItem51 = New DevExpress.XtraReports.UserDesigner.CommandBarItem()
		Me.XrDesignBarButtonGroup1 = New DevExpress.XtraReports.UserDesigner.XRDesignBarButtonGroup()
		Me.XrDesignBarButtonGroup2 = New DevExpress.XtraReports.UserDesigner.XRDesignBarButtonGroup()
		Me.XrDesignBarButtonGroup3 = New DevExpress.XtraReports.UserDesigner.XRDesignBarButtonGroup()
		Me.XrDesignBarButtonGroup4 = New DevExpress.XtraReports.UserDesigner.XRDesignBarButtonGroup()
		Me.XrDesignBarButtonGroup5 = New DevExpress.XtraReports.UserDesigner.XRDesignBarButtonGroup()
		Me.XrDesignBarButtonGroup6 = New DevExpress.XtraReports.UserDesigner.XRDesignBarButtonGroup()
		Me.XrDesignBarButtonGroup7 = New DevExpress.XtraReports.UserDesigner.XRDesignBarButtonGroup()
		Me.XrDesignBarButtonGroup8 = New DevExpress.XtraReports.UserDesigner.XRDesignBarButtonGroup()
		Me.XrDesignBarButtonGroup9 = New DevExpress.XtraReports.UserDesigner.XRDesignBarButtonGroup()
		Me.PrintPreviewBarItem1 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem2 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem3 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem4 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem5 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem6 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem7 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem8 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem9 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem10 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem11 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem12 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem13 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem14 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem15 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem16 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem17 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem18 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem19 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem20 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem21 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem22 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem23 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem24 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem25 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem26 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem27 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem28 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem29 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem30 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem31 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem32 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem33 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem34 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem35 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem36 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem37 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem38 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem39 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem40 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem41 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem42 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem43 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem44 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem45 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem46 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewBarItem47 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.PrintPreviewStaticItem1 = New DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem()
		Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
		Me.ProgressBarEditItem1 = New DevExpress.XtraPrinting.Preview.ProgressBarEditItem()
		Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
		Me.PrintPreviewBarItem48 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
		Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
		Me.PrintPreviewStaticItem2 = New DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem()
		Me.ZoomTrackBarEditItem1 = New DevExpress.XtraPrinting.Preview.ZoomTrackBarEditItem()
		Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
		Me.XrToolboxPageCategory1 = New DevExpress.XtraReports.UserDesigner.XRToolboxPageCategory()
		Me.RibbonPage2 = New DevExpress.XtraReports.UserDesigner.XRToolboxRibbonPage()
		Me.RibbonPage1 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonPage()
		Me.XrDesignRibbonPageGroup1 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup()
		Me.XrDesignRibbonPageGroup2 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup()
		Me.XrDesignRibbonPageGroup3 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup()
		Me.XrDesignRibbonPageGroup4 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup()
		Me.XrDesignRibbonPageGroup5 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup()
		Me.XrDesignRibbonPageGroup6 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup()
		Me.XrDesignRibbonPageGroup7 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup()
		Me.XrDesignRibbonPageGroup8 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup()
		Me.RibbonPage4 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPage()
		Me.PrintPreviewRibbonPageGroup1 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
		Me.PrintPreviewRibbonPageGroup2 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
		Me.PrintPreviewRibbonPageGroup3 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
		Me.PrintPreviewRibbonPageGroup4 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
		Me.PrintPreviewRibbonPageGroup5 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
		Me.PrintPreviewRibbonPageGroup6 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
		Me.PrintPreviewRibbonPageGroup7 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
		Me.PrintPreviewRibbonPageGroup8 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
		Me.RibbonPage3 = New DevExpress.XtraReports.UserDesigner.XRHtmlRibbonPage()
		Me.XrDesignRibbonPageGroup9 = New DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup()
		Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
		Me.XrDesignDockManager1 = New DevExpress.XtraReports.UserDesigner.XRDesignDockManager(Me.components)
		Me.panelContainer1 = New DevExpress.XtraBars.Docking.DockPanel()
		Me.panelContainer2 = New DevExpress.XtraBars.Docking.DockPanel()
		Me.ReportExplorerDockPanel1 = New DevExpress.XtraReports.UserDesigner.ReportExplorerDockPanel()
		Me.ReportExplorerDockPanel1_Container = New DevExpress.XtraReports.UserDesigner.DesignControlContainer()
		Me.FieldListDockPanel1 = New DevExpress.XtraReports.UserDesigner.FieldListDockPanel()
		Me.FieldListDockPanel1_Container = New DevExpress.XtraReports.UserDesigner.DesignControlContainer()
		Me.PropertyGridDockPanel1 = New DevExpress.XtraReports.UserDesigner.PropertyGridDockPanel()
		Me.PropertyGridDockPanel1_Container = New DevExpress.XtraReports.UserDesigner.DesignControlContainer()
		Me.ToolBoxDockPanel1 = New DevExpress.XtraReports.UserDesigner.ToolBoxDockPanel()
		Me.ToolBoxDockPanel1_Container = New DevExpress.XtraReports.UserDesigner.DesignControlContainer()
		Me.panelContainer3 = New DevExpress.XtraBars.Docking.DockPanel()
		Me.GroupAndSortDockPanel1 = New DevExpress.XtraReports.UserDesigner.GroupAndSortDockPanel()
		Me.GroupAndSortDockPanel1_Container = New DevExpress.XtraReports.UserDesigner.DesignControlContainer()
		Me.ErrorListDockPanel1 = New DevExpress.XtraReports.UserDesigner.ErrorListDockPanel()
		Me.ErrorListDockPanel1_Container = New DevExpress.XtraReports.UserDesigner.DesignControlContainer()
		Me.ReportDesigner1 = New DevExpress.XtraReports.UserDesigner.XRDesignMdiController(Me.components)
		CType(Me.XrDesignRibbonController1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.RecentlyUsedItemsComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DesignRepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.XrDesignDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelContainer1.SuspendLayout()
		Me.panelContainer2.SuspendLayout()
		Me.ReportExplorerDockPanel1.SuspendLayout()
		Me.FieldListDockPanel1.SuspendLayout()
		Me.PropertyGridDockPanel1.SuspendLayout()
		Me.ToolBoxDockPanel1.SuspendLayout()
		Me.panelContainer3.SuspendLayout()
		Me.GroupAndSortDockPanel1.SuspendLayout()
		Me.ErrorListDockPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'XrDesignRibbonController1
		'
		Me.XrDesignRibbonController1.RibbonControl = Me.RibbonControl1
		Me.XrDesignRibbonController1.RibbonStatusBar = Me.RibbonStatusBar1
		Me.XrDesignRibbonController1.XRDesignDockManager = Me.XrDesignDockManager1
		Me.XrDesignRibbonController1.XRDesignPanel = Nothing
		'
		'RibbonControl1
		'
		Me.RibbonControl1.ApplicationButtonDropDownControl = Me.ApplicationMenu1
		Me.RibbonControl1.ApplicationIcon = My.Resources.Resources.GARNELIA_LOGO_24x24
		Me.RibbonControl1.AutoHideEmptyItems = True
		Me.RibbonControl1.ExpandCollapseItem.Id = 0
		Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.CommandBarItem1, Me.CommandBarItem2, Me.CommandBarItem3, Me.CommandBarItem4, Me.CommandBarItem5, Me.CommandBarItem6, Me.CommandBarItem7, Me.CommandBarItem8, Me.CommandBarItem9, Me.CommandBarItem10, Me.CommandBarItem11, Me.CommandBarItem12, Me.CommandBarItem13, Me.CommandBarItem14, Me.CommandBarItem15, Me.CommandBarItem16, Me.CommandBarItem17, Me.CommandBarItem18, Me.CommandBarItem19, Me.CommandBarItem20, Me.CommandBarItem21, Me.CommandBarItem22, Me.CommandBarItem23, Me.CommandBarItem24, Me.CommandBarItem25, Me.CommandBarItem26, Me.CommandColorBarItem1, Me.CommandColorBarItem2, Me.CommandBarItem27, Me.CommandBarItem28, Me.CommandBarItem29, Me.CommandBarItem30, Me.CommandBarItem31, Me.CommandBarItem32, Me.CommandBarItem33, Me.CommandBarItem34, Me.CommandBarItem35, Me.CommandBarItem36, Me.CommandBarItem37, Me.CommandBarItem38, Me.CommandBarItem39, Me.CommandBarItem40, Me.CommandBarItem41, Me.CommandBarItem42, Me.CommandBarItem43, Me.CommandBarItem44, Me.CommandBarItem45, Me.CommandBarItem46, Me.BarEditItem1, Me.BarEditItem2, Me.BarDockPanelsListItem1, Me.ScriptsCommandBarItem1, Me.CommandBarItem47, Me.CommandBarItem48, Me.CommandBarItem49, Me.CommandBarItem50, Me.CommandBarItem51, Me.CommandBarItem52, Me.CommandBarItem53, Me.XrDesignBarButtonGroup1, Me.XrDesignBarButtonGroup2, Me.XrDesignBarButtonGroup3, Me.XrDesignBarButtonGroup4, Me.XrDesignBarButtonGroup5, Me.XrDesignBarButtonGroup6, Me.XrDesignBarButtonGroup7, Me.XrDesignBarButtonGroup8, Me.XrDesignBarButtonGroup9, Me.PrintPreviewBarItem1, Me.PrintPreviewBarItem2, Me.PrintPreviewBarItem3, Me.PrintPreviewBarItem4, Me.PrintPreviewBarItem5, Me.PrintPreviewBarItem6, Me.PrintPreviewBarItem7, Me.PrintPreviewBarItem8, Me.PrintPreviewBarItem9, Me.PrintPreviewBarItem10, Me.PrintPreviewBarItem11, Me.PrintPreviewBarItem12, Me.PrintPreviewBarItem13, Me.PrintPreviewBarItem14, Me.PrintPreviewBarItem15, Me.PrintPreviewBarItem16, Me.PrintPreviewBarItem17, Me.PrintPreviewBarItem18, Me.PrintPreviewBarItem19, Me.PrintPreviewBarItem20, Me.PrintPreviewBarItem21, Me.PrintPreviewBarItem22, Me.PrintPreviewBarItem23, Me.PrintPreviewBarItem24, Me.PrintPreviewBarItem25, Me.PrintPreviewBarItem26, Me.PrintPreviewBarItem27, Me.PrintPreviewBarItem28, Me.PrintPreviewBarItem29, Me.PrintPreviewBarItem30, Me.PrintPreviewBarItem31, Me.PrintPreviewBarItem32, Me.PrintPreviewBarItem33, Me.PrintPreviewBarItem34, Me.PrintPreviewBarItem35, Me.PrintPreviewBarItem36, Me.PrintPreviewBarItem37, Me.PrintPreviewBarItem38, Me.PrintPreviewBarItem39, Me.PrintPreviewBarItem40, Me.PrintPreviewBarItem41, Me.PrintPreviewBarItem42, Me.PrintPreviewBarItem43, Me.PrintPreviewBarItem44, Me.PrintPreviewBarItem45, Me.PrintPreviewBarItem46, Me.PrintPreviewBarItem47, Me.PrintPreviewStaticItem1, Me.BarStaticItem1, Me.ProgressBarEditItem1, Me.PrintPreviewBarItem48, Me.BarButtonItem1, Me.PrintPreviewStaticItem2, Me.ZoomTrackBarEditItem1})
		resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
		Me.RibbonControl1.MaxItemId = 123
		Me.RibbonControl1.Name = "RibbonControl1"
		Me.RibbonControl1.PageCategories.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageCategory() {Me.XrToolboxPageCategory1})
		Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1, Me.RibbonPage4, Me.RibbonPage3})
		Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RecentlyUsedItemsComboBox1, Me.DesignRepositoryItemComboBox1, Me.RepositoryItemProgressBar1, Me.RepositoryItemZoomTrackBar1})
		Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
		Me.RibbonControl1.TransparentEditors = True
		'
		'ApplicationMenu1
		'
		Me.ApplicationMenu1.ItemLinks.Add(Me.CommandBarItem31)
		Me.ApplicationMenu1.ItemLinks.Add(Me.CommandBarItem34)
		Me.ApplicationMenu1.ItemLinks.Add(Me.CommandBarItem32)
		Me.ApplicationMenu1.ItemLinks.Add(Me.CommandBarItem33)
		Me.ApplicationMenu1.ItemLinks.Add(Me.CommandBarItem52, True)
		Me.ApplicationMenu1.ItemLinks.Add(Me.CommandBarItem53, True)
		Me.ApplicationMenu1.Name = "ApplicationMenu1"
		Me.ApplicationMenu1.Ribbon = Me.RibbonControl1
		Me.ApplicationMenu1.ShowRightPane = True
		'
		'CommandBarItem31
		'
		Me.CommandBarItem31.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.CommandBarItem31, "CommandBarItem31")
		Me.CommandBarItem31.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.NewReport
		Me.CommandBarItem31.Enabled = False
		Me.CommandBarItem31.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_NewReport
		Me.CommandBarItem31.Id = 33
		Me.CommandBarItem31.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_NewReportLarge
		Me.CommandBarItem31.Name = "CommandBarItem31"
		'
		'CommandBarItem34
		'
		resources.ApplyResources(Me.CommandBarItem34, "CommandBarItem34")
		Me.CommandBarItem34.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.OpenFile
		Me.CommandBarItem34.Enabled = False
		Me.CommandBarItem34.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_OpenFile
		Me.CommandBarItem34.Id = 36
		Me.CommandBarItem34.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O)
		Me.CommandBarItem34.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_OpenFileLarge
		Me.CommandBarItem34.Name = "CommandBarItem34"
		'
		'CommandBarItem32
		'
		Me.CommandBarItem32.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.CommandBarItem32, "CommandBarItem32")
		Me.CommandBarItem32.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SaveFile
		Me.CommandBarItem32.Enabled = False
		Me.CommandBarItem32.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SaveFile
		Me.CommandBarItem32.Id = 34
		Me.CommandBarItem32.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SaveFileLarge
		Me.CommandBarItem32.Name = "CommandBarItem32"
		'
		'CommandBarItem33
		'
		resources.ApplyResources(Me.CommandBarItem33, "CommandBarItem33")
		Me.CommandBarItem33.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SaveAll
		Me.CommandBarItem33.Enabled = False
		Me.CommandBarItem33.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SaveAll
		Me.CommandBarItem33.Id = 35
		Me.CommandBarItem33.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L)
		Me.CommandBarItem33.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SaveAllLarge
		Me.CommandBarItem33.Name = "CommandBarItem33"
		'
		'CommandBarItem52
		'
		resources.ApplyResources(Me.CommandBarItem52, "CommandBarItem52")
		Me.CommandBarItem52.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Close
		Me.CommandBarItem52.Enabled = False
		Me.CommandBarItem52.Id = 58
		Me.CommandBarItem52.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4)
		Me.CommandBarItem52.Name = "CommandBarItem52"
		'
		'CommandBarItem53
		'
		resources.ApplyResources(Me.CommandBarItem53, "CommandBarItem53")
		Me.CommandBarItem53.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Exit
		Me.CommandBarItem53.Enabled = False
		Me.CommandBarItem53.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Exit
		Me.CommandBarItem53.Id = 59
		Me.CommandBarItem53.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_ExitLarge
		Me.CommandBarItem53.Name = "CommandBarItem53"
		'
		'CommandBarItem1
		'
		resources.ApplyResources(Me.CommandBarItem1, "CommandBarItem1")
		Me.CommandBarItem1.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.AlignToGrid
		Me.CommandBarItem1.Enabled = False
		Me.CommandBarItem1.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_AlignToGrid
		Me.CommandBarItem1.Id = 1
		Me.CommandBarItem1.Name = "CommandBarItem1"
		'
		'CommandBarItem2
		'
		resources.ApplyResources(Me.CommandBarItem2, "CommandBarItem2")
		Me.CommandBarItem2.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.AlignLeft
		Me.CommandBarItem2.Enabled = False
		Me.CommandBarItem2.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_AlignLeft
		Me.CommandBarItem2.Id = 2
		Me.CommandBarItem2.Name = "CommandBarItem2"
		'
		'CommandBarItem3
		'
		resources.ApplyResources(Me.CommandBarItem3, "CommandBarItem3")
		Me.CommandBarItem3.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.AlignVerticalCenters
		Me.CommandBarItem3.Enabled = False
		Me.CommandBarItem3.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_AlignVerticalCenters
		Me.CommandBarItem3.Id = 3
		Me.CommandBarItem3.Name = "CommandBarItem3"
		'
		'CommandBarItem4
		'
		resources.ApplyResources(Me.CommandBarItem4, "CommandBarItem4")
		Me.CommandBarItem4.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.AlignRight
		Me.CommandBarItem4.Enabled = False
		Me.CommandBarItem4.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_AlignRight
		Me.CommandBarItem4.Id = 4
		Me.CommandBarItem4.Name = "CommandBarItem4"
		'
		'CommandBarItem5
		'
		resources.ApplyResources(Me.CommandBarItem5, "CommandBarItem5")
		Me.CommandBarItem5.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.AlignTop
		Me.CommandBarItem5.Enabled = False
		Me.CommandBarItem5.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_AlignTop
		Me.CommandBarItem5.Id = 5
		Me.CommandBarItem5.Name = "CommandBarItem5"
		'
		'CommandBarItem6
		'
		resources.ApplyResources(Me.CommandBarItem6, "CommandBarItem6")
		Me.CommandBarItem6.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.AlignHorizontalCenters
		Me.CommandBarItem6.Enabled = False
		Me.CommandBarItem6.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_AlignHorizontalCenters
		Me.CommandBarItem6.Id = 6
		Me.CommandBarItem6.Name = "CommandBarItem6"
		'
		'CommandBarItem7
		'
		resources.ApplyResources(Me.CommandBarItem7, "CommandBarItem7")
		Me.CommandBarItem7.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.AlignBottom
		Me.CommandBarItem7.Enabled = False
		Me.CommandBarItem7.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_AlignBottom
		Me.CommandBarItem7.Id = 7
		Me.CommandBarItem7.Name = "CommandBarItem7"
		'
		'CommandBarItem8
		'
		resources.ApplyResources(Me.CommandBarItem8, "CommandBarItem8")
		Me.CommandBarItem8.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SizeToControlWidth
		Me.CommandBarItem8.Enabled = False
		Me.CommandBarItem8.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SizeToControlWidth
		Me.CommandBarItem8.Id = 8
		Me.CommandBarItem8.Name = "CommandBarItem8"
		'
		'CommandBarItem9
		'
		resources.ApplyResources(Me.CommandBarItem9, "CommandBarItem9")
		Me.CommandBarItem9.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SizeToGrid
		Me.CommandBarItem9.Enabled = False
		Me.CommandBarItem9.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SizeToGrid
		Me.CommandBarItem9.Id = 9
		Me.CommandBarItem9.Name = "CommandBarItem9"
		'
		'CommandBarItem10
		'
		resources.ApplyResources(Me.CommandBarItem10, "CommandBarItem10")
		Me.CommandBarItem10.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SizeToControlHeight
		Me.CommandBarItem10.Enabled = False
		Me.CommandBarItem10.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SizeToControlHeight
		Me.CommandBarItem10.Id = 10
		Me.CommandBarItem10.Name = "CommandBarItem10"
		'
		'CommandBarItem11
		'
		resources.ApplyResources(Me.CommandBarItem11, "CommandBarItem11")
		Me.CommandBarItem11.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SizeToControl
		Me.CommandBarItem11.Enabled = False
		Me.CommandBarItem11.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SizeToControl
		Me.CommandBarItem11.Id = 11
		Me.CommandBarItem11.Name = "CommandBarItem11"
		'
		'CommandBarItem12
		'
		resources.ApplyResources(Me.CommandBarItem12, "CommandBarItem12")
		Me.CommandBarItem12.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HorizSpaceMakeEqual
		Me.CommandBarItem12.Enabled = False
		Me.CommandBarItem12.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HorizSpaceMakeEqual
		Me.CommandBarItem12.Id = 12
		Me.CommandBarItem12.Name = "CommandBarItem12"
		'
		'CommandBarItem13
		'
		resources.ApplyResources(Me.CommandBarItem13, "CommandBarItem13")
		Me.CommandBarItem13.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HorizSpaceIncrease
		Me.CommandBarItem13.Enabled = False
		Me.CommandBarItem13.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HorizSpaceIncrease
		Me.CommandBarItem13.Id = 13
		Me.CommandBarItem13.Name = "CommandBarItem13"
		'
		'CommandBarItem14
		'
		resources.ApplyResources(Me.CommandBarItem14, "CommandBarItem14")
		Me.CommandBarItem14.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HorizSpaceDecrease
		Me.CommandBarItem14.Enabled = False
		Me.CommandBarItem14.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HorizSpaceDecrease
		Me.CommandBarItem14.Id = 14
		Me.CommandBarItem14.Name = "CommandBarItem14"
		'
		'CommandBarItem15
		'
		resources.ApplyResources(Me.CommandBarItem15, "CommandBarItem15")
		Me.CommandBarItem15.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HorizSpaceConcatenate
		Me.CommandBarItem15.Enabled = False
		Me.CommandBarItem15.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HorizSpaceConcatenate
		Me.CommandBarItem15.Id = 15
		Me.CommandBarItem15.Name = "CommandBarItem15"
		'
		'CommandBarItem16
		'
		resources.ApplyResources(Me.CommandBarItem16, "CommandBarItem16")
		Me.CommandBarItem16.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.VertSpaceMakeEqual
		Me.CommandBarItem16.Enabled = False
		Me.CommandBarItem16.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_VertSpaceMakeEqual
		Me.CommandBarItem16.Id = 16
		Me.CommandBarItem16.Name = "CommandBarItem16"
		'
		'CommandBarItem17
		'
		resources.ApplyResources(Me.CommandBarItem17, "CommandBarItem17")
		Me.CommandBarItem17.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.VertSpaceIncrease
		Me.CommandBarItem17.Enabled = False
		Me.CommandBarItem17.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_VertSpaceIncrease
		Me.CommandBarItem17.Id = 17
		Me.CommandBarItem17.Name = "CommandBarItem17"
		'
		'CommandBarItem18
		'
		resources.ApplyResources(Me.CommandBarItem18, "CommandBarItem18")
		Me.CommandBarItem18.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.VertSpaceDecrease
		Me.CommandBarItem18.Enabled = False
		Me.CommandBarItem18.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_VertSpaceDecrease
		Me.CommandBarItem18.Id = 18
		Me.CommandBarItem18.Name = "CommandBarItem18"
		'
		'CommandBarItem19
		'
		resources.ApplyResources(Me.CommandBarItem19, "CommandBarItem19")
		Me.CommandBarItem19.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.VertSpaceConcatenate
		Me.CommandBarItem19.Enabled = False
		Me.CommandBarItem19.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_VertSpaceConcatenate
		Me.CommandBarItem19.Id = 19
		Me.CommandBarItem19.Name = "CommandBarItem19"
		'
		'CommandBarItem20
		'
		resources.ApplyResources(Me.CommandBarItem20, "CommandBarItem20")
		Me.CommandBarItem20.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.CenterHorizontally
		Me.CommandBarItem20.Enabled = False
		Me.CommandBarItem20.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_CenterHorizontally
		Me.CommandBarItem20.Id = 20
		Me.CommandBarItem20.Name = "CommandBarItem20"
		'
		'CommandBarItem21
		'
		resources.ApplyResources(Me.CommandBarItem21, "CommandBarItem21")
		Me.CommandBarItem21.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.CenterVertically
		Me.CommandBarItem21.Enabled = False
		Me.CommandBarItem21.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_CenterVertically
		Me.CommandBarItem21.Id = 21
		Me.CommandBarItem21.Name = "CommandBarItem21"
		'
		'CommandBarItem22
		'
		resources.ApplyResources(Me.CommandBarItem22, "CommandBarItem22")
		Me.CommandBarItem22.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.BringToFront
		Me.CommandBarItem22.Enabled = False
		Me.CommandBarItem22.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_BringToFront
		Me.CommandBarItem22.Id = 22
		Me.CommandBarItem22.Name = "CommandBarItem22"
		'
		'CommandBarItem23
		'
		resources.ApplyResources(Me.CommandBarItem23, "CommandBarItem23")
		Me.CommandBarItem23.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SendToBack
		Me.CommandBarItem23.Enabled = False
		Me.CommandBarItem23.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SendToBack
		Me.CommandBarItem23.Id = 23
		Me.CommandBarItem23.Name = "CommandBarItem23"
		'
		'CommandBarItem24
		'
		resources.ApplyResources(Me.CommandBarItem24, "CommandBarItem24")
		Me.CommandBarItem24.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.FontBold
		Me.CommandBarItem24.Enabled = False
		Me.CommandBarItem24.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_FontBold
		Me.CommandBarItem24.Id = 24
		Me.CommandBarItem24.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B)
		Me.CommandBarItem24.Name = "CommandBarItem24"
		'
		'CommandBarItem25
		'
		resources.ApplyResources(Me.CommandBarItem25, "CommandBarItem25")
		Me.CommandBarItem25.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.FontItalic
		Me.CommandBarItem25.Enabled = False
		Me.CommandBarItem25.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_FontItalic
		Me.CommandBarItem25.Id = 25
		Me.CommandBarItem25.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I)
		Me.CommandBarItem25.Name = "CommandBarItem25"
		'
		'CommandBarItem26
		'
		resources.ApplyResources(Me.CommandBarItem26, "CommandBarItem26")
		Me.CommandBarItem26.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.FontUnderline
		Me.CommandBarItem26.Enabled = False
		Me.CommandBarItem26.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_FontUnderline
		Me.CommandBarItem26.Id = 26
		Me.CommandBarItem26.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U)
		Me.CommandBarItem26.Name = "CommandBarItem26"
		'
		'CommandColorBarItem1
		'
		Me.CommandColorBarItem1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.CommandColorBarItem1, "CommandColorBarItem1")
		Me.CommandColorBarItem1.CloseSubMenuOnClick = False
		Me.CommandColorBarItem1.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.ForeColor
		Me.CommandColorBarItem1.Enabled = False
		Me.CommandColorBarItem1.Glyph = CType(resources.GetObject("CommandColorBarItem1.Glyph"), System.Drawing.Image)
		Me.CommandColorBarItem1.Id = 27
		Me.CommandColorBarItem1.Name = "CommandColorBarItem1"
		'
		'CommandColorBarItem2
		'
		Me.CommandColorBarItem2.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.CommandColorBarItem2, "CommandColorBarItem2")
		Me.CommandColorBarItem2.CloseSubMenuOnClick = False
		Me.CommandColorBarItem2.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.BackColor
		Me.CommandColorBarItem2.Enabled = False
		Me.CommandColorBarItem2.Glyph = CType(resources.GetObject("CommandColorBarItem2.Glyph"), System.Drawing.Image)
		Me.CommandColorBarItem2.Id = 28
		Me.CommandColorBarItem2.Name = "CommandColorBarItem2"
		'
		'CommandBarItem27
		'
		resources.ApplyResources(Me.CommandBarItem27, "CommandBarItem27")
		Me.CommandBarItem27.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.JustifyLeft
		Me.CommandBarItem27.Enabled = False
		Me.CommandBarItem27.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_JustifyLeft
		Me.CommandBarItem27.Id = 29
		Me.CommandBarItem27.Name = "CommandBarItem27"
		'
		'CommandBarItem28
		'
		resources.ApplyResources(Me.CommandBarItem28, "CommandBarItem28")
		Me.CommandBarItem28.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.JustifyCenter
		Me.CommandBarItem28.Enabled = False
		Me.CommandBarItem28.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_JustifyCenter
		Me.CommandBarItem28.Id = 30
		Me.CommandBarItem28.Name = "CommandBarItem28"
		'
		'CommandBarItem29
		'
		resources.ApplyResources(Me.CommandBarItem29, "CommandBarItem29")
		Me.CommandBarItem29.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.JustifyRight
		Me.CommandBarItem29.Enabled = False
		Me.CommandBarItem29.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_JustifyRight
		Me.CommandBarItem29.Id = 31
		Me.CommandBarItem29.Name = "CommandBarItem29"
		'
		'CommandBarItem30
		'
		resources.ApplyResources(Me.CommandBarItem30, "CommandBarItem30")
		Me.CommandBarItem30.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.JustifyJustify
		Me.CommandBarItem30.Enabled = False
		Me.CommandBarItem30.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_JustifyJustify
		Me.CommandBarItem30.Id = 32
		Me.CommandBarItem30.Name = "CommandBarItem30"
		'
		'CommandBarItem35
		'
		resources.ApplyResources(Me.CommandBarItem35, "CommandBarItem35")
		Me.CommandBarItem35.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.NewReport
		Me.CommandBarItem35.Enabled = False
		Me.CommandBarItem35.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_NewReport
		Me.CommandBarItem35.Id = 37
		Me.CommandBarItem35.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N)
		Me.CommandBarItem35.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_NewReportLarge
		Me.CommandBarItem35.Name = "CommandBarItem35"
		'
		'CommandBarItem36
		'
		resources.ApplyResources(Me.CommandBarItem36, "CommandBarItem36")
		Me.CommandBarItem36.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.NewReportWizard
		Me.CommandBarItem36.Enabled = False
		Me.CommandBarItem36.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_NewReportWizard
		Me.CommandBarItem36.Id = 38
		Me.CommandBarItem36.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W)
		Me.CommandBarItem36.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_NewReportWizardLarge
		Me.CommandBarItem36.Name = "CommandBarItem36"
		'
		'CommandBarItem37
		'
		resources.ApplyResources(Me.CommandBarItem37, "CommandBarItem37")
		Me.CommandBarItem37.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SaveFile
		Me.CommandBarItem37.Enabled = False
		Me.CommandBarItem37.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SaveFile
		Me.CommandBarItem37.Id = 39
		Me.CommandBarItem37.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S)
		Me.CommandBarItem37.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SaveFileLarge
		Me.CommandBarItem37.Name = "CommandBarItem37"
		'
		'CommandBarItem38
		'
		resources.ApplyResources(Me.CommandBarItem38, "CommandBarItem38")
		Me.CommandBarItem38.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.SaveFileAs
		Me.CommandBarItem38.Enabled = False
		Me.CommandBarItem38.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SaveFileAs
		Me.CommandBarItem38.Id = 40
		Me.CommandBarItem38.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SaveFileAsLarge
		Me.CommandBarItem38.Name = "CommandBarItem38"
		'
		'CommandBarItem39
		'
		resources.ApplyResources(Me.CommandBarItem39, "CommandBarItem39")
		Me.CommandBarItem39.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Cut
		Me.CommandBarItem39.Enabled = False
		Me.CommandBarItem39.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Cut
		Me.CommandBarItem39.Id = 41
		Me.CommandBarItem39.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X)
		Me.CommandBarItem39.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_CutLarge
		Me.CommandBarItem39.Name = "CommandBarItem39"
		'
		'CommandBarItem40
		'
		resources.ApplyResources(Me.CommandBarItem40, "CommandBarItem40")
		Me.CommandBarItem40.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Copy
		Me.CommandBarItem40.Enabled = False
		Me.CommandBarItem40.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Copy
		Me.CommandBarItem40.Id = 42
		Me.CommandBarItem40.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C)
		Me.CommandBarItem40.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_CopyLarge
		Me.CommandBarItem40.Name = "CommandBarItem40"
		'
		'CommandBarItem41
		'
		resources.ApplyResources(Me.CommandBarItem41, "CommandBarItem41")
		Me.CommandBarItem41.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Paste
		Me.CommandBarItem41.Enabled = False
		Me.CommandBarItem41.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Paste
		Me.CommandBarItem41.Id = 43
		Me.CommandBarItem41.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V)
		Me.CommandBarItem41.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_PasteLarge
		Me.CommandBarItem41.Name = "CommandBarItem41"
		'
		'CommandBarItem42
		'
		resources.ApplyResources(Me.CommandBarItem42, "CommandBarItem42")
		Me.CommandBarItem42.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Undo
		Me.CommandBarItem42.Enabled = False
		Me.CommandBarItem42.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Undo
		Me.CommandBarItem42.Id = 44
		Me.CommandBarItem42.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z)
		Me.CommandBarItem42.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_UndoLarge
		Me.CommandBarItem42.Name = "CommandBarItem42"
		'
		'CommandBarItem43
		'
		resources.ApplyResources(Me.CommandBarItem43, "CommandBarItem43")
		Me.CommandBarItem43.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Redo
		Me.CommandBarItem43.Enabled = False
		Me.CommandBarItem43.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Redo
		Me.CommandBarItem43.Id = 45
		Me.CommandBarItem43.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y)
		Me.CommandBarItem43.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_RedoLarge
		Me.CommandBarItem43.Name = "CommandBarItem43"
		'
		'CommandBarItem44
		'
		Me.CommandBarItem44.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.CommandBarItem44, "CommandBarItem44")
		Me.CommandBarItem44.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.Zoom
		Me.CommandBarItem44.Enabled = False
		Me.CommandBarItem44.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Zoom
		Me.CommandBarItem44.Id = 46
		Me.CommandBarItem44.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_ZoomLarge
		Me.CommandBarItem44.Name = "CommandBarItem44"
		'
		'CommandBarItem45
		'
		resources.ApplyResources(Me.CommandBarItem45, "CommandBarItem45")
		Me.CommandBarItem45.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.ZoomIn
		Me.CommandBarItem45.Enabled = False
		Me.CommandBarItem45.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_ZoomIn
		Me.CommandBarItem45.Id = 47
		Me.CommandBarItem45.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Add)
		Me.CommandBarItem45.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_ZoomInLarge
		Me.CommandBarItem45.Name = "CommandBarItem45"
		'
		'CommandBarItem46
		'
		resources.ApplyResources(Me.CommandBarItem46, "CommandBarItem46")
		Me.CommandBarItem46.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.ZoomOut
		Me.CommandBarItem46.Enabled = False
		Me.CommandBarItem46.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_ZoomOut
		Me.CommandBarItem46.Id = 48
		Me.CommandBarItem46.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Subtract)
		Me.CommandBarItem46.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_ZoomOutLarge
		Me.CommandBarItem46.Name = "CommandBarItem46"
		'
		'BarEditItem1
		'
		Me.BarEditItem1.Edit = Me.RecentlyUsedItemsComboBox1
		Me.BarEditItem1.Id = 49
		Me.BarEditItem1.Name = "BarEditItem1"
		resources.ApplyResources(Me.BarEditItem1, "BarEditItem1")
		'
		'RecentlyUsedItemsComboBox1
		'
		Me.RecentlyUsedItemsComboBox1.AppearanceDropDown.Font = CType(resources.GetObject("RecentlyUsedItemsComboBox1.AppearanceDropDown.Font"), System.Drawing.Font)
		Me.RecentlyUsedItemsComboBox1.AppearanceDropDown.Options.UseFont = True
		resources.ApplyResources(Me.RecentlyUsedItemsComboBox1, "RecentlyUsedItemsComboBox1")
		Me.RecentlyUsedItemsComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RecentlyUsedItemsComboBox1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		Me.RecentlyUsedItemsComboBox1.Name = "RecentlyUsedItemsComboBox1"
		'
		'BarEditItem2
		'
		Me.BarEditItem2.Edit = Me.DesignRepositoryItemComboBox1
		Me.BarEditItem2.Id = 50
		Me.BarEditItem2.Name = "BarEditItem2"
		resources.ApplyResources(Me.BarEditItem2, "BarEditItem2")
		'
		'DesignRepositoryItemComboBox1
		'
		resources.ApplyResources(Me.DesignRepositoryItemComboBox1, "DesignRepositoryItemComboBox1")
		Me.DesignRepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("DesignRepositoryItemComboBox1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		Me.DesignRepositoryItemComboBox1.Name = "DesignRepositoryItemComboBox1"
		'
		'BarDockPanelsListItem1
		'
		resources.ApplyResources(Me.BarDockPanelsListItem1, "BarDockPanelsListItem1")
		Me.BarDockPanelsListItem1.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Windows
		Me.BarDockPanelsListItem1.Id = 51
		Me.BarDockPanelsListItem1.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_WindowsLarge
		Me.BarDockPanelsListItem1.Name = "BarDockPanelsListItem1"
		Me.BarDockPanelsListItem1.ShowCustomizationItem = False
		Me.BarDockPanelsListItem1.ShowDockPanels = True
		Me.BarDockPanelsListItem1.ShowToolbars = False
		'
		'ScriptsCommandBarItem1
		'
		Me.ScriptsCommandBarItem1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
		resources.ApplyResources(Me.ScriptsCommandBarItem1, "ScriptsCommandBarItem1")
		Me.ScriptsCommandBarItem1.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.ShowScriptsTab
		Me.ScriptsCommandBarItem1.Enabled = False
		Me.ScriptsCommandBarItem1.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Scripts
		Me.ScriptsCommandBarItem1.Id = 52
		Me.ScriptsCommandBarItem1.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_ScriptsLarge
		Me.ScriptsCommandBarItem1.Name = "ScriptsCommandBarItem1"
		'
		'CommandBarItem47
		'
		resources.ApplyResources(Me.CommandBarItem47, "CommandBarItem47")
		Me.CommandBarItem47.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HtmlBackward
		Me.CommandBarItem47.Enabled = False
		Me.CommandBarItem47.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HtmlBackward
		Me.CommandBarItem47.Id = 53
		Me.CommandBarItem47.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HtmlBackwardLarge
		Me.CommandBarItem47.Name = "CommandBarItem47"
		'
		'CommandBarItem48
		'
		resources.ApplyResources(Me.CommandBarItem48, "CommandBarItem48")
		Me.CommandBarItem48.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HtmlForward
		Me.CommandBarItem48.Enabled = False
		Me.CommandBarItem48.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HtmlForward
		Me.CommandBarItem48.Id = 54
		Me.CommandBarItem48.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HtmlForwardLarge
		Me.CommandBarItem48.Name = "CommandBarItem48"
		'
		'CommandBarItem49
		'
		resources.ApplyResources(Me.CommandBarItem49, "CommandBarItem49")
		Me.CommandBarItem49.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HtmlHome
		Me.CommandBarItem49.Enabled = False
		Me.CommandBarItem49.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HtmlHome
		Me.CommandBarItem49.Id = 55
		Me.CommandBarItem49.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HtmlHomeLarge
		Me.CommandBarItem49.Name = "CommandBarItem49"
		'
		'CommandBarItem50
		'
		resources.ApplyResources(Me.CommandBarItem50, "CommandBarItem50")
		Me.CommandBarItem50.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HtmlRefresh
		Me.CommandBarItem50.Enabled = False
		Me.CommandBarItem50.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HtmlRefresh
		Me.CommandBarItem50.Id = 56
		Me.CommandBarItem50.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HtmlRefreshLarge
		Me.CommandBarItem50.Name = "CommandBarItem50"
		'
		'CommandBarItem51
		'
		resources.ApplyResources(Me.CommandBarItem51, "CommandBarItem51")
		Me.CommandBarItem51.Command = DevExpress.XtraReports.UserDesigner.ReportCommand.HtmlFind
		Me.CommandBarItem51.Enabled = False
		Me.CommandBarItem51.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HtmlFind
		Me.CommandBarItem51.Id = 57
		Me.CommandBarItem51.LargeGlyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_HtmlFindLarge
		Me.CommandBarItem51.Name = "CommandBarItem51"
		'
		'XrDesignBarButtonGroup1
		'
		Me.XrDesignBarButtonGroup1.Id = 60
		Me.XrDesignBarButtonGroup1.ItemLinks.Add(Me.CommandColorBarItem2)
		Me.XrDesignBarButtonGroup1.ItemLinks.Add(Me.CommandColorBarItem1)
		Me.XrDesignBarButtonGroup1.Name = "XrDesignBarButtonGroup1"
		'
		'XrDesignBarButtonGroup2
		'
		Me.XrDesignBarButtonGroup2.Id = 61
		Me.XrDesignBarButtonGroup2.ItemLinks.Add(Me.CommandBarItem24)
		Me.XrDesignBarButtonGroup2.ItemLinks.Add(Me.CommandBarItem25)
		Me.XrDesignBarButtonGroup2.ItemLinks.Add(Me.CommandBarItem26)
		Me.XrDesignBarButtonGroup2.Name = "XrDesignBarButtonGroup2"
		'
		'XrDesignBarButtonGroup3
		'
		Me.XrDesignBarButtonGroup3.Id = 62
		Me.XrDesignBarButtonGroup3.ItemLinks.Add(Me.CommandBarItem27)
		Me.XrDesignBarButtonGroup3.ItemLinks.Add(Me.CommandBarItem28)
		Me.XrDesignBarButtonGroup3.ItemLinks.Add(Me.CommandBarItem29)
		Me.XrDesignBarButtonGroup3.ItemLinks.Add(Me.CommandBarItem30)
		Me.XrDesignBarButtonGroup3.Name = "XrDesignBarButtonGroup3"
		'
		'XrDesignBarButtonGroup4
		'
		Me.XrDesignBarButtonGroup4.Id = 63
		Me.XrDesignBarButtonGroup4.ItemLinks.Add(Me.CommandBarItem1)
		Me.XrDesignBarButtonGroup4.ItemLinks.Add(Me.CommandBarItem2)
		Me.XrDesignBarButtonGroup4.ItemLinks.Add(Me.CommandBarItem3)
		Me.XrDesignBarButtonGroup4.ItemLinks.Add(Me.CommandBarItem4)
		Me.XrDesignBarButtonGroup4.Name = "XrDesignBarButtonGroup4"
		'
		'XrDesignBarButtonGroup5
		'
		Me.XrDesignBarButtonGroup5.Id = 64
		Me.XrDesignBarButtonGroup5.ItemLinks.Add(Me.CommandBarItem5)
		Me.XrDesignBarButtonGroup5.ItemLinks.Add(Me.CommandBarItem6)
		Me.XrDesignBarButtonGroup5.ItemLinks.Add(Me.CommandBarItem7)
		Me.XrDesignBarButtonGroup5.Name = "XrDesignBarButtonGroup5"
		'
		'XrDesignBarButtonGroup6
		'
		Me.XrDesignBarButtonGroup6.Id = 65
		Me.XrDesignBarButtonGroup6.ItemLinks.Add(Me.CommandBarItem9)
		Me.XrDesignBarButtonGroup6.ItemLinks.Add(Me.CommandBarItem8)
		Me.XrDesignBarButtonGroup6.ItemLinks.Add(Me.CommandBarItem10)
		Me.XrDesignBarButtonGroup6.ItemLinks.Add(Me.CommandBarItem11)
		Me.XrDesignBarButtonGroup6.Name = "XrDesignBarButtonGroup6"
		'
		'XrDesignBarButtonGroup7
		'
		Me.XrDesignBarButtonGroup7.Id = 66
		Me.XrDesignBarButtonGroup7.ItemLinks.Add(Me.CommandBarItem12)
		Me.XrDesignBarButtonGroup7.ItemLinks.Add(Me.CommandBarItem13)
		Me.XrDesignBarButtonGroup7.ItemLinks.Add(Me.CommandBarItem14)
		Me.XrDesignBarButtonGroup7.ItemLinks.Add(Me.CommandBarItem15)
		Me.XrDesignBarButtonGroup7.Name = "XrDesignBarButtonGroup7"
		'
		'XrDesignBarButtonGroup8
		'
		Me.XrDesignBarButtonGroup8.Id = 67
		Me.XrDesignBarButtonGroup8.ItemLinks.Add(Me.CommandBarItem16)
		Me.XrDesignBarButtonGroup8.ItemLinks.Add(Me.CommandBarItem17)
		Me.XrDesignBarButtonGroup8.ItemLinks.Add(Me.CommandBarItem18)
		Me.XrDesignBarButtonGroup8.ItemLinks.Add(Me.CommandBarItem19)
		Me.XrDesignBarButtonGroup8.Name = "XrDesignBarButtonGroup8"
		'
		'XrDesignBarButtonGroup9
		'
		Me.XrDesignBarButtonGroup9.Id = 68
		Me.XrDesignBarButtonGroup9.ItemLinks.Add(Me.CommandBarItem20)
		Me.XrDesignBarButtonGroup9.ItemLinks.Add(Me.CommandBarItem21)
		Me.XrDesignBarButtonGroup9.ItemLinks.Add(Me.CommandBarItem22)
		Me.XrDesignBarButtonGroup9.ItemLinks.Add(Me.CommandBarItem23)
		Me.XrDesignBarButtonGroup9.Name = "XrDesignBarButtonGroup9"
		'
		'PrintPreviewBarItem1
		'
		Me.PrintPreviewBarItem1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
		resources.ApplyResources(Me.PrintPreviewBarItem1, "PrintPreviewBarItem1")
		Me.PrintPreviewBarItem1.Command = DevExpress.XtraPrinting.PrintingSystemCommand.DocumentMap
		Me.PrintPreviewBarItem1.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem1.Enabled = False
		Me.PrintPreviewBarItem1.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_DocumentMap
		Me.PrintPreviewBarItem1.Id = 69
		Me.PrintPreviewBarItem1.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_DocumentMapLarge
		Me.PrintPreviewBarItem1.Name = "PrintPreviewBarItem1"
		'
		'PrintPreviewBarItem2
		'
		Me.PrintPreviewBarItem2.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
		resources.ApplyResources(Me.PrintPreviewBarItem2, "PrintPreviewBarItem2")
		Me.PrintPreviewBarItem2.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Parameters
		Me.PrintPreviewBarItem2.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem2.Enabled = False
		Me.PrintPreviewBarItem2.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Parameters
		Me.PrintPreviewBarItem2.Id = 70
		Me.PrintPreviewBarItem2.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ParametersLarge
		Me.PrintPreviewBarItem2.Name = "PrintPreviewBarItem2"
		'
		'PrintPreviewBarItem3
		'
		resources.ApplyResources(Me.PrintPreviewBarItem3, "PrintPreviewBarItem3")
		Me.PrintPreviewBarItem3.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Find
		Me.PrintPreviewBarItem3.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem3.Enabled = False
		Me.PrintPreviewBarItem3.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Find
		Me.PrintPreviewBarItem3.Id = 71
		Me.PrintPreviewBarItem3.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_FindLarge
		Me.PrintPreviewBarItem3.Name = "PrintPreviewBarItem3"
		'
		'PrintPreviewBarItem4
		'
		resources.ApplyResources(Me.PrintPreviewBarItem4, "PrintPreviewBarItem4")
		Me.PrintPreviewBarItem4.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Customize
		Me.PrintPreviewBarItem4.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem4.Enabled = False
		Me.PrintPreviewBarItem4.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Customize
		Me.PrintPreviewBarItem4.Id = 72
		Me.PrintPreviewBarItem4.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_CustomizeLarge
		Me.PrintPreviewBarItem4.Name = "PrintPreviewBarItem4"
		'
		'PrintPreviewBarItem5
		'
		resources.ApplyResources(Me.PrintPreviewBarItem5, "PrintPreviewBarItem5")
		Me.PrintPreviewBarItem5.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Print
		Me.PrintPreviewBarItem5.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem5.Enabled = False
		Me.PrintPreviewBarItem5.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Print
		Me.PrintPreviewBarItem5.Id = 73
		Me.PrintPreviewBarItem5.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PrintLarge
		Me.PrintPreviewBarItem5.Name = "PrintPreviewBarItem5"
		'
		'PrintPreviewBarItem6
		'
		resources.ApplyResources(Me.PrintPreviewBarItem6, "PrintPreviewBarItem6")
		Me.PrintPreviewBarItem6.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PrintDirect
		Me.PrintPreviewBarItem6.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem6.Enabled = False
		Me.PrintPreviewBarItem6.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PrintDirect
		Me.PrintPreviewBarItem6.Id = 74
		Me.PrintPreviewBarItem6.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PrintDirectLarge
		Me.PrintPreviewBarItem6.Name = "PrintPreviewBarItem6"
		'
		'PrintPreviewBarItem7
		'
		resources.ApplyResources(Me.PrintPreviewBarItem7, "PrintPreviewBarItem7")
		Me.PrintPreviewBarItem7.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageSetup
		Me.PrintPreviewBarItem7.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem7.Enabled = False
		Me.PrintPreviewBarItem7.Id = 75
		Me.PrintPreviewBarItem7.Name = "PrintPreviewBarItem7"
		'
		'PrintPreviewBarItem8
		'
		resources.ApplyResources(Me.PrintPreviewBarItem8, "PrintPreviewBarItem8")
		Me.PrintPreviewBarItem8.Command = DevExpress.XtraPrinting.PrintingSystemCommand.EditPageHF
		Me.PrintPreviewBarItem8.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem8.Enabled = False
		Me.PrintPreviewBarItem8.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_EditPageHF
		Me.PrintPreviewBarItem8.Id = 76
		Me.PrintPreviewBarItem8.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_EditPageHFLarge
		Me.PrintPreviewBarItem8.Name = "PrintPreviewBarItem8"
		'
		'PrintPreviewBarItem9
		'
		Me.PrintPreviewBarItem9.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.PrintPreviewBarItem9, "PrintPreviewBarItem9")
		Me.PrintPreviewBarItem9.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Scale
		Me.PrintPreviewBarItem9.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem9.Enabled = False
		Me.PrintPreviewBarItem9.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Scale
		Me.PrintPreviewBarItem9.Id = 77
		Me.PrintPreviewBarItem9.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ScaleLarge
		Me.PrintPreviewBarItem9.Name = "PrintPreviewBarItem9"
		'
		'PrintPreviewBarItem10
		'
		Me.PrintPreviewBarItem10.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
		resources.ApplyResources(Me.PrintPreviewBarItem10, "PrintPreviewBarItem10")
		Me.PrintPreviewBarItem10.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Pointer
		Me.PrintPreviewBarItem10.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem10.Enabled = False
		Me.PrintPreviewBarItem10.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Pointer
		Me.PrintPreviewBarItem10.GroupIndex = 1
		Me.PrintPreviewBarItem10.Id = 78
		Me.PrintPreviewBarItem10.Name = "PrintPreviewBarItem10"
		Me.PrintPreviewBarItem10.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
		'
		'PrintPreviewBarItem11
		'
		Me.PrintPreviewBarItem11.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
		resources.ApplyResources(Me.PrintPreviewBarItem11, "PrintPreviewBarItem11")
		Me.PrintPreviewBarItem11.Command = DevExpress.XtraPrinting.PrintingSystemCommand.HandTool
		Me.PrintPreviewBarItem11.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem11.Enabled = False
		Me.PrintPreviewBarItem11.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_HandTool
		Me.PrintPreviewBarItem11.GroupIndex = 1
		Me.PrintPreviewBarItem11.Id = 79
		Me.PrintPreviewBarItem11.Name = "PrintPreviewBarItem11"
		Me.PrintPreviewBarItem11.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
		'
		'PrintPreviewBarItem12
		'
		Me.PrintPreviewBarItem12.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
		resources.ApplyResources(Me.PrintPreviewBarItem12, "PrintPreviewBarItem12")
		Me.PrintPreviewBarItem12.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Magnifier
		Me.PrintPreviewBarItem12.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem12.Enabled = False
		Me.PrintPreviewBarItem12.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Magnifier
		Me.PrintPreviewBarItem12.GroupIndex = 1
		Me.PrintPreviewBarItem12.Id = 80
		Me.PrintPreviewBarItem12.Name = "PrintPreviewBarItem12"
		Me.PrintPreviewBarItem12.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
		'
		'PrintPreviewBarItem13
		'
		resources.ApplyResources(Me.PrintPreviewBarItem13, "PrintPreviewBarItem13")
		Me.PrintPreviewBarItem13.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ZoomOut
		Me.PrintPreviewBarItem13.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem13.Enabled = False
		Me.PrintPreviewBarItem13.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ZoomOut
		Me.PrintPreviewBarItem13.Id = 81
		Me.PrintPreviewBarItem13.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ZoomOutLarge
		Me.PrintPreviewBarItem13.Name = "PrintPreviewBarItem13"
		'
		'PrintPreviewBarItem14
		'
		resources.ApplyResources(Me.PrintPreviewBarItem14, "PrintPreviewBarItem14")
		Me.PrintPreviewBarItem14.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ZoomIn
		Me.PrintPreviewBarItem14.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem14.Enabled = False
		Me.PrintPreviewBarItem14.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ZoomIn
		Me.PrintPreviewBarItem14.Id = 82
		Me.PrintPreviewBarItem14.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ZoomInLarge
		Me.PrintPreviewBarItem14.Name = "PrintPreviewBarItem14"
		'
		'PrintPreviewBarItem15
		'
		Me.PrintPreviewBarItem15.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.PrintPreviewBarItem15, "PrintPreviewBarItem15")
		Me.PrintPreviewBarItem15.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Zoom
		Me.PrintPreviewBarItem15.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem15.Enabled = False
		Me.PrintPreviewBarItem15.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Zoom
		Me.PrintPreviewBarItem15.Id = 83
		Me.PrintPreviewBarItem15.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ZoomLarge
		Me.PrintPreviewBarItem15.Name = "PrintPreviewBarItem15"
		'
		'PrintPreviewBarItem16
		'
		resources.ApplyResources(Me.PrintPreviewBarItem16, "PrintPreviewBarItem16")
		Me.PrintPreviewBarItem16.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowFirstPage
		Me.PrintPreviewBarItem16.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem16.Enabled = False
		Me.PrintPreviewBarItem16.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ShowFirstPage
		Me.PrintPreviewBarItem16.Id = 84
		Me.PrintPreviewBarItem16.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ShowFirstPageLarge
		Me.PrintPreviewBarItem16.Name = "PrintPreviewBarItem16"
		'
		'PrintPreviewBarItem17
		'
		resources.ApplyResources(Me.PrintPreviewBarItem17, "PrintPreviewBarItem17")
		Me.PrintPreviewBarItem17.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowPrevPage
		Me.PrintPreviewBarItem17.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem17.Enabled = False
		Me.PrintPreviewBarItem17.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ShowPrevPage
		Me.PrintPreviewBarItem17.Id = 85
		Me.PrintPreviewBarItem17.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ShowPrevPageLarge
		Me.PrintPreviewBarItem17.Name = "PrintPreviewBarItem17"
		'
		'PrintPreviewBarItem18
		'
		resources.ApplyResources(Me.PrintPreviewBarItem18, "PrintPreviewBarItem18")
		Me.PrintPreviewBarItem18.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowNextPage
		Me.PrintPreviewBarItem18.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem18.Enabled = False
		Me.PrintPreviewBarItem18.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ShowNextPage
		Me.PrintPreviewBarItem18.Id = 86
		Me.PrintPreviewBarItem18.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ShowNextPageLarge
		Me.PrintPreviewBarItem18.Name = "PrintPreviewBarItem18"
		'
		'PrintPreviewBarItem19
		'
		resources.ApplyResources(Me.PrintPreviewBarItem19, "PrintPreviewBarItem19")
		Me.PrintPreviewBarItem19.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowLastPage
		Me.PrintPreviewBarItem19.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem19.Enabled = False
		Me.PrintPreviewBarItem19.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ShowLastPage
		Me.PrintPreviewBarItem19.Id = 87
		Me.PrintPreviewBarItem19.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ShowLastPageLarge
		Me.PrintPreviewBarItem19.Name = "PrintPreviewBarItem19"
		'
		'PrintPreviewBarItem20
		'
		Me.PrintPreviewBarItem20.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.PrintPreviewBarItem20, "PrintPreviewBarItem20")
		Me.PrintPreviewBarItem20.Command = DevExpress.XtraPrinting.PrintingSystemCommand.MultiplePages
		Me.PrintPreviewBarItem20.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem20.Enabled = False
		Me.PrintPreviewBarItem20.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_MultiplePages
		Me.PrintPreviewBarItem20.Id = 88
		Me.PrintPreviewBarItem20.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_MultiplePagesLarge
		Me.PrintPreviewBarItem20.Name = "PrintPreviewBarItem20"
		'
		'PrintPreviewBarItem21
		'
		Me.PrintPreviewBarItem21.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.PrintPreviewBarItem21, "PrintPreviewBarItem21")
		Me.PrintPreviewBarItem21.Command = DevExpress.XtraPrinting.PrintingSystemCommand.FillBackground
		Me.PrintPreviewBarItem21.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem21.Enabled = False
		Me.PrintPreviewBarItem21.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_FillBackground
		Me.PrintPreviewBarItem21.Id = 89
		Me.PrintPreviewBarItem21.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_FillBackgroundLarge
		Me.PrintPreviewBarItem21.Name = "PrintPreviewBarItem21"
		'
		'PrintPreviewBarItem22
		'
		resources.ApplyResources(Me.PrintPreviewBarItem22, "PrintPreviewBarItem22")
		Me.PrintPreviewBarItem22.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Watermark
		Me.PrintPreviewBarItem22.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem22.Enabled = False
		Me.PrintPreviewBarItem22.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Watermark
		Me.PrintPreviewBarItem22.Id = 90
		Me.PrintPreviewBarItem22.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_WatermarkLarge
		Me.PrintPreviewBarItem22.Name = "PrintPreviewBarItem22"
		'
		'PrintPreviewBarItem23
		'
		Me.PrintPreviewBarItem23.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.PrintPreviewBarItem23, "PrintPreviewBarItem23")
		Me.PrintPreviewBarItem23.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportFile
		Me.PrintPreviewBarItem23.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem23.Enabled = False
		Me.PrintPreviewBarItem23.Glyph = CType(resources.GetObject("PrintPreviewBarItem23.Glyph"), System.Drawing.Image)
		Me.PrintPreviewBarItem23.Id = 91
		Me.PrintPreviewBarItem23.LargeGlyph = CType(resources.GetObject("PrintPreviewBarItem23.LargeGlyph"), System.Drawing.Image)
		Me.PrintPreviewBarItem23.Name = "PrintPreviewBarItem23"
		'
		'PrintPreviewBarItem24
		'
		Me.PrintPreviewBarItem24.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.PrintPreviewBarItem24, "PrintPreviewBarItem24")
		Me.PrintPreviewBarItem24.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendFile
		Me.PrintPreviewBarItem24.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem24.Enabled = False
		Me.PrintPreviewBarItem24.Glyph = CType(resources.GetObject("PrintPreviewBarItem24.Glyph"), System.Drawing.Image)
		Me.PrintPreviewBarItem24.Id = 92
		Me.PrintPreviewBarItem24.LargeGlyph = CType(resources.GetObject("PrintPreviewBarItem24.LargeGlyph"), System.Drawing.Image)
		Me.PrintPreviewBarItem24.Name = "PrintPreviewBarItem24"
		'
		'PrintPreviewBarItem25
		'
		resources.ApplyResources(Me.PrintPreviewBarItem25, "PrintPreviewBarItem25")
		Me.PrintPreviewBarItem25.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ClosePreview
		Me.PrintPreviewBarItem25.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem25.Enabled = False
		Me.PrintPreviewBarItem25.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ClosePreview
		Me.PrintPreviewBarItem25.Id = 93
		Me.PrintPreviewBarItem25.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ClosePreviewLarge
		Me.PrintPreviewBarItem25.Name = "PrintPreviewBarItem25"
		'
		'PrintPreviewBarItem26
		'
		Me.PrintPreviewBarItem26.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.PrintPreviewBarItem26, "PrintPreviewBarItem26")
		Me.PrintPreviewBarItem26.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageOrientation
		Me.PrintPreviewBarItem26.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem26.Enabled = False
		Me.PrintPreviewBarItem26.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PageOrientation
		Me.PrintPreviewBarItem26.Id = 94
		Me.PrintPreviewBarItem26.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PageOrientationLarge
		Me.PrintPreviewBarItem26.Name = "PrintPreviewBarItem26"
		'
		'PrintPreviewBarItem27
		'
		Me.PrintPreviewBarItem27.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.PrintPreviewBarItem27, "PrintPreviewBarItem27")
		Me.PrintPreviewBarItem27.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PaperSize
		Me.PrintPreviewBarItem27.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem27.Enabled = False
		Me.PrintPreviewBarItem27.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PaperSize
		Me.PrintPreviewBarItem27.Id = 95
		Me.PrintPreviewBarItem27.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PaperSizeLarge
		Me.PrintPreviewBarItem27.Name = "PrintPreviewBarItem27"
		'
		'PrintPreviewBarItem28
		'
		Me.PrintPreviewBarItem28.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
		resources.ApplyResources(Me.PrintPreviewBarItem28, "PrintPreviewBarItem28")
		Me.PrintPreviewBarItem28.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageMargins
		Me.PrintPreviewBarItem28.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem28.Enabled = False
		Me.PrintPreviewBarItem28.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PageMargins
		Me.PrintPreviewBarItem28.Id = 96
		Me.PrintPreviewBarItem28.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PageMarginsLarge
		Me.PrintPreviewBarItem28.Name = "PrintPreviewBarItem28"
		'
		'PrintPreviewBarItem29
		'
		resources.ApplyResources(Me.PrintPreviewBarItem29, "PrintPreviewBarItem29")
		Me.PrintPreviewBarItem29.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendPdf
		Me.PrintPreviewBarItem29.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem29.Enabled = False
		Me.PrintPreviewBarItem29.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendPdf
		Me.PrintPreviewBarItem29.Id = 97
		Me.PrintPreviewBarItem29.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendPdfLarge
		Me.PrintPreviewBarItem29.Name = "PrintPreviewBarItem29"
		'
		'PrintPreviewBarItem30
		'
		resources.ApplyResources(Me.PrintPreviewBarItem30, "PrintPreviewBarItem30")
		Me.PrintPreviewBarItem30.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendTxt
		Me.PrintPreviewBarItem30.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem30.Enabled = False
		Me.PrintPreviewBarItem30.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendTxt
		Me.PrintPreviewBarItem30.Id = 98
		Me.PrintPreviewBarItem30.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendTxtLarge
		Me.PrintPreviewBarItem30.Name = "PrintPreviewBarItem30"
		'
		'PrintPreviewBarItem31
		'
		resources.ApplyResources(Me.PrintPreviewBarItem31, "PrintPreviewBarItem31")
		Me.PrintPreviewBarItem31.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendCsv
		Me.PrintPreviewBarItem31.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem31.Enabled = False
		Me.PrintPreviewBarItem31.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendCsv
		Me.PrintPreviewBarItem31.Id = 99
		Me.PrintPreviewBarItem31.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendCsvLarge
		Me.PrintPreviewBarItem31.Name = "PrintPreviewBarItem31"
		'
		'PrintPreviewBarItem32
		'
		resources.ApplyResources(Me.PrintPreviewBarItem32, "PrintPreviewBarItem32")
		Me.PrintPreviewBarItem32.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendMht
		Me.PrintPreviewBarItem32.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem32.Enabled = False
		Me.PrintPreviewBarItem32.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendMht
		Me.PrintPreviewBarItem32.Id = 100
		Me.PrintPreviewBarItem32.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendMhtLarge
		Me.PrintPreviewBarItem32.Name = "PrintPreviewBarItem32"
		'
		'PrintPreviewBarItem33
		'
		resources.ApplyResources(Me.PrintPreviewBarItem33, "PrintPreviewBarItem33")
		Me.PrintPreviewBarItem33.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendXls
		Me.PrintPreviewBarItem33.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem33.Enabled = False
		Me.PrintPreviewBarItem33.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendXls
		Me.PrintPreviewBarItem33.Id = 101
		Me.PrintPreviewBarItem33.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendXlsLarge
		Me.PrintPreviewBarItem33.Name = "PrintPreviewBarItem33"
		'
		'PrintPreviewBarItem34
		'
		resources.ApplyResources(Me.PrintPreviewBarItem34, "PrintPreviewBarItem34")
		Me.PrintPreviewBarItem34.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendXlsx
		Me.PrintPreviewBarItem34.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem34.Enabled = False
		Me.PrintPreviewBarItem34.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendXlsx
		Me.PrintPreviewBarItem34.Id = 102
		Me.PrintPreviewBarItem34.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendXlsxLarge
		Me.PrintPreviewBarItem34.Name = "PrintPreviewBarItem34"
		'
		'PrintPreviewBarItem35
		'
		resources.ApplyResources(Me.PrintPreviewBarItem35, "PrintPreviewBarItem35")
		Me.PrintPreviewBarItem35.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendRtf
		Me.PrintPreviewBarItem35.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem35.Enabled = False
		Me.PrintPreviewBarItem35.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendRtf
		Me.PrintPreviewBarItem35.Id = 103
		Me.PrintPreviewBarItem35.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendRtfLarge
		Me.PrintPreviewBarItem35.Name = "PrintPreviewBarItem35"
		'
		'PrintPreviewBarItem36
		'
		resources.ApplyResources(Me.PrintPreviewBarItem36, "PrintPreviewBarItem36")
		Me.PrintPreviewBarItem36.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendGraphic
		Me.PrintPreviewBarItem36.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem36.Enabled = False
		Me.PrintPreviewBarItem36.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendGraphic
		Me.PrintPreviewBarItem36.Id = 104
		Me.PrintPreviewBarItem36.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SendGraphicLarge
		Me.PrintPreviewBarItem36.Name = "PrintPreviewBarItem36"
		'
		'PrintPreviewBarItem37
		'
		resources.ApplyResources(Me.PrintPreviewBarItem37, "PrintPreviewBarItem37")
		Me.PrintPreviewBarItem37.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportPdf
		Me.PrintPreviewBarItem37.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem37.Enabled = False
		Me.PrintPreviewBarItem37.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportPdf
		Me.PrintPreviewBarItem37.Id = 105
		Me.PrintPreviewBarItem37.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportPdfLarge
		Me.PrintPreviewBarItem37.Name = "PrintPreviewBarItem37"
		'
		'PrintPreviewBarItem38
		'
		resources.ApplyResources(Me.PrintPreviewBarItem38, "PrintPreviewBarItem38")
		Me.PrintPreviewBarItem38.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportHtm
		Me.PrintPreviewBarItem38.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem38.Enabled = False
		Me.PrintPreviewBarItem38.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportHtm
		Me.PrintPreviewBarItem38.Id = 106
		Me.PrintPreviewBarItem38.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportHtmLarge
		Me.PrintPreviewBarItem38.Name = "PrintPreviewBarItem38"
		'
		'PrintPreviewBarItem39
		'
		resources.ApplyResources(Me.PrintPreviewBarItem39, "PrintPreviewBarItem39")
		Me.PrintPreviewBarItem39.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportTxt
		Me.PrintPreviewBarItem39.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem39.Enabled = False
		Me.PrintPreviewBarItem39.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportTxt
		Me.PrintPreviewBarItem39.Id = 107
		Me.PrintPreviewBarItem39.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportTxtLarge
		Me.PrintPreviewBarItem39.Name = "PrintPreviewBarItem39"
		'
		'PrintPreviewBarItem40
		'
		resources.ApplyResources(Me.PrintPreviewBarItem40, "PrintPreviewBarItem40")
		Me.PrintPreviewBarItem40.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportCsv
		Me.PrintPreviewBarItem40.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem40.Enabled = False
		Me.PrintPreviewBarItem40.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportCsv
		Me.PrintPreviewBarItem40.Id = 108
		Me.PrintPreviewBarItem40.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportCsvLarge
		Me.PrintPreviewBarItem40.Name = "PrintPreviewBarItem40"
		'
		'PrintPreviewBarItem41
		'
		resources.ApplyResources(Me.PrintPreviewBarItem41, "PrintPreviewBarItem41")
		Me.PrintPreviewBarItem41.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportMht
		Me.PrintPreviewBarItem41.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem41.Enabled = False
		Me.PrintPreviewBarItem41.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportMht
		Me.PrintPreviewBarItem41.Id = 109
		Me.PrintPreviewBarItem41.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportMhtLarge
		Me.PrintPreviewBarItem41.Name = "PrintPreviewBarItem41"
		'
		'PrintPreviewBarItem42
		'
		resources.ApplyResources(Me.PrintPreviewBarItem42, "PrintPreviewBarItem42")
		Me.PrintPreviewBarItem42.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXls
		Me.PrintPreviewBarItem42.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem42.Enabled = False
		Me.PrintPreviewBarItem42.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportXls
		Me.PrintPreviewBarItem42.Id = 110
		Me.PrintPreviewBarItem42.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportXlsLarge
		Me.PrintPreviewBarItem42.Name = "PrintPreviewBarItem42"
		'
		'PrintPreviewBarItem43
		'
		resources.ApplyResources(Me.PrintPreviewBarItem43, "PrintPreviewBarItem43")
		Me.PrintPreviewBarItem43.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXlsx
		Me.PrintPreviewBarItem43.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem43.Enabled = False
		Me.PrintPreviewBarItem43.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportXlsx
		Me.PrintPreviewBarItem43.Id = 111
		Me.PrintPreviewBarItem43.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportXlsxLarge
		Me.PrintPreviewBarItem43.Name = "PrintPreviewBarItem43"
		'
		'PrintPreviewBarItem44
		'
		resources.ApplyResources(Me.PrintPreviewBarItem44, "PrintPreviewBarItem44")
		Me.PrintPreviewBarItem44.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportRtf
		Me.PrintPreviewBarItem44.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem44.Enabled = False
		Me.PrintPreviewBarItem44.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportRtf
		Me.PrintPreviewBarItem44.Id = 112
		Me.PrintPreviewBarItem44.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportRtfLarge
		Me.PrintPreviewBarItem44.Name = "PrintPreviewBarItem44"
		'
		'PrintPreviewBarItem45
		'
		resources.ApplyResources(Me.PrintPreviewBarItem45, "PrintPreviewBarItem45")
		Me.PrintPreviewBarItem45.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportGraphic
		Me.PrintPreviewBarItem45.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem45.Enabled = False
		Me.PrintPreviewBarItem45.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportGraphic
		Me.PrintPreviewBarItem45.Id = 113
		Me.PrintPreviewBarItem45.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportGraphicLarge
		Me.PrintPreviewBarItem45.Name = "PrintPreviewBarItem45"
		'
		'PrintPreviewBarItem46
		'
		resources.ApplyResources(Me.PrintPreviewBarItem46, "PrintPreviewBarItem46")
		Me.PrintPreviewBarItem46.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Open
		Me.PrintPreviewBarItem46.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem46.Enabled = False
		Me.PrintPreviewBarItem46.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Open
		Me.PrintPreviewBarItem46.Id = 114
		Me.PrintPreviewBarItem46.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_OpenLarge
		Me.PrintPreviewBarItem46.Name = "PrintPreviewBarItem46"
		'
		'PrintPreviewBarItem47
		'
		resources.ApplyResources(Me.PrintPreviewBarItem47, "PrintPreviewBarItem47")
		Me.PrintPreviewBarItem47.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Save
		Me.PrintPreviewBarItem47.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem47.Enabled = False
		Me.PrintPreviewBarItem47.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Save
		Me.PrintPreviewBarItem47.Id = 115
		Me.PrintPreviewBarItem47.LargeGlyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_SaveLarge
		Me.PrintPreviewBarItem47.Name = "PrintPreviewBarItem47"
		'
		'PrintPreviewStaticItem1
		'
		resources.ApplyResources(Me.PrintPreviewStaticItem1, "PrintPreviewStaticItem1")
		Me.PrintPreviewStaticItem1.Id = 116
		Me.PrintPreviewStaticItem1.LeftIndent = 1
		Me.PrintPreviewStaticItem1.Name = "PrintPreviewStaticItem1"
		Me.PrintPreviewStaticItem1.RightIndent = 1
		Me.PrintPreviewStaticItem1.TextAlignment = System.Drawing.StringAlignment.[Near]
		Me.PrintPreviewStaticItem1.Type = "PageOfPages"
		'
		'BarStaticItem1
		'
		Me.BarStaticItem1.Id = 117
		Me.BarStaticItem1.Name = "BarStaticItem1"
		Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.[Near]
		Me.BarStaticItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInRuntime
		'
		'ProgressBarEditItem1
		'
		Me.ProgressBarEditItem1.ContextSpecifier = Me.XrDesignRibbonController1
		Me.ProgressBarEditItem1.Edit = Me.RepositoryItemProgressBar1
		Me.ProgressBarEditItem1.EditHeight = 12
		Me.ProgressBarEditItem1.Id = 118
		Me.ProgressBarEditItem1.Name = "ProgressBarEditItem1"
		Me.ProgressBarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
		resources.ApplyResources(Me.ProgressBarEditItem1, "ProgressBarEditItem1")
		'
		'RepositoryItemProgressBar1
		'
		Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
		'
		'PrintPreviewBarItem48
		'
		resources.ApplyResources(Me.PrintPreviewBarItem48, "PrintPreviewBarItem48")
		Me.PrintPreviewBarItem48.Command = DevExpress.XtraPrinting.PrintingSystemCommand.StopPageBuilding
		Me.PrintPreviewBarItem48.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewBarItem48.Enabled = False
		Me.PrintPreviewBarItem48.Id = 119
		Me.PrintPreviewBarItem48.Name = "PrintPreviewBarItem48"
		Me.PrintPreviewBarItem48.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
		'
		'BarButtonItem1
		'
		Me.BarButtonItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
		Me.BarButtonItem1.Enabled = False
		Me.BarButtonItem1.Id = 120
		Me.BarButtonItem1.Name = "BarButtonItem1"
		Me.BarButtonItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInRuntime
		'
		'PrintPreviewStaticItem2
		'
		Me.PrintPreviewStaticItem2.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
		Me.PrintPreviewStaticItem2.AutoSize = DevExpress.XtraBars.BarStaticItemSize.None
		resources.ApplyResources(Me.PrintPreviewStaticItem2, "PrintPreviewStaticItem2")
		Me.PrintPreviewStaticItem2.Id = 121
		Me.PrintPreviewStaticItem2.Name = "PrintPreviewStaticItem2"
		Me.PrintPreviewStaticItem2.TextAlignment = System.Drawing.StringAlignment.[Near]
		Me.PrintPreviewStaticItem2.Type = "ZoomFactorText"
		'
		'ZoomTrackBarEditItem1
		'
		Me.ZoomTrackBarEditItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
		Me.ZoomTrackBarEditItem1.ContextSpecifier = Me.XrDesignRibbonController1
		Me.ZoomTrackBarEditItem1.Edit = Me.RepositoryItemZoomTrackBar1
		Me.ZoomTrackBarEditItem1.Id = 122
		Me.ZoomTrackBarEditItem1.Name = "ZoomTrackBarEditItem1"
		Me.ZoomTrackBarEditItem1.Range = New Integer() {10, 500}
		resources.ApplyResources(Me.ZoomTrackBarEditItem1, "ZoomTrackBarEditItem1")
		'
		'RepositoryItemZoomTrackBar1
		'
		Me.RepositoryItemZoomTrackBar1.Alignment = DevExpress.Utils.VertAlignment.Center
		Me.RepositoryItemZoomTrackBar1.AllowFocused = False
		Me.RepositoryItemZoomTrackBar1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.RepositoryItemZoomTrackBar1.Maximum = 180
		Me.RepositoryItemZoomTrackBar1.Middle = 5
		Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
		Me.RepositoryItemZoomTrackBar1.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
		'
		'XrToolboxPageCategory1
		'
		Me.XrToolboxPageCategory1.Name = "XrToolboxPageCategory1"
		Me.XrToolboxPageCategory1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage2})
		resources.ApplyResources(Me.XrToolboxPageCategory1, "XrToolboxPageCategory1")
		'
		'RibbonPage2
		'
		Me.RibbonPage2.Name = "RibbonPage2"
		resources.ApplyResources(Me.RibbonPage2, "RibbonPage2")
		Me.RibbonPage2.Visible = False
		'
		'RibbonPage1
		'
		Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.XrDesignRibbonPageGroup1, Me.XrDesignRibbonPageGroup2, Me.XrDesignRibbonPageGroup3, Me.XrDesignRibbonPageGroup4, Me.XrDesignRibbonPageGroup5, Me.XrDesignRibbonPageGroup6, Me.XrDesignRibbonPageGroup7, Me.XrDesignRibbonPageGroup8})
		Me.RibbonPage1.Name = "RibbonPage1"
		resources.ApplyResources(Me.RibbonPage1, "RibbonPage1")
		'
		'XrDesignRibbonPageGroup1
		'
		Me.XrDesignRibbonPageGroup1.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Report
		Me.XrDesignRibbonPageGroup1.ItemLinks.Add(Me.CommandBarItem31)
		Me.XrDesignRibbonPageGroup1.ItemLinks.Add(Me.CommandBarItem34)
		Me.XrDesignRibbonPageGroup1.ItemLinks.Add(Me.CommandBarItem32)
		Me.XrDesignRibbonPageGroup1.ItemLinks.Add(Me.CommandBarItem33)
		Me.XrDesignRibbonPageGroup1.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Report
		Me.XrDesignRibbonPageGroup1.Name = "XrDesignRibbonPageGroup1"
		Me.XrDesignRibbonPageGroup1.ShowCaptionButton = False
		resources.ApplyResources(Me.XrDesignRibbonPageGroup1, "XrDesignRibbonPageGroup1")
		'
		'XrDesignRibbonPageGroup2
		'
		Me.XrDesignRibbonPageGroup2.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Edit
		Me.XrDesignRibbonPageGroup2.ItemLinks.Add(Me.CommandBarItem39)
		Me.XrDesignRibbonPageGroup2.ItemLinks.Add(Me.CommandBarItem40)
		Me.XrDesignRibbonPageGroup2.ItemLinks.Add(Me.CommandBarItem41)
		Me.XrDesignRibbonPageGroup2.ItemLinks.Add(Me.CommandBarItem42, True)
		Me.XrDesignRibbonPageGroup2.ItemLinks.Add(Me.CommandBarItem43)
		Me.XrDesignRibbonPageGroup2.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Edit
		Me.XrDesignRibbonPageGroup2.Name = "XrDesignRibbonPageGroup2"
		Me.XrDesignRibbonPageGroup2.ShowCaptionButton = False
		resources.ApplyResources(Me.XrDesignRibbonPageGroup2, "XrDesignRibbonPageGroup2")
		'
		'XrDesignRibbonPageGroup3
		'
		Me.XrDesignRibbonPageGroup3.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Font
		Me.XrDesignRibbonPageGroup3.ItemLinks.Add(Me.BarEditItem1, False, "", "", True)
		Me.XrDesignRibbonPageGroup3.ItemLinks.Add(Me.XrDesignBarButtonGroup1)
		Me.XrDesignRibbonPageGroup3.ItemLinks.Add(Me.BarEditItem2, False, "", "", True)
		Me.XrDesignRibbonPageGroup3.ItemLinks.Add(Me.XrDesignBarButtonGroup2)
		Me.XrDesignRibbonPageGroup3.ItemLinks.Add(Me.XrDesignBarButtonGroup3)
		Me.XrDesignRibbonPageGroup3.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Font
		Me.XrDesignRibbonPageGroup3.Name = "XrDesignRibbonPageGroup3"
		Me.XrDesignRibbonPageGroup3.ShowCaptionButton = False
		resources.ApplyResources(Me.XrDesignRibbonPageGroup3, "XrDesignRibbonPageGroup3")
		'
		'XrDesignRibbonPageGroup4
		'
		Me.XrDesignRibbonPageGroup4.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_AlignVerticalCenters
		Me.XrDesignRibbonPageGroup4.ItemLinks.Add(Me.XrDesignBarButtonGroup4)
		Me.XrDesignRibbonPageGroup4.ItemLinks.Add(Me.XrDesignBarButtonGroup5)
		Me.XrDesignRibbonPageGroup4.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Alignment
		Me.XrDesignRibbonPageGroup4.Name = "XrDesignRibbonPageGroup4"
		Me.XrDesignRibbonPageGroup4.ShowCaptionButton = False
		resources.ApplyResources(Me.XrDesignRibbonPageGroup4, "XrDesignRibbonPageGroup4")
		'
		'XrDesignRibbonPageGroup5
		'
		Me.XrDesignRibbonPageGroup5.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_SizeToControl
		Me.XrDesignRibbonPageGroup5.ItemLinks.Add(Me.XrDesignBarButtonGroup6)
		Me.XrDesignRibbonPageGroup5.ItemLinks.Add(Me.XrDesignBarButtonGroup7)
		Me.XrDesignRibbonPageGroup5.ItemLinks.Add(Me.XrDesignBarButtonGroup8)
		Me.XrDesignRibbonPageGroup5.ItemLinks.Add(Me.XrDesignBarButtonGroup9)
		Me.XrDesignRibbonPageGroup5.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.SizeAndLayout
		Me.XrDesignRibbonPageGroup5.Name = "XrDesignRibbonPageGroup5"
		Me.XrDesignRibbonPageGroup5.ShowCaptionButton = False
		resources.ApplyResources(Me.XrDesignRibbonPageGroup5, "XrDesignRibbonPageGroup5")
		'
		'XrDesignRibbonPageGroup6
		'
		Me.XrDesignRibbonPageGroup6.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Zoom
		Me.XrDesignRibbonPageGroup6.ItemLinks.Add(Me.CommandBarItem46)
		Me.XrDesignRibbonPageGroup6.ItemLinks.Add(Me.CommandBarItem44)
		Me.XrDesignRibbonPageGroup6.ItemLinks.Add(Me.CommandBarItem45)
		Me.XrDesignRibbonPageGroup6.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Zoom
		Me.XrDesignRibbonPageGroup6.Name = "XrDesignRibbonPageGroup6"
		Me.XrDesignRibbonPageGroup6.ShowCaptionButton = False
		resources.ApplyResources(Me.XrDesignRibbonPageGroup6, "XrDesignRibbonPageGroup6")
		'
		'XrDesignRibbonPageGroup7
		'
		Me.XrDesignRibbonPageGroup7.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Windows
		Me.XrDesignRibbonPageGroup7.ItemLinks.Add(Me.BarDockPanelsListItem1)
		Me.XrDesignRibbonPageGroup7.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.View
		Me.XrDesignRibbonPageGroup7.Name = "XrDesignRibbonPageGroup7"
		Me.XrDesignRibbonPageGroup7.ShowCaptionButton = False
		resources.ApplyResources(Me.XrDesignRibbonPageGroup7, "XrDesignRibbonPageGroup7")
		'
		'XrDesignRibbonPageGroup8
		'
		Me.XrDesignRibbonPageGroup8.Glyph = Global.GARNELIA.WIN.XRDesignRibbonControllerResources.RibbonUserDesigner_Scripts
		Me.XrDesignRibbonPageGroup8.ItemLinks.Add(Me.ScriptsCommandBarItem1)
		Me.XrDesignRibbonPageGroup8.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.Scripts
		Me.XrDesignRibbonPageGroup8.Name = "XrDesignRibbonPageGroup8"
		Me.XrDesignRibbonPageGroup8.ShowCaptionButton = False
		resources.ApplyResources(Me.XrDesignRibbonPageGroup8, "XrDesignRibbonPageGroup8")
		'
		'RibbonPage4
		'
		Me.RibbonPage4.ContextSpecifier = Me.XrDesignRibbonController1
		Me.RibbonPage4.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.PrintPreviewRibbonPageGroup1, Me.PrintPreviewRibbonPageGroup2, Me.PrintPreviewRibbonPageGroup3, Me.PrintPreviewRibbonPageGroup4, Me.PrintPreviewRibbonPageGroup5, Me.PrintPreviewRibbonPageGroup6, Me.PrintPreviewRibbonPageGroup7, Me.PrintPreviewRibbonPageGroup8})
		Me.RibbonPage4.Name = "RibbonPage4"
		resources.ApplyResources(Me.RibbonPage4, "RibbonPage4")
		'
		'PrintPreviewRibbonPageGroup1
		'
		Me.PrintPreviewRibbonPageGroup1.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewRibbonPageGroup1.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Document
		Me.PrintPreviewRibbonPageGroup1.ItemLinks.Add(Me.PrintPreviewBarItem46)
		Me.PrintPreviewRibbonPageGroup1.ItemLinks.Add(Me.PrintPreviewBarItem47)
		Me.PrintPreviewRibbonPageGroup1.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Document
		Me.PrintPreviewRibbonPageGroup1.Name = "PrintPreviewRibbonPageGroup1"
		Me.PrintPreviewRibbonPageGroup1.ShowCaptionButton = False
		resources.ApplyResources(Me.PrintPreviewRibbonPageGroup1, "PrintPreviewRibbonPageGroup1")
		'
		'PrintPreviewRibbonPageGroup2
		'
		Me.PrintPreviewRibbonPageGroup2.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewRibbonPageGroup2.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PrintDirect
		Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem5)
		Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem6)
		Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem4)
		Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem2)
		Me.PrintPreviewRibbonPageGroup2.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Print
		Me.PrintPreviewRibbonPageGroup2.Name = "PrintPreviewRibbonPageGroup2"
		Me.PrintPreviewRibbonPageGroup2.ShowCaptionButton = False
		resources.ApplyResources(Me.PrintPreviewRibbonPageGroup2, "PrintPreviewRibbonPageGroup2")
		'
		'PrintPreviewRibbonPageGroup3
		'
		Me.PrintPreviewRibbonPageGroup3.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewRibbonPageGroup3.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_PageMargins
		Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem8)
		Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem9)
		Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem28)
		Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem26)
		Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem27)
		Me.PrintPreviewRibbonPageGroup3.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.PageSetup
		Me.PrintPreviewRibbonPageGroup3.Name = "PrintPreviewRibbonPageGroup3"
		resources.ApplyResources(Me.PrintPreviewRibbonPageGroup3, "PrintPreviewRibbonPageGroup3")
		'
		'PrintPreviewRibbonPageGroup4
		'
		Me.PrintPreviewRibbonPageGroup4.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewRibbonPageGroup4.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Find
		Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem3)
		Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem1)
		Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem16, True)
		Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem17)
		Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem18)
		Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem19)
		Me.PrintPreviewRibbonPageGroup4.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Navigation
		Me.PrintPreviewRibbonPageGroup4.Name = "PrintPreviewRibbonPageGroup4"
		Me.PrintPreviewRibbonPageGroup4.ShowCaptionButton = False
		resources.ApplyResources(Me.PrintPreviewRibbonPageGroup4, "PrintPreviewRibbonPageGroup4")
		'
		'PrintPreviewRibbonPageGroup5
		'
		Me.PrintPreviewRibbonPageGroup5.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewRibbonPageGroup5.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Zoom
		Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem10)
		Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem11)
		Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem12)
		Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem20)
		Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem13)
		Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem15)
		Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem14)
		Me.PrintPreviewRibbonPageGroup5.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Zoom
		Me.PrintPreviewRibbonPageGroup5.Name = "PrintPreviewRibbonPageGroup5"
		Me.PrintPreviewRibbonPageGroup5.ShowCaptionButton = False
		resources.ApplyResources(Me.PrintPreviewRibbonPageGroup5, "PrintPreviewRibbonPageGroup5")
		'
		'PrintPreviewRibbonPageGroup6
		'
		Me.PrintPreviewRibbonPageGroup6.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewRibbonPageGroup6.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_Watermark
		Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem21)
		Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem22)
		Me.PrintPreviewRibbonPageGroup6.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Background
		Me.PrintPreviewRibbonPageGroup6.Name = "PrintPreviewRibbonPageGroup6"
		Me.PrintPreviewRibbonPageGroup6.ShowCaptionButton = False
		resources.ApplyResources(Me.PrintPreviewRibbonPageGroup6, "PrintPreviewRibbonPageGroup6")
		'
		'PrintPreviewRibbonPageGroup7
		'
		Me.PrintPreviewRibbonPageGroup7.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewRibbonPageGroup7.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ExportFile
		Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem23)
		Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem24)
		Me.PrintPreviewRibbonPageGroup7.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Export
		Me.PrintPreviewRibbonPageGroup7.Name = "PrintPreviewRibbonPageGroup7"
		Me.PrintPreviewRibbonPageGroup7.ShowCaptionButton = False
		resources.ApplyResources(Me.PrintPreviewRibbonPageGroup7, "PrintPreviewRibbonPageGroup7")
		'
		'PrintPreviewRibbonPageGroup8
		'
		Me.PrintPreviewRibbonPageGroup8.ContextSpecifier = Me.XrDesignRibbonController1
		Me.PrintPreviewRibbonPageGroup8.Glyph = Global.GARNELIA.WIN.PrintRibbonControllerResources.RibbonPrintPreview_ClosePreview
		Me.PrintPreviewRibbonPageGroup8.ItemLinks.Add(Me.PrintPreviewBarItem25)
		Me.PrintPreviewRibbonPageGroup8.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Close
		Me.PrintPreviewRibbonPageGroup8.Name = "PrintPreviewRibbonPageGroup8"
		Me.PrintPreviewRibbonPageGroup8.ShowCaptionButton = False
		resources.ApplyResources(Me.PrintPreviewRibbonPageGroup8, "PrintPreviewRibbonPageGroup8")
		'
		'RibbonPage3
		'
		Me.RibbonPage3.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.XrDesignRibbonPageGroup9})
		Me.RibbonPage3.Name = "RibbonPage3"
		resources.ApplyResources(Me.RibbonPage3, "RibbonPage3")
		'
		'XrDesignRibbonPageGroup9
		'
		Me.XrDesignRibbonPageGroup9.ItemLinks.Add(Me.CommandBarItem47)
		Me.XrDesignRibbonPageGroup9.ItemLinks.Add(Me.CommandBarItem48)
		Me.XrDesignRibbonPageGroup9.ItemLinks.Add(Me.CommandBarItem49, True)
		Me.XrDesignRibbonPageGroup9.ItemLinks.Add(Me.CommandBarItem50)
		Me.XrDesignRibbonPageGroup9.ItemLinks.Add(Me.CommandBarItem51, True)
		Me.XrDesignRibbonPageGroup9.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.HtmlNavigation
		Me.XrDesignRibbonPageGroup9.Name = "XrDesignRibbonPageGroup9"
		Me.XrDesignRibbonPageGroup9.ShowCaptionButton = False
		resources.ApplyResources(Me.XrDesignRibbonPageGroup9, "XrDesignRibbonPageGroup9")
		'
		'RibbonStatusBar1
		'
		Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewStaticItem1)
		Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem1, True)
		Me.RibbonStatusBar1.ItemLinks.Add(Me.ProgressBarEditItem1)
		Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewBarItem48)
		Me.RibbonStatusBar1.ItemLinks.Add(Me.BarButtonItem1)
		Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewStaticItem2)
		Me.RibbonStatusBar1.ItemLinks.Add(Me.ZoomTrackBarEditItem1)
		resources.ApplyResources(Me.RibbonStatusBar1, "RibbonStatusBar1")
		Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
		Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
		'
		'XrDesignDockManager1
		'
		Me.XrDesignDockManager1.Form = Me
		Me.XrDesignDockManager1.ImageStream = CType(resources.GetObject("XrDesignDockManager1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
		Me.XrDesignDockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.panelContainer1, Me.ToolBoxDockPanel1, Me.panelContainer3})
		Me.XrDesignDockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
		'
		'panelContainer1
		'
		Me.panelContainer1.Controls.Add(Me.panelContainer2)
		Me.panelContainer1.Controls.Add(Me.PropertyGridDockPanel1)
		Me.panelContainer1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
		Me.panelContainer1.ID = New System.Guid("e7bc6db8-1433-42b0-901c-27a1d25ef008")
		resources.ApplyResources(Me.panelContainer1, "panelContainer1")
		Me.panelContainer1.Name = "panelContainer1"
		Me.panelContainer1.OriginalSize = New System.Drawing.Size(250, 200)
		'
		'panelContainer2
		'
		Me.panelContainer2.ActiveChild = Me.ReportExplorerDockPanel1
		Me.panelContainer2.Controls.Add(Me.ReportExplorerDockPanel1)
		Me.panelContainer2.Controls.Add(Me.FieldListDockPanel1)
		Me.panelContainer2.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
		Me.panelContainer2.ID = New System.Guid("d6ed3c43-8113-4ac2-a3a2-b7466263321f")
		resources.ApplyResources(Me.panelContainer2, "panelContainer2")
		Me.panelContainer2.Name = "panelContainer2"
		Me.panelContainer2.OriginalSize = New System.Drawing.Size(200, 200)
		Me.panelContainer2.Tabbed = True
		'
		'ReportExplorerDockPanel1
		'
		Me.ReportExplorerDockPanel1.Controls.Add(Me.ReportExplorerDockPanel1_Container)
		Me.ReportExplorerDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
		Me.ReportExplorerDockPanel1.ID = New System.Guid("fb3ec6cc-3b9b-4b9c-91cf-cff78c1edbf1")
		Me.ReportExplorerDockPanel1.ImageIndex = 3
		resources.ApplyResources(Me.ReportExplorerDockPanel1, "ReportExplorerDockPanel1")
		Me.ReportExplorerDockPanel1.Name = "ReportExplorerDockPanel1"
		Me.ReportExplorerDockPanel1.OriginalSize = New System.Drawing.Size(200, 200)
		Me.ReportExplorerDockPanel1.XRDesignPanel = Nothing
		'
		'ReportExplorerDockPanel1_Container
		'
		resources.ApplyResources(Me.ReportExplorerDockPanel1_Container, "ReportExplorerDockPanel1_Container")
		Me.ReportExplorerDockPanel1_Container.Name = "ReportExplorerDockPanel1_Container"
		'
		'FieldListDockPanel1
		'
		Me.FieldListDockPanel1.Controls.Add(Me.FieldListDockPanel1_Container)
		Me.FieldListDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
		Me.FieldListDockPanel1.ID = New System.Guid("faf69838-a93f-4114-83e8-d0d09cc5ce95")
		Me.FieldListDockPanel1.ImageIndex = 0
		resources.ApplyResources(Me.FieldListDockPanel1, "FieldListDockPanel1")
		Me.FieldListDockPanel1.Name = "FieldListDockPanel1"
		Me.FieldListDockPanel1.OriginalSize = New System.Drawing.Size(200, 200)
		Me.FieldListDockPanel1.XRDesignPanel = Nothing
		'
		'FieldListDockPanel1_Container
		'
		resources.ApplyResources(Me.FieldListDockPanel1_Container, "FieldListDockPanel1_Container")
		Me.FieldListDockPanel1_Container.Name = "FieldListDockPanel1_Container"
		'
		'PropertyGridDockPanel1
		'
		Me.PropertyGridDockPanel1.Controls.Add(Me.PropertyGridDockPanel1_Container)
		Me.PropertyGridDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
		Me.PropertyGridDockPanel1.ID = New System.Guid("b38d12c3-cd06-4dec-b93d-63a0088e495a")
		Me.PropertyGridDockPanel1.ImageIndex = 2
		resources.ApplyResources(Me.PropertyGridDockPanel1, "PropertyGridDockPanel1")
		Me.PropertyGridDockPanel1.Name = "PropertyGridDockPanel1"
		Me.PropertyGridDockPanel1.OriginalSize = New System.Drawing.Size(200, 200)
		Me.PropertyGridDockPanel1.ShowDescription = False
		Me.PropertyGridDockPanel1.XRDesignPanel = Nothing
		'
		'PropertyGridDockPanel1_Container
		'
		resources.ApplyResources(Me.PropertyGridDockPanel1_Container, "PropertyGridDockPanel1_Container")
		Me.PropertyGridDockPanel1_Container.Name = "PropertyGridDockPanel1_Container"
		'
		'ToolBoxDockPanel1
		'
		Me.ToolBoxDockPanel1.Controls.Add(Me.ToolBoxDockPanel1_Container)
		Me.ToolBoxDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
		Me.ToolBoxDockPanel1.ID = New System.Guid("161a5a1a-d9b9-4f06-9ac4-d0c3e507c54f")
		Me.ToolBoxDockPanel1.ImageIndex = 4
		resources.ApplyResources(Me.ToolBoxDockPanel1, "ToolBoxDockPanel1")
		Me.ToolBoxDockPanel1.Name = "ToolBoxDockPanel1"
		Me.ToolBoxDockPanel1.OriginalSize = New System.Drawing.Size(165, 200)
		Me.ToolBoxDockPanel1.XRDesignPanel = Nothing
		'
		'ToolBoxDockPanel1_Container
		'
		resources.ApplyResources(Me.ToolBoxDockPanel1_Container, "ToolBoxDockPanel1_Container")
		Me.ToolBoxDockPanel1_Container.Name = "ToolBoxDockPanel1_Container"
		'
		'panelContainer3
		'
		Me.panelContainer3.ActiveChild = Me.GroupAndSortDockPanel1
		Me.panelContainer3.Controls.Add(Me.GroupAndSortDockPanel1)
		Me.panelContainer3.Controls.Add(Me.ErrorListDockPanel1)
		Me.panelContainer3.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
		Me.panelContainer3.ID = New System.Guid("42235a95-a334-4389-bf63-9acbad14d686")
		resources.ApplyResources(Me.panelContainer3, "panelContainer3")
		Me.panelContainer3.Name = "panelContainer3"
		Me.panelContainer3.OriginalSize = New System.Drawing.Size(200, 200)
		Me.panelContainer3.Tabbed = True
		'
		'GroupAndSortDockPanel1
		'
		Me.GroupAndSortDockPanel1.Controls.Add(Me.GroupAndSortDockPanel1_Container)
		Me.GroupAndSortDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
		Me.GroupAndSortDockPanel1.ID = New System.Guid("4bab159e-c495-4d67-87dc-f4e895da443e")
		Me.GroupAndSortDockPanel1.ImageIndex = 1
		resources.ApplyResources(Me.GroupAndSortDockPanel1, "GroupAndSortDockPanel1")
		Me.GroupAndSortDockPanel1.Name = "GroupAndSortDockPanel1"
		Me.GroupAndSortDockPanel1.OriginalSize = New System.Drawing.Size(563, 145)
		Me.GroupAndSortDockPanel1.XRDesignPanel = Nothing
		'
		'GroupAndSortDockPanel1_Container
		'
		resources.ApplyResources(Me.GroupAndSortDockPanel1_Container, "GroupAndSortDockPanel1_Container")
		Me.GroupAndSortDockPanel1_Container.Name = "GroupAndSortDockPanel1_Container"
		'
		'ErrorListDockPanel1
		'
		Me.ErrorListDockPanel1.Controls.Add(Me.ErrorListDockPanel1_Container)
		Me.ErrorListDockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
		Me.ErrorListDockPanel1.ID = New System.Guid("5a9a01fd-6e95-4e81-a8c4-ac63153d7488")
		Me.ErrorListDockPanel1.ImageIndex = 5
		resources.ApplyResources(Me.ErrorListDockPanel1, "ErrorListDockPanel1")
		Me.ErrorListDockPanel1.Name = "ErrorListDockPanel1"
		Me.ErrorListDockPanel1.OriginalSize = New System.Drawing.Size(563, 145)
		Me.ErrorListDockPanel1.XRDesignPanel = Nothing
		'
		'ErrorListDockPanel1_Container
		'
		resources.ApplyResources(Me.ErrorListDockPanel1_Container, "ErrorListDockPanel1_Container")
		Me.ErrorListDockPanel1_Container.Name = "ErrorListDockPanel1_Container"
		'
		'ReportDesigner1
		'
		Me.ReportDesigner1.ContainerControl = Nothing
		XrDesignPanelListener1.DesignControl = Me.XrDesignRibbonController1
		XrDesignPanelListener2.DesignControl = Me.XrDesignDockManager1
		XrDesignPanelListener5.DesignControl = Me.FieldListDockPanel1
		XrDesignPanelListener7.DesignControl = Me.PropertyGridDockPanel1
		XrDesignPanelListener8.DesignControl = Me.ReportExplorerDockPanel1
		XrDesignPanelListener10.DesignControl = Me.ToolBoxDockPanel1
		XrDesignPanelListener15.DesignControl = Me.GroupAndSortDockPanel1
		XrDesignPanelListener16.DesignControl = Me.ErrorListDockPanel1
		Me.ReportDesigner1.DesignPanelListeners.AddRange(New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener() {XrDesignPanelListener1, XrDesignPanelListener2, XrDesignPanelListener5, XrDesignPanelListener7, XrDesignPanelListener8, XrDesignPanelListener10, XrDesignPanelListener15, XrDesignPanelListener16})
		Me.ReportDesigner1.Form = Me
		'
		'ReportUserDesignerForm
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.panelContainer3)
		Me.Controls.Add(Me.ToolBoxDockPanel1)
		Me.Controls.Add(Me.panelContainer1)
		Me.Controls.Add(Me.RibbonStatusBar1)
		Me.Controls.Add(Me.RibbonControl1)
		Me.Name = "ReportUserDesignerForm"
		Me.Ribbon = Me.RibbonControl1
		Me.ShowInTaskbar = False
		Me.StatusBar = Me.RibbonStatusBar1
		CType(Me.XrDesignRibbonController1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.RecentlyUsedItemsComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DesignRepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.XrDesignDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelContainer1.ResumeLayout(False)
		Me.panelContainer2.ResumeLayout(False)
		Me.ReportExplorerDockPanel1.ResumeLayout(False)
		Me.FieldListDockPanel1.ResumeLayout(False)
		Me.PropertyGridDockPanel1.ResumeLayout(False)
		Me.ToolBoxDockPanel1.ResumeLayout(False)
		Me.panelContainer3.ResumeLayout(False)
		Me.GroupAndSortDockPanel1.ResumeLayout(False)
		Me.ErrorListDockPanel1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
End Namespace
