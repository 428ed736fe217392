<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductiveness
	Inherits System.Windows.Forms.Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductiveness))
		Me.splProductivenessDetail = New DevExpress.XtraEditors.SplitContainerControl()
		Me.panScrollContainer = New System.Windows.Forms.Panel()
		Me.panScrollBox = New System.Windows.Forms.Panel()
		Me.VScrollBar = New System.Windows.Forms.VScrollBar()
		Me.HScrollBar = New System.Windows.Forms.HScrollBar()
		Me.panContentTop = New System.Windows.Forms.Panel()
		Me.panBackgroundImage = New System.Windows.Forms.PictureBox()
		Me.panContentBottom = New System.Windows.Forms.Panel()
		Me.panTotalProductivtiy = New GARNELIA.WIN.TotalProductivePanel()
		Me.mnuContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuContextAdd = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuContextConfig = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuContextRemove = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuContextChooseBackground = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuContextDeleteBackground = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuContextReset = New System.Windows.Forms.ToolStripMenuItem()
		Me.lblEnd = New Softwork.Controls.SWLbl()
		Me.lblStart = New Softwork.Controls.SWLbl()
		Me.picClose = New System.Windows.Forms.PictureBox()
		Me.picGARNELIALogo = New System.Windows.Forms.PictureBox()
		Me.IntervalStartDateEdit = New DevExpress.XtraEditors.DateEdit()
		Me.IntervalEndDateEdit = New DevExpress.XtraEditors.DateEdit()
		Me.ChartTypeBarRadioButton = New System.Windows.Forms.RadioButton()
		Me.ChartTypePieRadioButton = New System.Windows.Forms.RadioButton()
		Me.ChartTypeRadioButtonGroupPanel = New System.Windows.Forms.Panel()
		Me.TimePeriodLabel = New DevExpress.XtraEditors.LabelControl()
		Me.SeparatorControl2 = New DevExpress.XtraEditors.SeparatorControl()
		Me.SeparatorControl1 = New DevExpress.XtraEditors.SeparatorControl()
		Me.SeparatorControl3 = New DevExpress.XtraEditors.SeparatorControl()
		Me.SeparatorControl4 = New DevExpress.XtraEditors.SeparatorControl()
		Me.ShiftSelectionLabel = New DevExpress.XtraEditors.LabelControl()
		Me.ShowValuesInPercentCheckBox = New DevExpress.XtraEditors.CheckEdit()
		Me.IgnoreNotEvaluatedCheckBox = New DevExpress.XtraEditors.CheckEdit()
		Me.CalculateOrderProductivityCheckBox = New DevExpress.XtraEditors.CheckEdit()
		Me.CalculateProductiveStatesCheckBox = New DevExpress.XtraEditors.CheckEdit()
		Me.IntervalStartTimeEdit = New DevExpress.XtraEditors.TimeEdit()
		Me.IntervalEndTimeEdit = New DevExpress.XtraEditors.TimeEdit()
		Me.IntervalSelectionComboBox = New DevExpress.XtraEditors.ComboBoxEdit()
		Me.ShiftSelectionComboBox = New DevExpress.XtraEditors.ComboBoxEdit()
		Me.ProductivenessCalculationProgressPanel = New GARNELIA.WIN.CalculationProgressPanel()
		Me.RefreshUserControl = New GARNELIA.WIN.RefreshUserControl()
		Me.AutoRefreshHandler = New GARNELIA.WIN.FormAutoRefreshHandler(Me.components)
		CType(Me.splProductivenessDetail, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.splProductivenessDetail.SuspendLayout()
		Me.panScrollContainer.SuspendLayout()
		Me.panContentTop.SuspendLayout()
		CType(Me.panBackgroundImage, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panContentBottom.SuspendLayout()
		Me.mnuContext.SuspendLayout()
		CType(Me.picClose, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picGARNELIALogo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IntervalStartDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IntervalStartDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IntervalEndDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IntervalEndDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ChartTypeRadioButtonGroupPanel.SuspendLayout()
		CType(Me.SeparatorControl2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SeparatorControl3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SeparatorControl4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ShowValuesInPercentCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IgnoreNotEvaluatedCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CalculateOrderProductivityCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CalculateProductiveStatesCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IntervalStartTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IntervalEndTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IntervalSelectionComboBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ShiftSelectionComboBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'splProductivenessDetail
		'
		resources.ApplyResources(Me.splProductivenessDetail, "splProductivenessDetail")
		Me.splProductivenessDetail.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
		Me.splProductivenessDetail.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
		Me.splProductivenessDetail.Horizontal = False
		Me.splProductivenessDetail.Name = "splProductivenessDetail"
		'
		'splProductivenessDetail.Panel1
		'
		Me.splProductivenessDetail.Panel1.Controls.Add(Me.panScrollContainer)
		Me.splProductivenessDetail.Panel1.MinSize = 80
		'
		'splProductivenessDetail.Panel2
		'
		Me.splProductivenessDetail.Panel2.Controls.Add(Me.panContentBottom)
		Me.splProductivenessDetail.SplitterPosition = 208
		'
		'panScrollContainer
		'
		Me.panScrollContainer.BackColor = System.Drawing.Color.White
		Me.panScrollContainer.Controls.Add(Me.panScrollBox)
		Me.panScrollContainer.Controls.Add(Me.VScrollBar)
		Me.panScrollContainer.Controls.Add(Me.HScrollBar)
		Me.panScrollContainer.Controls.Add(Me.panContentTop)
		resources.ApplyResources(Me.panScrollContainer, "panScrollContainer")
		Me.panScrollContainer.Name = "panScrollContainer"
		'
		'panScrollBox
		'
		resources.ApplyResources(Me.panScrollBox, "panScrollBox")
		Me.panScrollBox.Name = "panScrollBox"
		'
		'VScrollBar
		'
		resources.ApplyResources(Me.VScrollBar, "VScrollBar")
		Me.VScrollBar.Name = "VScrollBar"
		'
		'HScrollBar
		'
		resources.ApplyResources(Me.HScrollBar, "HScrollBar")
		Me.HScrollBar.Name = "HScrollBar"
		'
		'panContentTop
		'
		resources.ApplyResources(Me.panContentTop, "panContentTop")
		Me.panContentTop.Controls.Add(Me.panBackgroundImage)
		Me.panContentTop.Name = "panContentTop"
		'
		'panBackgroundImage
		'
		resources.ApplyResources(Me.panBackgroundImage, "panBackgroundImage")
		Me.panBackgroundImage.Name = "panBackgroundImage"
		Me.panBackgroundImage.TabStop = False
		'
		'panContentBottom
		'
		resources.ApplyResources(Me.panContentBottom, "panContentBottom")
		Me.panContentBottom.BackColor = System.Drawing.Color.White
		Me.panContentBottom.Controls.Add(Me.panTotalProductivtiy)
		Me.panContentBottom.Name = "panContentBottom"
		'
		'panTotalProductivtiy
		'
		Me.panTotalProductivtiy.AllowDragMoving = True
		Me.panTotalProductivtiy.AllowZooming = True
		Me.panTotalProductivtiy.BackColor = System.Drawing.Color.White
		Me.panTotalProductivtiy.ChartType = GARNELIA.WIN.ProductivenessFormChartType.None
		resources.ApplyResources(Me.panTotalProductivtiy, "panTotalProductivtiy")
		Me.panTotalProductivtiy.IgnoreNotEvaluated = False
		Me.panTotalProductivtiy.IsTotalProductivityChart = False
		Me.panTotalProductivtiy.Name = "panTotalProductivtiy"
		Me.panTotalProductivtiy.PositionCalculated = False
		Me.panTotalProductivtiy.ShowPercentage = False
		Me.panTotalProductivtiy.ShowProductivity = False
		Me.panTotalProductivtiy.SlaveName = "Gesamtproduktivität"
		Me.panTotalProductivtiy.TabStop = False
		Me.panTotalProductivtiy.Zoomed = True
		'
		'mnuContext
		'
		Me.mnuContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContextAdd, Me.mnuContextConfig, Me.mnuContextRemove, Me.ToolStripMenuItem1, Me.mnuContextChooseBackground, Me.mnuContextDeleteBackground, Me.ToolStripMenuItem4, Me.mnuContextReset})
		Me.mnuContext.Name = "ContextMenuStrip1"
		resources.ApplyResources(Me.mnuContext, "mnuContext")
		'
		'mnuContextAdd
		'
		Me.mnuContextAdd.Name = "mnuContextAdd"
		resources.ApplyResources(Me.mnuContextAdd, "mnuContextAdd")
		'
		'mnuContextConfig
		'
		Me.mnuContextConfig.Name = "mnuContextConfig"
		resources.ApplyResources(Me.mnuContextConfig, "mnuContextConfig")
		'
		'mnuContextRemove
		'
		Me.mnuContextRemove.Name = "mnuContextRemove"
		resources.ApplyResources(Me.mnuContextRemove, "mnuContextRemove")
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
		'
		'mnuContextChooseBackground
		'
		Me.mnuContextChooseBackground.Name = "mnuContextChooseBackground"
		resources.ApplyResources(Me.mnuContextChooseBackground, "mnuContextChooseBackground")
		'
		'mnuContextDeleteBackground
		'
		Me.mnuContextDeleteBackground.Name = "mnuContextDeleteBackground"
		resources.ApplyResources(Me.mnuContextDeleteBackground, "mnuContextDeleteBackground")
		'
		'ToolStripMenuItem4
		'
		Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
		resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
		'
		'mnuContextReset
		'
		Me.mnuContextReset.Name = "mnuContextReset"
		resources.ApplyResources(Me.mnuContextReset, "mnuContextReset")
		'
		'lblEnd
		'
		Me.lblEnd.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.lblEnd, "lblEnd")
		Me.lblEnd.Name = "lblEnd"
		'
		'lblStart
		'
		Me.lblStart.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.lblStart, "lblStart")
		Me.lblStart.Name = "lblStart"
		'
		'picClose
		'
		resources.ApplyResources(Me.picClose, "picClose")
		Me.picClose.Image = My.Resources.Resources.Exit22
		Me.picClose.Name = "picClose"
		Me.picClose.TabStop = False
		'
		'picGARNELIALogo
		'
		resources.ApplyResources(Me.picGARNELIALogo, "picGARNELIALogo")
		Me.picGARNELIALogo.Image = My.Resources.Resources.GARNELIA_LOGO_FULLSCREEN
		Me.picGARNELIALogo.Name = "picGARNELIALogo"
		Me.picGARNELIALogo.TabStop = False
		'
		'IntervalStartDateEdit
		'
		resources.ApplyResources(Me.IntervalStartDateEdit, "IntervalStartDateEdit")
		Me.IntervalStartDateEdit.Name = "IntervalStartDateEdit"
		Me.IntervalStartDateEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
		Me.IntervalStartDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalStartDateEdit.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		Me.IntervalStartDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalStartDateEdit.Properties.CalendarTimeProperties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		Me.IntervalStartDateEdit.Properties.MaxValue = New Date(2100, 12, 31, 0, 0, 0, 0)
		Me.IntervalStartDateEdit.Properties.MinValue = New Date(1980, 1, 1, 0, 0, 0, 0)
		'
		'IntervalEndDateEdit
		'
		resources.ApplyResources(Me.IntervalEndDateEdit, "IntervalEndDateEdit")
		Me.IntervalEndDateEdit.Name = "IntervalEndDateEdit"
		Me.IntervalEndDateEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
		Me.IntervalEndDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalEndDateEdit.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		Me.IntervalEndDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalEndDateEdit.Properties.CalendarTimeProperties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		Me.IntervalEndDateEdit.Properties.MaxValue = New Date(2100, 12, 31, 0, 0, 0, 0)
		Me.IntervalEndDateEdit.Properties.MinValue = New Date(1980, 1, 1, 0, 0, 0, 0)
		'
		'ChartTypeBarRadioButton
		'
		resources.ApplyResources(Me.ChartTypeBarRadioButton, "ChartTypeBarRadioButton")
		Me.ChartTypeBarRadioButton.Checked = True
		Me.ChartTypeBarRadioButton.Name = "ChartTypeBarRadioButton"
		Me.ChartTypeBarRadioButton.TabStop = True
		Me.ChartTypeBarRadioButton.UseVisualStyleBackColor = True
		'
		'ChartTypePieRadioButton
		'
		resources.ApplyResources(Me.ChartTypePieRadioButton, "ChartTypePieRadioButton")
		Me.ChartTypePieRadioButton.Name = "ChartTypePieRadioButton"
		Me.ChartTypePieRadioButton.UseVisualStyleBackColor = True
		'
		'ChartTypeRadioButtonGroupPanel
		'
		Me.ChartTypeRadioButtonGroupPanel.Controls.Add(Me.ChartTypeBarRadioButton)
		Me.ChartTypeRadioButtonGroupPanel.Controls.Add(Me.ChartTypePieRadioButton)
		resources.ApplyResources(Me.ChartTypeRadioButtonGroupPanel, "ChartTypeRadioButtonGroupPanel")
		Me.ChartTypeRadioButtonGroupPanel.Name = "ChartTypeRadioButtonGroupPanel"
		'
		'TimePeriodLabel
		'
		resources.ApplyResources(Me.TimePeriodLabel, "TimePeriodLabel")
		Me.TimePeriodLabel.Name = "TimePeriodLabel"
		'
		'SeparatorControl2
		'
		Me.SeparatorControl2.LineAlignment = DevExpress.XtraEditors.Alignment.Far
		Me.SeparatorControl2.LineColor = System.Drawing.Color.DarkGray
		Me.SeparatorControl2.LineOrientation = System.Windows.Forms.Orientation.Vertical
		Me.SeparatorControl2.LineThickness = 2
		resources.ApplyResources(Me.SeparatorControl2, "SeparatorControl2")
		Me.SeparatorControl2.Name = "SeparatorControl2"
		Me.SeparatorControl2.TabStop = False
		'
		'SeparatorControl1
		'
		Me.SeparatorControl1.LineAlignment = DevExpress.XtraEditors.Alignment.Far
		Me.SeparatorControl1.LineColor = System.Drawing.Color.DarkGray
		Me.SeparatorControl1.LineOrientation = System.Windows.Forms.Orientation.Vertical
		Me.SeparatorControl1.LineThickness = 2
		resources.ApplyResources(Me.SeparatorControl1, "SeparatorControl1")
		Me.SeparatorControl1.Name = "SeparatorControl1"
		Me.SeparatorControl1.TabStop = False
		'
		'SeparatorControl3
		'
		Me.SeparatorControl3.LineAlignment = DevExpress.XtraEditors.Alignment.Far
		Me.SeparatorControl3.LineColor = System.Drawing.Color.DarkGray
		Me.SeparatorControl3.LineOrientation = System.Windows.Forms.Orientation.Vertical
		Me.SeparatorControl3.LineThickness = 2
		resources.ApplyResources(Me.SeparatorControl3, "SeparatorControl3")
		Me.SeparatorControl3.Name = "SeparatorControl3"
		Me.SeparatorControl3.TabStop = False
		'
		'SeparatorControl4
		'
		Me.SeparatorControl4.LineAlignment = DevExpress.XtraEditors.Alignment.Far
		Me.SeparatorControl4.LineColor = System.Drawing.Color.DarkGray
		Me.SeparatorControl4.LineOrientation = System.Windows.Forms.Orientation.Vertical
		Me.SeparatorControl4.LineThickness = 2
		resources.ApplyResources(Me.SeparatorControl4, "SeparatorControl4")
		Me.SeparatorControl4.Name = "SeparatorControl4"
		Me.SeparatorControl4.TabStop = False
		'
		'ShiftSelectionLabel
		'
		resources.ApplyResources(Me.ShiftSelectionLabel, "ShiftSelectionLabel")
		Me.ShiftSelectionLabel.Name = "ShiftSelectionLabel"
		'
		'ShowValuesInPercentCheckBox
		'
		resources.ApplyResources(Me.ShowValuesInPercentCheckBox, "ShowValuesInPercentCheckBox")
		Me.ShowValuesInPercentCheckBox.Name = "ShowValuesInPercentCheckBox"
		Me.ShowValuesInPercentCheckBox.Properties.AutoWidth = True
		Me.ShowValuesInPercentCheckBox.Properties.Caption = resources.GetString("ShowValuesInPercentCheckBox.Properties.Caption")
		Me.ShowValuesInPercentCheckBox.Properties.FullFocusRect = True
		' 
		'IgnoreNotEvaluatedCheckBox
		' 
		resources.ApplyResources(Me.IgnoreNotEvaluatedCheckBox, "IgnoreNotEvaluatedCheckBox")
		Me.IgnoreNotEvaluatedCheckBox.Name = "IgnoreNotEvaluatedCheckBox"
		Me.IgnoreNotEvaluatedCheckBox.Properties.AutoWidth = True
		Me.IgnoreNotEvaluatedCheckBox.Properties.Caption = resources.GetString("IgnoreNotEvaluatedCheckBox.Properties.Caption")
		Me.IgnoreNotEvaluatedCheckBox.Properties.FullFocusRect = True
		' 
		'CalculateOrderProductivityCheckBox
		' 
		resources.ApplyResources(Me.CalculateOrderProductivityCheckBox, "CalculateOrderProductivityCheckBox")
		Me.CalculateOrderProductivityCheckBox.Name = "CalculateOrderProductivityCheckBox"
		Me.CalculateOrderProductivityCheckBox.Properties.AutoWidth = True
		Me.CalculateOrderProductivityCheckBox.Properties.Caption = resources.GetString("CalculateOrderProductivityCheckBox.Properties.Caption")
		Me.CalculateOrderProductivityCheckBox.Properties.FullFocusRect = True
		' 
		'CalculateProductiveStatesCheckBox
		' 
		resources.ApplyResources(Me.CalculateProductiveStatesCheckBox, "CalculateProductiveStatesCheckBox")
		Me.CalculateProductiveStatesCheckBox.Name = "CalculateProductiveStatesCheckBox"
		Me.CalculateProductiveStatesCheckBox.Properties.AutoWidth = True
		Me.CalculateProductiveStatesCheckBox.Properties.Caption = resources.GetString("CalculateProductiveStatesCheckBox.Properties.Caption")
		Me.CalculateProductiveStatesCheckBox.Properties.FullFocusRect = True
		'
		'IntervalStartTimeEdit
		'
		resources.ApplyResources(Me.IntervalStartTimeEdit, "IntervalStartTimeEdit")
		Me.IntervalStartTimeEdit.Name = "IntervalStartTimeEdit"
		Me.IntervalStartTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalStartTimeEdit.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		'
		'IntervalEndTimeEdit
		'
		resources.ApplyResources(Me.IntervalEndTimeEdit, "IntervalEndTimeEdit")
		Me.IntervalEndTimeEdit.Name = "IntervalEndTimeEdit"
		Me.IntervalEndTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalEndTimeEdit.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		'
		'IntervalSelectionComboBox
		'
		resources.ApplyResources(Me.IntervalSelectionComboBox, "IntervalSelectionComboBox")
		Me.IntervalSelectionComboBox.Name = "IntervalSelectionComboBox"
		Me.IntervalSelectionComboBox.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("IntervalSelectionComboBox.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		Me.IntervalSelectionComboBox.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
		'
		'ShiftSelectionComboBox
		'
		resources.ApplyResources(Me.ShiftSelectionComboBox, "ShiftSelectionComboBox")
		Me.ShiftSelectionComboBox.Name = "ShiftSelectionComboBox"
		Me.ShiftSelectionComboBox.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ShiftSelectionComboBox.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		Me.ShiftSelectionComboBox.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
		'
		'ProductivenessCalculationProgressPanel
		'
		resources.ApplyResources(Me.ProductivenessCalculationProgressPanel, "ProductivenessCalculationProgressPanel")
		Me.ProductivenessCalculationProgressPanel.Name = "ProductivenessCalculationProgressPanel"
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
		'frmProductiveness
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		resources.ApplyResources(Me, "$this")
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.ProductivenessCalculationProgressPanel)
		Me.Controls.Add(Me.ShiftSelectionComboBox)
		Me.Controls.Add(Me.IntervalSelectionComboBox)
		Me.Controls.Add(Me.IntervalEndTimeEdit)
		Me.Controls.Add(Me.IntervalStartTimeEdit)
		Me.Controls.Add(Me.CalculateProductiveStatesCheckBox)
		Me.Controls.Add(Me.CalculateOrderProductivityCheckBox)
		Me.Controls.Add(Me.IgnoreNotEvaluatedCheckBox)
		Me.Controls.Add(Me.ShowValuesInPercentCheckBox)
		Me.Controls.Add(Me.RefreshUserControl)
		Me.Controls.Add(Me.ShiftSelectionLabel)
		Me.Controls.Add(Me.SeparatorControl4)
		Me.Controls.Add(Me.SeparatorControl3)
		Me.Controls.Add(Me.SeparatorControl1)
		Me.Controls.Add(Me.SeparatorControl2)
		Me.Controls.Add(Me.TimePeriodLabel)
		Me.Controls.Add(Me.ChartTypeRadioButtonGroupPanel)
		Me.Controls.Add(Me.IntervalEndDateEdit)
		Me.Controls.Add(Me.IntervalStartDateEdit)
		Me.Controls.Add(Me.picGARNELIALogo)
		Me.Controls.Add(Me.splProductivenessDetail)
		Me.Controls.Add(Me.picClose)
		Me.Controls.Add(Me.lblStart)
		Me.Controls.Add(Me.lblEnd)
		Me.KeyPreview = True
		Me.Name = "frmProductiveness"
		Me.ShowInTaskbar = False
		CType(Me.splProductivenessDetail, System.ComponentModel.ISupportInitialize).EndInit()
		Me.splProductivenessDetail.ResumeLayout(False)
		Me.panScrollContainer.ResumeLayout(False)
		Me.panContentTop.ResumeLayout(False)
		CType(Me.panBackgroundImage, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panContentBottom.ResumeLayout(False)
		Me.mnuContext.ResumeLayout(False)
		CType(Me.picClose, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picGARNELIALogo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IntervalStartDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IntervalStartDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IntervalEndDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IntervalEndDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ChartTypeRadioButtonGroupPanel.ResumeLayout(False)
		Me.ChartTypeRadioButtonGroupPanel.PerformLayout()
		CType(Me.SeparatorControl2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SeparatorControl3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SeparatorControl4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ShowValuesInPercentCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IgnoreNotEvaluatedCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CalculateOrderProductivityCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CalculateProductiveStatesCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IntervalStartTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IntervalEndTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IntervalSelectionComboBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ShiftSelectionComboBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents mnuContext As ContextMenuStrip
	Friend WithEvents mnuContextAdd As ToolStripMenuItem
	Friend WithEvents mnuContextConfig As ToolStripMenuItem
	Friend WithEvents mnuContextRemove As ToolStripMenuItem
	Friend WithEvents mnuContextReset As ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
	Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
	Friend WithEvents mnuContextChooseBackground As ToolStripMenuItem
	Friend WithEvents mnuContextDeleteBackground As ToolStripMenuItem
	Friend WithEvents lblStart As Softwork.Controls.SWLbl
	Friend WithEvents lblEnd As Softwork.Controls.SWLbl
	Friend WithEvents picClose As PictureBox
	Friend WithEvents picGARNELIALogo As PictureBox
	Friend WithEvents splProductivenessDetail As DevExpress.XtraEditors.SplitContainerControl
	Friend WithEvents panScrollContainer As Panel
	Friend WithEvents panScrollBox As Panel
	Friend WithEvents VScrollBar As System.Windows.Forms.VScrollBar
	Friend WithEvents HScrollBar As System.Windows.Forms.HScrollBar
	Friend WithEvents panContentTop As Panel
	Friend WithEvents panBackgroundImage As PictureBox
	Friend WithEvents panContentBottom As Panel
	Friend WithEvents panTotalProductivtiy As TotalProductivePanel
	Friend WithEvents IntervalStartDateEdit As DevExpress.XtraEditors.DateEdit
	Friend WithEvents IntervalEndDateEdit As DevExpress.XtraEditors.DateEdit
	Friend WithEvents ChartTypeBarRadioButton As System.Windows.Forms.RadioButton
	Friend WithEvents ChartTypePieRadioButton As System.Windows.Forms.RadioButton
	Friend WithEvents ChartTypeRadioButtonGroupPanel As System.Windows.Forms.Panel
	Friend WithEvents TimePeriodLabel As DevExpress.XtraEditors.LabelControl
	Friend WithEvents SeparatorControl2 As DevExpress.XtraEditors.SeparatorControl
	Friend WithEvents SeparatorControl1 As DevExpress.XtraEditors.SeparatorControl
	Friend WithEvents SeparatorControl3 As DevExpress.XtraEditors.SeparatorControl
	Friend WithEvents SeparatorControl4 As DevExpress.XtraEditors.SeparatorControl
	Friend WithEvents ShiftSelectionLabel As DevExpress.XtraEditors.LabelControl
	Friend WithEvents RefreshUserControl As GARNELIA.WIN.RefreshUserControl
	Friend WithEvents AutoRefreshHandler As GARNELIA.WIN.FormAutoRefreshHandler
	Friend WithEvents ShowValuesInPercentCheckBox As DevExpress.XtraEditors.CheckEdit
	Friend WithEvents IgnoreNotEvaluatedCheckBox As DevExpress.XtraEditors.CheckEdit
	Friend WithEvents CalculateOrderProductivityCheckBox As DevExpress.XtraEditors.CheckEdit
	Friend WithEvents CalculateProductiveStatesCheckBox As DevExpress.XtraEditors.CheckEdit
	Friend WithEvents IntervalStartTimeEdit As DevExpress.XtraEditors.TimeEdit
	Friend WithEvents IntervalEndTimeEdit As DevExpress.XtraEditors.TimeEdit
	Friend WithEvents IntervalSelectionComboBox As DevExpress.XtraEditors.ComboBoxEdit
	Friend WithEvents ShiftSelectionComboBox As DevExpress.XtraEditors.ComboBoxEdit
	Friend WithEvents ProductivenessCalculationProgressPanel As CalculationProgressPanel
End Class
