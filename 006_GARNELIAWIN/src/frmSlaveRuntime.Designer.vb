Partial Class frmSlaveRuntime
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSlaveRuntime))
        Me.panContainer = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SelectAllSlavesCheckBox = New DevExpress.XtraEditors.CheckEdit()
        Me.grdSlaves = New DevExpress.XtraGrid.GridControl()
        Me.viewSlaves = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.GridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colSelection = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.chkSlave = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colName = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.panChart = New System.Windows.Forms.Panel()
        Me.MultipleFloatBarControl = New GARNELIA.WIN.MultipleFloatBar()
        Me.SingleFloatBarControl1 = New GARNELIA.WIN.Modules.SlaveRuntime.SingleFloatBar.SingleFloatBarControl()
        Me.panSlavesStatus = New System.Windows.Forms.Panel()
        Me.RefreshProgressPanel = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.btnCancelCalcValues = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.SwPan1 = New Softwork.Controls.SWPan()
        Me.grpZoomOut = New DevExpress.XtraEditors.SimpleButton()
        Me.grpZoomIn = New DevExpress.XtraEditors.SimpleButton()
        Me.grpNext = New DevExpress.XtraEditors.SimpleButton()
        Me.grpPrevious = New DevExpress.XtraEditors.SimpleButton()
        Me.cmpnZoom = New Softwork.Controls.SWCmPn()
        Me.cmpnNextPrev = New Softwork.Controls.SWCmPn()
        Me.SelectionHeaderPanel = New System.Windows.Forms.Panel()
        Me.RefreshUserControl = New GARNELIA.WIN.RefreshUserControl()
        Me.AutoRefreshHandler = New GARNELIA.WIN.FormAutoRefreshHandler(Me.components)
        Me.TimePeriodLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ShiftSelectionLabel = New DevExpress.XtraEditors.LabelControl()
        Me.SeparatorControl2 = New DevExpress.XtraEditors.SeparatorControl()
        Me.ShiftSelectionComboBox = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.IntervalSelectionComboBox = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.SeparatorControl1 = New DevExpress.XtraEditors.SeparatorControl()
        Me.SwLbl2 = New Softwork.Controls.SWLbl()
        Me.IntervalStartTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.SwLbl1 = New Softwork.Controls.SWLbl()
        Me.IntervalEndDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.IntervalStartDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.IntervalEndTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.panContainer.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SelectAllSlavesCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSlaves, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewSlaves, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSlave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panChart.SuspendLayout()
        Me.panSlavesStatus.SuspendLayout()
        Me.SwPan1.SuspendLayout()
        Me.SelectionHeaderPanel.SuspendLayout()
        CType(Me.SeparatorControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShiftSelectionComboBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntervalSelectionComboBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntervalStartTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntervalEndDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntervalEndDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntervalStartDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntervalStartDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntervalEndTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panContainer
        '
        Me.panContainer.Controls.Add(Me.SplitContainer1)
        Me.panContainer.Controls.Add(Me.SelectionHeaderPanel)
        resources.ApplyResources(Me.panContainer, "panContainer")
        Me.panContainer.Name = "panContainer"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.Panel1.Controls.Add(Me.SelectAllSlavesCheckBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grdSlaves)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.panChart)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SwPan1)
        Me.SplitContainer1.TabStop = False
        '
        'SelectAllSlavesCheckBox
        '
        resources.ApplyResources(Me.SelectAllSlavesCheckBox, "SelectAllSlavesCheckBox")
        Me.SelectAllSlavesCheckBox.Name = "SelectAllSlavesCheckBox"
        Me.SelectAllSlavesCheckBox.Properties.AllowGrayed = True
        Me.SelectAllSlavesCheckBox.Properties.Caption = resources.GetString("SelectAllSlavesCheckBox.Properties.Caption")
        '
        'grdSlaves
        '
        resources.ApplyResources(Me.grdSlaves, "grdSlaves")
        Me.grdSlaves.MainView = Me.viewSlaves
        Me.grdSlaves.Name = "grdSlaves"
        Me.grdSlaves.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.chkSlave})
        Me.grdSlaves.TabStop = False
        Me.grdSlaves.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewSlaves})
        '
        'viewSlaves
        '
        Me.viewSlaves.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.viewSlaves.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.viewSlaves.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewSlaves.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewSlaves.Appearance.SelectedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.viewSlaves.Appearance.SelectedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.viewSlaves.Appearance.SelectedRow.Options.UseBackColor = True
        Me.viewSlaves.Appearance.SelectedRow.Options.UseForeColor = True
        Me.viewSlaves.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand1, Me.gridBand2})
        Me.viewSlaves.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.colSelection, Me.colName})
        Me.viewSlaves.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFullFocus
        Me.viewSlaves.GridControl = Me.grdSlaves
        Me.viewSlaves.Name = "viewSlaves"
        Me.viewSlaves.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewSlaves.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewSlaves.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewSlaves.OptionsBehavior.FocusLeaveOnTab = True
        Me.viewSlaves.OptionsCustomization.AllowColumnMoving = False
        Me.viewSlaves.OptionsCustomization.AllowFilter = False
        Me.viewSlaves.OptionsCustomization.AllowGroup = False
        Me.viewSlaves.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewSlaves.OptionsMenu.EnableColumnMenu = False
        Me.viewSlaves.OptionsMenu.EnableFooterMenu = False
        Me.viewSlaves.OptionsMenu.EnableGroupPanelMenu = False
        Me.viewSlaves.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewSlaves.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.viewSlaves.OptionsSelection.EnableAppearanceHideSelection = False
        Me.viewSlaves.OptionsView.ColumnAutoWidth = False
        Me.viewSlaves.OptionsView.ShowColumnHeaders = False
        Me.viewSlaves.OptionsView.ShowGroupPanel = False
        Me.viewSlaves.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewSlaves.OptionsView.ShowIndicator = False
        Me.viewSlaves.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Me.viewSlaves, "viewSlaves")
        '
        'GridBand1
        '
        Me.GridBand1.Columns.Add(Me.colSelection)
        resources.ApplyResources(Me.GridBand1, "GridBand1")
        Me.GridBand1.OptionsBand.AllowHotTrack = False
        Me.GridBand1.OptionsBand.AllowMove = False
        Me.GridBand1.OptionsBand.AllowPress = False
        Me.GridBand1.OptionsBand.AllowSize = False
        Me.GridBand1.OptionsBand.ShowInCustomizationForm = False
        Me.GridBand1.VisibleIndex = 0
        '
        'colSelection
        '
        resources.ApplyResources(Me.colSelection, "colSelection")
        Me.colSelection.ColumnEdit = Me.chkSlave
        Me.colSelection.FieldName = "Selected"
        Me.colSelection.Name = "colSelection"
        Me.colSelection.OptionsColumn.AllowMove = False
        Me.colSelection.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colSelection.OptionsColumn.ShowCaption = False
        '
        'chkSlave
        '
        resources.ApplyResources(Me.chkSlave, "chkSlave")
        Me.chkSlave.Name = "chkSlave"
        Me.chkSlave.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Gray
        '
        'gridBand2
        '
        resources.ApplyResources(Me.gridBand2, "gridBand2")
        Me.gridBand2.Columns.Add(Me.colName)
        Me.gridBand2.OptionsBand.AllowHotTrack = False
        Me.gridBand2.OptionsBand.AllowMove = False
        Me.gridBand2.OptionsBand.AllowPress = False
        Me.gridBand2.OptionsBand.AllowSize = False
        Me.gridBand2.OptionsBand.ShowInCustomizationForm = False
        Me.gridBand2.VisibleIndex = 1
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        Me.colName.FieldName = "SlaveName"
        Me.colName.Name = "colName"
        Me.colName.OptionsColumn.AllowEdit = False
        Me.colName.OptionsColumn.AllowMove = False
        Me.colName.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colName.OptionsColumn.ReadOnly = True
        '
        'panChart
        '
        Me.panChart.Controls.Add(Me.MultipleFloatBarControl)
        Me.panChart.Controls.Add(Me.SingleFloatBarControl1)
        Me.panChart.Controls.Add(Me.panSlavesStatus)
        resources.ApplyResources(Me.panChart, "panChart")
        Me.panChart.Name = "panChart"
        '
        'MultipleFloatBarControl
        '
        Me.MultipleFloatBarControl.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.MultipleFloatBarControl, "MultipleFloatBarControl")
        Me.MultipleFloatBarControl.Name = "MultipleFloatBarControl"
        Me.MultipleFloatBarControl.TabStop = False
        Me.MultipleFloatBarControl.Title = Nothing
        '
        'SingleFloatBarControl1
        '
        Me.SingleFloatBarControl1.Appearance.BackColor = System.Drawing.Color.White
        Me.SingleFloatBarControl1.Appearance.Options.UseBackColor = True
        Me.SingleFloatBarControl1.CreateCommentForStateHandler = Nothing
        Me.SingleFloatBarControl1.CreateNewCommentHandler = Nothing
        Me.SingleFloatBarControl1.DeleteCommentHandler = Nothing
        Me.SingleFloatBarControl1.DisplayMode = GARNELIA.WIN.Modules.SlaveRuntime.SingleFloatBarDisplayMode.State
        Me.SingleFloatBarControl1.EditCommentHandler = Nothing
        resources.ApplyResources(Me.SingleFloatBarControl1, "SingleFloatBarControl1")
        Me.SingleFloatBarControl1.Name = "SingleFloatBarControl1"
        Me.SingleFloatBarControl1.SelectTimeRangeHandler = Nothing
        Me.SingleFloatBarControl1.ShowOrderHandler = Nothing
        Me.SingleFloatBarControl1.ShowStatusHandler = Nothing
        '
        'panSlavesStatus
        '
        Me.panSlavesStatus.BackColor = System.Drawing.Color.White
        Me.panSlavesStatus.Controls.Add(Me.RefreshProgressPanel)
        Me.panSlavesStatus.Controls.Add(Me.btnCancelCalcValues)
        Me.panSlavesStatus.Controls.Add(Me.lblStatus)
        resources.ApplyResources(Me.panSlavesStatus, "panSlavesStatus")
        Me.panSlavesStatus.Name = "panSlavesStatus"
        '
        'RefreshProgressPanel
        '
        resources.ApplyResources(Me.RefreshProgressPanel, "RefreshProgressPanel")
        Me.RefreshProgressPanel.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RefreshProgressPanel.Appearance.ForeColor = System.Drawing.Color.SteelBlue
        Me.RefreshProgressPanel.Appearance.Options.UseBackColor = True
        Me.RefreshProgressPanel.Appearance.Options.UseForeColor = True
        Me.RefreshProgressPanel.BarAnimationElementThickness = 2
        Me.RefreshProgressPanel.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.RefreshProgressPanel.Name = "RefreshProgressPanel"
        Me.RefreshProgressPanel.RingAnimationDiameter = 100
        Me.RefreshProgressPanel.ShowCaption = False
        Me.RefreshProgressPanel.ShowDescription = False
        Me.RefreshProgressPanel.ShowToolTips = False
        Me.RefreshProgressPanel.TabStop = False
        Me.RefreshProgressPanel.WaitAnimationType = DevExpress.Utils.Animation.WaitingAnimatorType.Bar
        '
        'btnCancelCalcValues
        '
        resources.ApplyResources(Me.btnCancelCalcValues, "btnCancelCalcValues")
        Me.btnCancelCalcValues.Name = "btnCancelCalcValues"
        Me.btnCancelCalcValues.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.ForeColor = System.Drawing.Color.DarkGray
        Me.lblStatus.Name = "lblStatus"
        '
        'SwPan1
        '
        Me.SwPan1.BackColor = System.Drawing.Color.White
        Me.SwPan1.BottomVisible = False
        Me.SwPan1.Controls.Add(Me.grpZoomOut)
        Me.SwPan1.Controls.Add(Me.grpZoomIn)
        Me.SwPan1.Controls.Add(Me.grpNext)
        Me.SwPan1.Controls.Add(Me.grpPrevious)
        Me.SwPan1.Controls.Add(Me.cmpnZoom)
        Me.SwPan1.Controls.Add(Me.cmpnNextPrev)
        resources.ApplyResources(Me.SwPan1, "SwPan1")
        Me.SwPan1.LeftVisible = False
        Me.SwPan1.Name = "SwPan1"
        Me.SwPan1.RightVisible = False
        Me.SwPan1.TopVisible = False
        '
        'grpZoomOut
        '
        Me.grpZoomOut.ImageOptions.Image = My.Resources.Resources.zoomout26256
        Me.grpZoomOut.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.grpZoomOut, "grpZoomOut")
        Me.grpZoomOut.Name = "grpZoomOut"
        '
        'grpZoomIn
        '
        Me.grpZoomIn.ImageOptions.Image = My.Resources.Resources.zoomin26256
        Me.grpZoomIn.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.grpZoomIn, "grpZoomIn")
        Me.grpZoomIn.Name = "grpZoomIn"
        '
        'grpNext
        '
        Me.grpNext.ImageOptions.Image = My.Resources.Resources.next22xp
        Me.grpNext.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.grpNext, "grpNext")
        Me.grpNext.Name = "grpNext"
        '
        'grpPrevious
        '
        Me.grpPrevious.ImageOptions.Image = My.Resources.Resources.previous22xp
        Me.grpPrevious.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.grpPrevious, "grpPrevious")
        Me.grpPrevious.Name = "grpPrevious"
        '
        'cmpnZoom
        '
        Me.cmpnZoom.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpnZoom, "cmpnZoom")
        Me.cmpnZoom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnZoom.Name = "cmpnZoom"
        Me.cmpnZoom.RightOffset = 24
        Me.cmpnZoom.TabStop = False
        '
        'cmpnNextPrev
        '
        Me.cmpnNextPrev.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpnNextPrev, "cmpnNextPrev")
        Me.cmpnNextPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnNextPrev.Name = "cmpnNextPrev"
        Me.cmpnNextPrev.RightOffset = 24
        Me.cmpnNextPrev.TabStop = False
        '
        'SelectionHeaderPanel
        '
        Me.SelectionHeaderPanel.Controls.Add(Me.RefreshUserControl)
        Me.SelectionHeaderPanel.Controls.Add(Me.TimePeriodLabel)
        Me.SelectionHeaderPanel.Controls.Add(Me.ShiftSelectionLabel)
        Me.SelectionHeaderPanel.Controls.Add(Me.SeparatorControl2)
        Me.SelectionHeaderPanel.Controls.Add(Me.ShiftSelectionComboBox)
        Me.SelectionHeaderPanel.Controls.Add(Me.IntervalSelectionComboBox)
        Me.SelectionHeaderPanel.Controls.Add(Me.SeparatorControl1)
        Me.SelectionHeaderPanel.Controls.Add(Me.SwLbl2)
        Me.SelectionHeaderPanel.Controls.Add(Me.IntervalStartTimeEdit)
        Me.SelectionHeaderPanel.Controls.Add(Me.SwLbl1)
        Me.SelectionHeaderPanel.Controls.Add(Me.IntervalEndDateEdit)
        Me.SelectionHeaderPanel.Controls.Add(Me.IntervalStartDateEdit)
        Me.SelectionHeaderPanel.Controls.Add(Me.IntervalEndTimeEdit)
        resources.ApplyResources(Me.SelectionHeaderPanel, "SelectionHeaderPanel")
        Me.SelectionHeaderPanel.Name = "SelectionHeaderPanel"
        '
        'RefreshUserControl
        '
        Me.RefreshUserControl.AllowDropDown = True
        Me.RefreshUserControl.AutoRefreshEnabled = False
        Me.RefreshUserControl.AutoRefreshHandler = Me.AutoRefreshHandler
        Me.RefreshUserControl.AutoRefreshInterval = System.TimeSpan.Parse("00:02:00")
        Me.RefreshUserControl.AutoRefreshIntervalMax = System.TimeSpan.Parse("1.00:00:00")
        Me.RefreshUserControl.AutoRefreshIntervalMin = System.TimeSpan.Parse("00:00:30")
        resources.ApplyResources(Me.RefreshUserControl, "RefreshUserControl")
        Me.RefreshUserControl.Name = "RefreshUserControl"
        Me.RefreshUserControl.ToolTip = "Ansicht aktualisieren"
        '
        'AutoRefreshHandler
        '
        Me.AutoRefreshHandler.AutoRefreshAllowed = True
        Me.AutoRefreshHandler.AutoRefreshEnabled = False
        Me.AutoRefreshHandler.AutoRefreshInterval = System.TimeSpan.Parse("00:02:00")
        Me.AutoRefreshHandler.RefreshAction = Nothing
        '
        'TimePeriodLabel
        '
        resources.ApplyResources(Me.TimePeriodLabel, "TimePeriodLabel")
        Me.TimePeriodLabel.Name = "TimePeriodLabel"
        '
        'ShiftSelectionLabel
        '
        resources.ApplyResources(Me.ShiftSelectionLabel, "ShiftSelectionLabel")
        Me.ShiftSelectionLabel.Name = "ShiftSelectionLabel"
        '
        'SeparatorControl2
        '
        Me.SeparatorControl2.LineAlignment = DevExpress.XtraEditors.Alignment.Center
        Me.SeparatorControl2.LineColor = System.Drawing.Color.DarkGray
        Me.SeparatorControl2.LineOrientation = System.Windows.Forms.Orientation.Vertical
        Me.SeparatorControl2.LineThickness = 2
        resources.ApplyResources(Me.SeparatorControl2, "SeparatorControl2")
        Me.SeparatorControl2.Name = "SeparatorControl2"
        Me.SeparatorControl2.TabStop = False
        '
        'ShiftSelectionComboBox
        '
        resources.ApplyResources(Me.ShiftSelectionComboBox, "ShiftSelectionComboBox")
        Me.ShiftSelectionComboBox.Name = "ShiftSelectionComboBox"
        Me.ShiftSelectionComboBox.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ShiftSelectionComboBox.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ShiftSelectionComboBox.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'IntervalSelectionComboBox
        '
        resources.ApplyResources(Me.IntervalSelectionComboBox, "IntervalSelectionComboBox")
        Me.IntervalSelectionComboBox.Name = "IntervalSelectionComboBox"
        Me.IntervalSelectionComboBox.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalSelectionComboBox.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.IntervalSelectionComboBox.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'SeparatorControl1
        '
        Me.SeparatorControl1.LineAlignment = DevExpress.XtraEditors.Alignment.Center
        Me.SeparatorControl1.LineColor = System.Drawing.Color.DarkGray
        Me.SeparatorControl1.LineOrientation = System.Windows.Forms.Orientation.Vertical
        Me.SeparatorControl1.LineThickness = 2
        resources.ApplyResources(Me.SeparatorControl1, "SeparatorControl1")
        Me.SeparatorControl1.Name = "SeparatorControl1"
        Me.SeparatorControl1.TabStop = False
        '
        'SwLbl2
        '
        Me.SwLbl2.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.SwLbl2, "SwLbl2")
        Me.SwLbl2.Name = "SwLbl2"
        '
        'IntervalStartTimeEdit
        '
        resources.ApplyResources(Me.IntervalStartTimeEdit, "IntervalStartTimeEdit")
        Me.IntervalStartTimeEdit.Name = "IntervalStartTimeEdit"
        Me.IntervalStartTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalStartTimeEdit.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        '
        'SwLbl1
        '
        Me.SwLbl1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.SwLbl1, "SwLbl1")
        Me.SwLbl1.Name = "SwLbl1"
        '
        'IntervalEndDateEdit
        '
        resources.ApplyResources(Me.IntervalEndDateEdit, "IntervalEndDateEdit")
        Me.IntervalEndDateEdit.Name = "IntervalEndDateEdit"
        Me.IntervalEndDateEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.IntervalEndDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalEndDateEdit.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.IntervalEndDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalEndDateEdit.Properties.CalendarTimeProperties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.IntervalEndDateEdit.Properties.MaxValue = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.IntervalEndDateEdit.Properties.MinValue = New Date(1980, 1, 1, 0, 0, 0, 0)
        '
        'IntervalStartDateEdit
        '
        resources.ApplyResources(Me.IntervalStartDateEdit, "IntervalStartDateEdit")
        Me.IntervalStartDateEdit.Name = "IntervalStartDateEdit"
        Me.IntervalStartDateEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.IntervalStartDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalStartDateEdit.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.IntervalStartDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalStartDateEdit.Properties.CalendarTimeProperties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.IntervalStartDateEdit.Properties.MaxValue = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.IntervalStartDateEdit.Properties.MinValue = New Date(1980, 1, 1, 0, 0, 0, 0)
        '
        'IntervalEndTimeEdit
        '
        resources.ApplyResources(Me.IntervalEndTimeEdit, "IntervalEndTimeEdit")
        Me.IntervalEndTimeEdit.Name = "IntervalEndTimeEdit"
        Me.IntervalEndTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalEndTimeEdit.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        '
        'frmSlaveRuntime
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.panContainer)
        Me.Name = "frmSlaveRuntime"
        Me.ShowInTaskbar = False
        Me.panContainer.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.SelectAllSlavesCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSlaves, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewSlaves, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSlave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panChart.ResumeLayout(False)
        Me.panSlavesStatus.ResumeLayout(False)
        Me.panSlavesStatus.PerformLayout()
        Me.SwPan1.ResumeLayout(False)
        Me.SelectionHeaderPanel.ResumeLayout(False)
        Me.SelectionHeaderPanel.PerformLayout()
        CType(Me.SeparatorControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShiftSelectionComboBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntervalSelectionComboBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntervalStartTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntervalEndDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntervalEndDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntervalStartDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntervalStartDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntervalEndTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
