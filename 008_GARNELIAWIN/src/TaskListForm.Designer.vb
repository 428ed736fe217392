<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaskListForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    'dispose method of win forms
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist nur mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaskListForm))
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Me.colIsActive = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.panelTaskGrid = New DevExpress.XtraEditors.PanelControl()
        Me.gridTaskList = New DevExpress.XtraGrid.GridControl()
        Me.viewTaskList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colState = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gridToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.panelTaskGridFunctions = New DevExpress.XtraEditors.PanelControl()
        Me.cmdRefresh = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdEditTask = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdCopyTask = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdDeleteTask = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdAddTask = New DevExpress.XtraEditors.SimpleButton()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.menuMain = New DevExpress.XtraBars.Bar()
        Me.menuFile = New DevExpress.XtraBars.BarSubItem()
        Me.menuExit = New DevExpress.XtraBars.BarButtonItem()
        Me.menuExtra = New DevExpress.XtraBars.BarSubItem()
        Me.menuSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.menuImport = New DevExpress.XtraBars.BarButtonItem()
        Me.menuExport = New DevExpress.XtraBars.BarButtonItem()
        Me.menuHelp = New DevExpress.XtraBars.BarSubItem()
        Me.menuHandbuch = New DevExpress.XtraBars.BarButtonItem()
        Me.menuInfo = New DevExpress.XtraBars.BarButtonItem()
        Me.menuStatusInfo = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarLinkContainerItem1 = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        CType(Me.panelTaskGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTaskGrid.SuspendLayout()
        CType(Me.gridTaskList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewTaskList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panelTaskGridFunctions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTaskGridFunctions.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colIsActive
        '
        resources.ApplyResources(Me.colIsActive, "colIsActive")
        Me.colIsActive.FieldName = "IsActive"
        Me.colIsActive.MaxWidth = 50
        Me.colIsActive.MinWidth = 50
        Me.colIsActive.Name = "colIsActive"
        '
        'panelTaskGrid
        '
        Me.panelTaskGrid.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panelTaskGrid.Controls.Add(Me.gridTaskList)
        resources.ApplyResources(Me.panelTaskGrid, "panelTaskGrid")
        Me.panelTaskGrid.Name = "panelTaskGrid"
        '
        'gridTaskList
        '
        resources.ApplyResources(Me.gridTaskList, "gridTaskList")
        Me.gridTaskList.MainView = Me.viewTaskList
        Me.gridTaskList.Name = "gridTaskList"
        Me.gridTaskList.ToolTipController = Me.gridToolTipController
        Me.gridTaskList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewTaskList})
        '
        'viewTaskList
        '
        Me.viewTaskList.Appearance.FocusedRow.BackColor = CType(resources.GetObject("viewTaskList.Appearance.FocusedRow.BackColor"), System.Drawing.Color)
        Me.viewTaskList.Appearance.FocusedRow.ForeColor = CType(resources.GetObject("viewTaskList.Appearance.FocusedRow.ForeColor"), System.Drawing.Color)
        Me.viewTaskList.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewTaskList.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewTaskList.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIsActive, Me.colName, Me.colDescription, Me.colState})
        Me.viewTaskList.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        StyleFormatCondition1.Appearance.ForeColor = CType(resources.GetObject("resource.ForeColor"), System.Drawing.Color)
        StyleFormatCondition1.Appearance.Options.UseForeColor = True
        StyleFormatCondition1.ApplyToRow = True
        StyleFormatCondition1.Column = Me.colIsActive
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = False
        Me.viewTaskList.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1})
        Me.viewTaskList.GridControl = Me.gridTaskList
        Me.viewTaskList.Name = "viewTaskList"
        Me.viewTaskList.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewTaskList.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewTaskList.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewTaskList.OptionsCustomization.AllowColumnMoving = False
        Me.viewTaskList.OptionsCustomization.AllowFilter = False
        Me.viewTaskList.OptionsCustomization.AllowGroup = False
        Me.viewTaskList.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewTaskList.OptionsCustomization.AllowRowSizing = True
        Me.viewTaskList.OptionsMenu.EnableColumnMenu = False
        Me.viewTaskList.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewTaskList.OptionsSelection.EnableAppearanceHideSelection = False
        Me.viewTaskList.OptionsView.ShowGroupPanel = False
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        Me.colName.FieldName = "Name"
        Me.colName.MinWidth = 200
        Me.colName.Name = "colName"
        Me.colName.OptionsColumn.AllowEdit = False
        '
        'colDescription
        '
        resources.ApplyResources(Me.colDescription, "colDescription")
        Me.colDescription.FieldName = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.OptionsColumn.AllowEdit = False
        '
        'colState
        '
        resources.ApplyResources(Me.colState, "colState")
        Me.colState.FieldName = "StateImage"
        Me.colState.MaxWidth = 50
        Me.colState.MinWidth = 50
        Me.colState.Name = "colState"
        Me.colState.OptionsColumn.AllowEdit = False
        '
        'panelTaskGridFunctions
        '
        Me.panelTaskGridFunctions.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panelTaskGridFunctions.Controls.Add(Me.cmdRefresh)
        Me.panelTaskGridFunctions.Controls.Add(Me.cmdEditTask)
        Me.panelTaskGridFunctions.Controls.Add(Me.cmdCopyTask)
        Me.panelTaskGridFunctions.Controls.Add(Me.cmdDeleteTask)
        Me.panelTaskGridFunctions.Controls.Add(Me.cmdAddTask)
        resources.ApplyResources(Me.panelTaskGridFunctions, "panelTaskGridFunctions")
        Me.panelTaskGridFunctions.Name = "panelTaskGridFunctions"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Appearance.Options.UseTextOptions = True
        Me.cmdRefresh.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cmdRefresh.ImageOptions.Image = My.Resources.Resources.Refresh_16x16
        resources.ApplyResources(Me.cmdRefresh, "cmdRefresh")
        Me.cmdRefresh.Name = "cmdRefresh"
        '
        'cmdEditTask
        '
        Me.cmdEditTask.Appearance.Options.UseTextOptions = True
        Me.cmdEditTask.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cmdEditTask.ImageOptions.Image = My.Resources.Resources.Edit_16x16
        resources.ApplyResources(Me.cmdEditTask, "cmdEditTask")
        Me.cmdEditTask.Name = "cmdEditTask"
        '
        'cmdCopyTask
        '
        Me.cmdCopyTask.Appearance.Options.UseTextOptions = True
        Me.cmdCopyTask.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cmdCopyTask.ImageOptions.Image = My.Resources.Resources.Copy_16x16
        resources.ApplyResources(Me.cmdCopyTask, "cmdCopyTask")
        Me.cmdCopyTask.Name = "cmdCopyTask"
        '
        'cmdDeleteTask
        '
        Me.cmdDeleteTask.Appearance.Options.UseTextOptions = True
        Me.cmdDeleteTask.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cmdDeleteTask.ImageOptions.Image = My.Resources.Resources.Delete_16x16
        resources.ApplyResources(Me.cmdDeleteTask, "cmdDeleteTask")
        Me.cmdDeleteTask.Name = "cmdDeleteTask"
        '
        'cmdAddTask
        '
        Me.cmdAddTask.Appearance.Options.UseTextOptions = True
        Me.cmdAddTask.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cmdAddTask.ImageOptions.Image = My.Resources.Resources.Add_16x16
        resources.ApplyResources(Me.cmdAddTask, "cmdAddTask")
        Me.cmdAddTask.Name = "cmdAddTask"
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.menuMain})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.menuFile, Me.menuExtra, Me.menuHelp, Me.menuInfo, Me.menuExit, Me.menuImport, Me.menuExport, Me.menuSettings, Me.BarSubItem1, Me.BarStaticItem1, Me.BarLinkContainerItem1, Me.BarButtonItem1, Me.BarButtonItem2, Me.menuHandbuch, Me.BarStaticItem2, Me.menuStatusInfo})
        Me.BarManager1.MainMenu = Me.menuMain
        Me.BarManager1.MaxItemId = 16
        '
        'menuMain
        '
        Me.menuMain.BarName = "Mainmenu"
        Me.menuMain.DockCol = 0
        Me.menuMain.DockRow = 0
        Me.menuMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.menuMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.menuFile), New DevExpress.XtraBars.LinkPersistInfo(Me.menuExtra), New DevExpress.XtraBars.LinkPersistInfo(Me.menuHelp), New DevExpress.XtraBars.LinkPersistInfo(Me.menuStatusInfo)})
        Me.menuMain.OptionsBar.AllowQuickCustomization = False
        Me.menuMain.OptionsBar.DisableCustomization = True
        Me.menuMain.OptionsBar.DrawDragBorder = False
        Me.menuMain.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.menuMain, "menuMain")
        '
        'menuFile
        '
        resources.ApplyResources(Me.menuFile, "menuFile")
        Me.menuFile.Id = 0
        Me.menuFile.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.menuExit)})
        Me.menuFile.Name = "menuFile"
        '
        'menuExit
        '
        resources.ApplyResources(Me.menuExit, "menuExit")
        Me.menuExit.Id = 4
        Me.menuExit.ImageOptions.Image = My.Resources.Resources.Exit_16x16
        Me.menuExit.Name = "menuExit"
        '
        'menuExtra
        '
        resources.ApplyResources(Me.menuExtra, "menuExtra")
        Me.menuExtra.Id = 1
        Me.menuExtra.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.menuSettings), New DevExpress.XtraBars.LinkPersistInfo(Me.menuImport, True), New DevExpress.XtraBars.LinkPersistInfo(Me.menuExport)})
        Me.menuExtra.Name = "menuExtra"
        '
        'menuSettings
        '
        resources.ApplyResources(Me.menuSettings, "menuSettings")
        Me.menuSettings.Id = 7
        Me.menuSettings.ImageOptions.Image = My.Resources.Resources.Settings_16x16
        Me.menuSettings.Name = "menuSettings"
        '
        'menuImport
        '
        resources.ApplyResources(Me.menuImport, "menuImport")
        Me.menuImport.Id = 5
        Me.menuImport.ImageOptions.Image = My.Resources.Resources.Import_16x16
        Me.menuImport.Name = "menuImport"
        '
        'menuExport
        '
        resources.ApplyResources(Me.menuExport, "menuExport")
        Me.menuExport.Id = 6
        Me.menuExport.ImageOptions.Image = My.Resources.Resources.Export_16x16
        Me.menuExport.Name = "menuExport"
        '
        'menuHelp
        '
        resources.ApplyResources(Me.menuHelp, "menuHelp")
        Me.menuHelp.Id = 2
        Me.menuHelp.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.menuHandbuch, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.menuInfo, True)})
        Me.menuHelp.Name = "menuHelp"
        '
        'menuHandbuch
        '
        resources.ApplyResources(Me.menuHandbuch, "menuHandbuch")
        Me.menuHandbuch.Id = 13
        Me.menuHandbuch.ImageOptions.Image = My.Resources.Resources.Handbuch_16x16
        Me.menuHandbuch.Name = "menuHandbuch"
        '
        'menuInfo
        '
        resources.ApplyResources(Me.menuInfo, "menuInfo")
        Me.menuInfo.Id = 3
        Me.menuInfo.ImageOptions.Image = My.Resources.Resources.Info_16x16
        Me.menuInfo.Name = "menuInfo"
        '
        'menuStatusInfo
        '
        Me.menuStatusInfo.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        resources.ApplyResources(Me.menuStatusInfo, "menuStatusInfo")
        Me.menuStatusInfo.Id = 15
        Me.menuStatusInfo.ItemAppearance.Normal.Font = CType(resources.GetObject("menuStatusInfo.ItemAppearance.Normal.Font"), System.Drawing.Font)
        Me.menuStatusInfo.ItemAppearance.Normal.ForeColor = CType(resources.GetObject("menuStatusInfo.ItemAppearance.Normal.ForeColor"), System.Drawing.Color)
        Me.menuStatusInfo.ItemAppearance.Normal.Options.UseFont = True
        Me.menuStatusInfo.ItemAppearance.Normal.Options.UseForeColor = True
        Me.menuStatusInfo.Name = "menuStatusInfo"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        Me.barDockControlTop.Manager = Me.BarManager1
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        Me.barDockControlBottom.Manager = Me.BarManager1
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        Me.barDockControlLeft.Manager = Me.BarManager1
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        Me.barDockControlRight.Manager = Me.BarManager1
        '
        'BarSubItem1
        '
        resources.ApplyResources(Me.BarSubItem1, "BarSubItem1")
        Me.BarSubItem1.Id = 8
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'BarStaticItem1
        '
        resources.ApplyResources(Me.BarStaticItem1, "BarStaticItem1")
        Me.BarStaticItem1.Id = 9
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'BarLinkContainerItem1
        '
        resources.ApplyResources(Me.BarLinkContainerItem1, "BarLinkContainerItem1")
        Me.BarLinkContainerItem1.Id = 10
        Me.BarLinkContainerItem1.Name = "BarLinkContainerItem1"
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 11
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Id = 12
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarStaticItem2
        '
        resources.ApplyResources(Me.BarStaticItem2, "BarStaticItem2")
        Me.BarStaticItem2.Id = 14
        Me.BarStaticItem2.Name = "BarStaticItem2"
        '
        'TaskListForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panelTaskGrid)
        Me.Controls.Add(Me.panelTaskGridFunctions)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "TaskListForm"
        CType(Me.panelTaskGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTaskGrid.ResumeLayout(False)
        CType(Me.gridTaskList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewTaskList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panelTaskGridFunctions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTaskGridFunctions.ResumeLayout(False)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents panelTaskGrid As DevExpress.XtraEditors.PanelControl
    Friend WithEvents panelTaskGridFunctions As DevExpress.XtraEditors.PanelControl
    Friend WithEvents cmdEditTask As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdCopyTask As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdDeleteTask As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdAddTask As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gridTaskList As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewTaskList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colIsActive As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents menuMain As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents menuFile As DevExpress.XtraBars.BarSubItem
    Friend WithEvents menuExtra As DevExpress.XtraBars.BarSubItem
    Friend WithEvents menuHelp As DevExpress.XtraBars.BarSubItem
    Friend WithEvents menuInfo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents menuExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents menuImport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents menuExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents menuSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colState As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cmdRefresh As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gridToolTipController As DevExpress.Utils.ToolTipController
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarLinkContainerItem1 As DevExpress.XtraBars.BarLinkContainerItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents menuHandbuch As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents menuStatusInfo As DevExpress.XtraBars.BarStaticItem
End Class
