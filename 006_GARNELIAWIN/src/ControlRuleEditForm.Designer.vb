Partial Class ControlRuleEditForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlRuleEditForm))
        Me.page6Properties = New System.Windows.Forms.Panel()
        Me.p6BtnSolidRuleEdit = New DevExpress.XtraEditors.DropDownButton()
        Me.mnuSolidDropDown = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.mnuDeleteSolidExpression = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuDeleteBlinkExpression = New DevExpress.XtraBars.BarButtonItem()
        Me.p6BtnBlinkRuleEdit = New DevExpress.XtraEditors.DropDownButton()
        Me.mnuBlinkDropDown = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.p4TitleImage = New System.Windows.Forms.PictureBox()
        Me.p6PicBlinkRule = New System.Windows.Forms.PictureBox()
        Me.p6PicSolidRule = New System.Windows.Forms.PictureBox()
        Me.p6SwitchTiersImage = New System.Windows.Forms.PictureBox()
        Me.p6BtnSlaveControlEdit = New DevExpress.XtraEditors.SimpleButton()
        Me.p6ChkRuleEnabled = New DevExpress.XtraEditors.CheckEdit()
        Me.p6OptPreferBlink = New DevExpress.XtraEditors.CheckEdit()
        Me.p6OptPreferSolid = New DevExpress.XtraEditors.CheckEdit()
        Me.p6LblConflictTitle = New System.Windows.Forms.Label()
        Me.p6TxtBlinkRule = New DevExpress.XtraEditors.TextEdit()
        Me.p6LblBlinkRuleTitle = New System.Windows.Forms.Label()
        Me.p6TxtSolidRule = New DevExpress.XtraEditors.TextEdit()
        Me.p6LblSolidRuleTitle = New System.Windows.Forms.Label()
        Me.p6TxtSwitchTiers = New DevExpress.XtraEditors.TextEdit()
        Me.p6LblSlaveControlTitle = New System.Windows.Forms.Label()
        Me.p6Description = New System.Windows.Forms.Label()
        Me.p6TxtName = New DevExpress.XtraEditors.TextEdit()
        Me.p6LblName = New System.Windows.Forms.Label()
        Me.page5SlaveControlTiers = New System.Windows.Forms.Panel()
        Me.p5GrdSlaveControlTiers = New DevExpress.XtraGrid.GridControl()
        Me.p5ViewSlaveControlTiers = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.p5ColSlaveName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.p5ColTier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.p5PanSignalType = New System.Windows.Forms.Panel()
        Me.p5ChkSignalTypeBlink = New DevExpress.XtraEditors.CheckEdit()
        Me.p5ChkSignalTypeSolid = New DevExpress.XtraEditors.CheckEdit()
        Me.p5LblSignalTypeTitle = New System.Windows.Forms.Label()
        Me.p5Title = New System.Windows.Forms.Label()
        Me.p5RuleSimulator = New GARNELIA.WIN.RuleSimulator()
        Me.p5BtnDeleteSlave = New DevExpress.XtraEditors.SimpleButton()
        Me.p5BtnEditSlave = New DevExpress.XtraEditors.SimpleButton()
        Me.p5BtnAddSlave = New DevExpress.XtraEditors.SimpleButton()
        Me.p5Description = New System.Windows.Forms.Label()
        Me.EntityServerModeSource1 = New DevExpress.Data.Linq.EntityServerModeSource()
        Me.page3Input = New System.Windows.Forms.Panel()
        Me.p3RuleSimulator = New GARNELIA.WIN.RuleSimulator()
        Me.p3Title = New System.Windows.Forms.Label()
        Me.p3DelayDescription = New System.Windows.Forms.Label()
        Me.p3DelayUnit = New System.Windows.Forms.Label()
        Me.p3DelayValue = New DevExpress.XtraEditors.SpinEdit()
        Me.p3DelayText = New System.Windows.Forms.Label()
        Me.p3DelayTitle = New System.Windows.Forms.Label()
        Me.p3BtnDeleteSlave = New DevExpress.XtraEditors.SimpleButton()
        Me.p3BtnEditSlave = New DevExpress.XtraEditors.SimpleButton()
        Me.p3BtnAddSlave = New DevExpress.XtraEditors.SimpleButton()
        Me.p3GrdInputSignals = New DevExpress.XtraGrid.GridControl()
        Me.p3ViewInputSignals = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.p3ColSlaveName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.p3ColTier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.p3ColState = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.p3Description = New System.Windows.Forms.Label()
        Me.page2Operator = New System.Windows.Forms.Panel()
        Me.p2RuleSimulator = New GARNELIA.WIN.RuleSimulator()
        Me.p2Title = New System.Windows.Forms.Label()
        Me.p2GrdRuleType = New DevExpress.XtraGrid.GridControl()
        Me.p2ViewRuleType = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.p2ColDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.p2ColLogic = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.p2Description = New System.Windows.Forms.Label()
        Me.page1Intro = New System.Windows.Forms.Panel()
        Me.p1RuleSimulator = New GARNELIA.WIN.RuleSimulator()
        Me.p1Text = New System.Windows.Forms.Label()
        Me.p1Description = New System.Windows.Forms.Label()
        Me.p1Title = New System.Windows.Forms.Label()
        Me.page7Result = New System.Windows.Forms.Panel()
        Me.p7LblAdvancedDescription = New System.Windows.Forms.Label()
        Me.p7LblDescription = New System.Windows.Forms.Label()
        Me.p7ChkAdvancedOptions = New DevExpress.XtraEditors.CheckEdit()
        Me.p7TxtNameValue = New DevExpress.XtraEditors.TextEdit()
        Me.p7LblNameCaption = New System.Windows.Forms.Label()
        Me.p7LblTitle = New System.Windows.Forms.Label()
        Me.page4RuleCode = New System.Windows.Forms.Panel()
        Me.p4RuleSimulator = New GARNELIA.WIN.RuleSimulator()
        Me.p4LblCodeTitle = New System.Windows.Forms.Label()
        Me.p4SelectSlave = New DevExpress.XtraEditors.SimpleButton()
        Me.p4Description = New System.Windows.Forms.Label()
        Me.p4Title = New System.Windows.Forms.Label()
        Me.p4CheckCode = New DevExpress.XtraEditors.SimpleButton()
        Me.p4FunctionParenthesis = New DevExpress.XtraEditors.SimpleButton()
        Me.p4FunctionNot = New DevExpress.XtraEditors.SimpleButton()
        Me.p4FunctionOr = New DevExpress.XtraEditors.SimpleButton()
        Me.p4FunctionAnd = New DevExpress.XtraEditors.SimpleButton()
        Me.p4TxtRule = New DevExpress.XtraEditors.MemoEdit()
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.cmpnClose = New Softwork.Controls.SWCmPn()
        Me.grpClose = New System.Windows.Forms.Button()
        Me.cmpnNext = New Softwork.Controls.SWCmPn()
        Me.grpNext = New System.Windows.Forms.Button()
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.page6Properties.SuspendLayout()
        CType(Me.mnuSolidDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuBlinkDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p4TitleImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6PicBlinkRule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6PicSolidRule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6SwitchTiersImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6ChkRuleEnabled.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6OptPreferBlink.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6OptPreferSolid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6TxtBlinkRule.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6TxtSolidRule.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6TxtSwitchTiers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6TxtName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.page5SlaveControlTiers.SuspendLayout()
        CType(Me.p5GrdSlaveControlTiers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p5ViewSlaveControlTiers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.p5PanSignalType.SuspendLayout()
        CType(Me.p5ChkSignalTypeBlink.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p5ChkSignalTypeSolid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntityServerModeSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.page3Input.SuspendLayout()
        CType(Me.p3DelayValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p3GrdInputSignals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p3ViewInputSignals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.page2Operator.SuspendLayout()
        CType(Me.p2GrdRuleType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p2ViewRuleType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.page1Intro.SuspendLayout()
        Me.page7Result.SuspendLayout()
        CType(Me.p7ChkAdvancedOptions.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p7TxtNameValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.page4RuleCode.SuspendLayout()
        CType(Me.p4TxtRule.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBottom.SuspendLayout()
        Me.cmpnClose.SuspendLayout()
        Me.cmpnNext.SuspendLayout()
        Me.SuspendLayout()
        '
        'page6Properties
        '
        Me.page6Properties.Controls.Add(Me.p6BtnSolidRuleEdit)
        Me.page6Properties.Controls.Add(Me.p6BtnBlinkRuleEdit)
        Me.page6Properties.Controls.Add(Me.p4TitleImage)
        Me.page6Properties.Controls.Add(Me.p6PicBlinkRule)
        Me.page6Properties.Controls.Add(Me.p6PicSolidRule)
        Me.page6Properties.Controls.Add(Me.p6SwitchTiersImage)
        Me.page6Properties.Controls.Add(Me.p6BtnSlaveControlEdit)
        Me.page6Properties.Controls.Add(Me.p6ChkRuleEnabled)
        Me.page6Properties.Controls.Add(Me.p6OptPreferBlink)
        Me.page6Properties.Controls.Add(Me.p6OptPreferSolid)
        Me.page6Properties.Controls.Add(Me.p6LblConflictTitle)
        Me.page6Properties.Controls.Add(Me.p6TxtBlinkRule)
        Me.page6Properties.Controls.Add(Me.p6LblBlinkRuleTitle)
        Me.page6Properties.Controls.Add(Me.p6TxtSolidRule)
        Me.page6Properties.Controls.Add(Me.p6LblSolidRuleTitle)
        Me.page6Properties.Controls.Add(Me.p6TxtSwitchTiers)
        Me.page6Properties.Controls.Add(Me.p6LblSlaveControlTitle)
        Me.page6Properties.Controls.Add(Me.p6Description)
        Me.page6Properties.Controls.Add(Me.p6TxtName)
        Me.page6Properties.Controls.Add(Me.p6LblName)
        resources.ApplyResources(Me.page6Properties, "page6Properties")
        Me.page6Properties.Name = "page6Properties"
        '
        'p6BtnSolidRuleEdit
        '
        Me.p6BtnSolidRuleEdit.Appearance.Options.UseTextOptions = True
        Me.p6BtnSolidRuleEdit.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.p6BtnSolidRuleEdit.DropDownControl = Me.mnuSolidDropDown
        Me.p6BtnSolidRuleEdit.ImageOptions.Image = My.Resources.Resources.Pencil16x16
        resources.ApplyResources(Me.p6BtnSolidRuleEdit, "p6BtnSolidRuleEdit")
        Me.p6BtnSolidRuleEdit.Name = "p6BtnSolidRuleEdit"
        '
        'mnuSolidDropDown
        '
        Me.mnuSolidDropDown.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuDeleteSolidExpression)})
        Me.mnuSolidDropDown.Manager = Me.BarManager1
        Me.mnuSolidDropDown.Name = "mnuSolidDropDown"
        '
        'mnuDeleteSolidExpression
        '
        resources.ApplyResources(Me.mnuDeleteSolidExpression, "mnuDeleteSolidExpression")
        Me.mnuDeleteSolidExpression.Id = 0
        Me.mnuDeleteSolidExpression.ImageOptions.Image = My.Resources.Resources.Delete16x16
        Me.mnuDeleteSolidExpression.Name = "mnuDeleteSolidExpression"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.mnuDeleteSolidExpression, Me.BarCheckItem1, Me.BarButtonItem2, Me.mnuDeleteBlinkExpression})
        Me.BarManager1.MaxItemId = 4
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
        'BarCheckItem1
        '
        resources.ApplyResources(Me.BarCheckItem1, "BarCheckItem1")
        Me.BarCheckItem1.Id = 1
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Id = 2
        Me.BarButtonItem2.ImageOptions.Image = My.Resources.Resources.Delete16x16
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'mnuDeleteBlinkExpression
        '
        resources.ApplyResources(Me.mnuDeleteBlinkExpression, "mnuDeleteBlinkExpression")
        Me.mnuDeleteBlinkExpression.Id = 3
        Me.mnuDeleteBlinkExpression.ImageOptions.Image = My.Resources.Resources.Delete16x16
        Me.mnuDeleteBlinkExpression.Name = "mnuDeleteBlinkExpression"
        '
        'p6BtnBlinkRuleEdit
        '
        Me.p6BtnBlinkRuleEdit.Appearance.Options.UseTextOptions = True
        Me.p6BtnBlinkRuleEdit.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.p6BtnBlinkRuleEdit.DropDownControl = Me.mnuBlinkDropDown
        Me.p6BtnBlinkRuleEdit.ImageOptions.Image = My.Resources.Resources.Pencil16x16
        resources.ApplyResources(Me.p6BtnBlinkRuleEdit, "p6BtnBlinkRuleEdit")
        Me.p6BtnBlinkRuleEdit.Name = "p6BtnBlinkRuleEdit"
        '
        'mnuBlinkDropDown
        '
        Me.mnuBlinkDropDown.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuDeleteBlinkExpression)})
        Me.mnuBlinkDropDown.Manager = Me.BarManager1
        Me.mnuBlinkDropDown.Name = "mnuBlinkDropDown"
        '
        'p4TitleImage
        '
        Me.p4TitleImage.Image = My.Resources.Resources.Gear
        resources.ApplyResources(Me.p4TitleImage, "p4TitleImage")
        Me.p4TitleImage.Name = "p4TitleImage"
        Me.p4TitleImage.TabStop = False
        '
        'p6PicBlinkRule
        '
        Me.p6PicBlinkRule.Image = My.Resources.Resources.LAMP_GREEN_ON_18x17
        resources.ApplyResources(Me.p6PicBlinkRule, "p6PicBlinkRule")
        Me.p6PicBlinkRule.Name = "p6PicBlinkRule"
        Me.p6PicBlinkRule.TabStop = False
        '
        'p6PicSolidRule
        '
        Me.p6PicSolidRule.Image = My.Resources.Resources.LAMP_GREEN_ON_18x17
        resources.ApplyResources(Me.p6PicSolidRule, "p6PicSolidRule")
        Me.p6PicSolidRule.Name = "p6PicSolidRule"
        Me.p6PicSolidRule.TabStop = False
        '
        'p6SwitchTiersImage
        '
        Me.p6SwitchTiersImage.Image = My.Resources.Resources.SWITCH_BUTTON_ON
        resources.ApplyResources(Me.p6SwitchTiersImage, "p6SwitchTiersImage")
        Me.p6SwitchTiersImage.Name = "p6SwitchTiersImage"
        Me.p6SwitchTiersImage.TabStop = False
        '
        'p6BtnSlaveControlEdit
        '
        Me.p6BtnSlaveControlEdit.Appearance.Options.UseTextOptions = True
        Me.p6BtnSlaveControlEdit.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.p6BtnSlaveControlEdit.ImageOptions.Image = My.Resources.Resources.Pencil16x16
        resources.ApplyResources(Me.p6BtnSlaveControlEdit, "p6BtnSlaveControlEdit")
        Me.p6BtnSlaveControlEdit.Name = "p6BtnSlaveControlEdit"
        '
        'p6ChkRuleEnabled
        '
        resources.ApplyResources(Me.p6ChkRuleEnabled, "p6ChkRuleEnabled")
        Me.p6ChkRuleEnabled.Name = "p6ChkRuleEnabled"
        Me.p6ChkRuleEnabled.Properties.AutoWidth = True
        Me.p6ChkRuleEnabled.Properties.Caption = resources.GetString("p6ChkRuleEnabled.Properties.Caption")
        '
        'p6OptPreferBlink
        '
        resources.ApplyResources(Me.p6OptPreferBlink, "p6OptPreferBlink")
        Me.p6OptPreferBlink.Name = "p6OptPreferBlink"
        Me.p6OptPreferBlink.Properties.AutoWidth = True
        Me.p6OptPreferBlink.Properties.Caption = resources.GetString("p6OptPreferBlink.Properties.Caption")
        Me.p6OptPreferBlink.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.p6OptPreferBlink.Properties.RadioGroupIndex = 1
        Me.p6OptPreferBlink.TabStop = False
        '
        'p6OptPreferSolid
        '
        resources.ApplyResources(Me.p6OptPreferSolid, "p6OptPreferSolid")
        Me.p6OptPreferSolid.Name = "p6OptPreferSolid"
        Me.p6OptPreferSolid.Properties.AutoWidth = True
        Me.p6OptPreferSolid.Properties.Caption = resources.GetString("p6OptPreferSolid.Properties.Caption")
        Me.p6OptPreferSolid.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.p6OptPreferSolid.Properties.RadioGroupIndex = 1
        '
        'p6LblConflictTitle
        '
        resources.ApplyResources(Me.p6LblConflictTitle, "p6LblConflictTitle")
        Me.p6LblConflictTitle.Name = "p6LblConflictTitle"
        '
        'p6TxtBlinkRule
        '
        resources.ApplyResources(Me.p6TxtBlinkRule, "p6TxtBlinkRule")
        Me.p6TxtBlinkRule.Name = "p6TxtBlinkRule"
        Me.p6TxtBlinkRule.Properties.ReadOnly = True
        '
        'p6LblBlinkRuleTitle
        '
        resources.ApplyResources(Me.p6LblBlinkRuleTitle, "p6LblBlinkRuleTitle")
        Me.p6LblBlinkRuleTitle.Name = "p6LblBlinkRuleTitle"
        '
        'p6TxtSolidRule
        '
        resources.ApplyResources(Me.p6TxtSolidRule, "p6TxtSolidRule")
        Me.p6TxtSolidRule.Name = "p6TxtSolidRule"
        Me.p6TxtSolidRule.Properties.ReadOnly = True
        '
        'p6LblSolidRuleTitle
        '
        resources.ApplyResources(Me.p6LblSolidRuleTitle, "p6LblSolidRuleTitle")
        Me.p6LblSolidRuleTitle.Name = "p6LblSolidRuleTitle"
        '
        'p6TxtSwitchTiers
        '
        resources.ApplyResources(Me.p6TxtSwitchTiers, "p6TxtSwitchTiers")
        Me.p6TxtSwitchTiers.Name = "p6TxtSwitchTiers"
        Me.p6TxtSwitchTiers.Properties.ReadOnly = True
        '
        'p6LblSlaveControlTitle
        '
        resources.ApplyResources(Me.p6LblSlaveControlTitle, "p6LblSlaveControlTitle")
        Me.p6LblSlaveControlTitle.Name = "p6LblSlaveControlTitle"
        '
        'p6Description
        '
        resources.ApplyResources(Me.p6Description, "p6Description")
        Me.p6Description.Name = "p6Description"
        '
        'p6TxtName
        '
        resources.ApplyResources(Me.p6TxtName, "p6TxtName")
        Me.p6TxtName.Name = "p6TxtName"
        '
        'p6LblName
        '
        resources.ApplyResources(Me.p6LblName, "p6LblName")
        Me.p6LblName.Name = "p6LblName"
        '
        'page5SlaveControlTiers
        '
        Me.page5SlaveControlTiers.Controls.Add(Me.p5GrdSlaveControlTiers)
        Me.page5SlaveControlTiers.Controls.Add(Me.p5PanSignalType)
        Me.page5SlaveControlTiers.Controls.Add(Me.p5Title)
        Me.page5SlaveControlTiers.Controls.Add(Me.p5RuleSimulator)
        Me.page5SlaveControlTiers.Controls.Add(Me.p5BtnDeleteSlave)
        Me.page5SlaveControlTiers.Controls.Add(Me.p5BtnEditSlave)
        Me.page5SlaveControlTiers.Controls.Add(Me.p5BtnAddSlave)
        Me.page5SlaveControlTiers.Controls.Add(Me.p5Description)
        resources.ApplyResources(Me.page5SlaveControlTiers, "page5SlaveControlTiers")
        Me.page5SlaveControlTiers.Name = "page5SlaveControlTiers"
        '
        'p5GrdSlaveControlTiers
        '
        resources.ApplyResources(Me.p5GrdSlaveControlTiers, "p5GrdSlaveControlTiers")
        Me.p5GrdSlaveControlTiers.MainView = Me.p5ViewSlaveControlTiers
        Me.p5GrdSlaveControlTiers.Name = "p5GrdSlaveControlTiers"
        Me.p5GrdSlaveControlTiers.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.p5ViewSlaveControlTiers})
        '
        'p5ViewSlaveControlTiers
        '
        Me.p5ViewSlaveControlTiers.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.p5ViewSlaveControlTiers.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.p5ViewSlaveControlTiers.Appearance.FocusedRow.Options.UseBackColor = True
        Me.p5ViewSlaveControlTiers.Appearance.FocusedRow.Options.UseForeColor = True
        Me.p5ViewSlaveControlTiers.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.p5ColSlaveName, Me.p5ColTier})
        Me.p5ViewSlaveControlTiers.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.p5ViewSlaveControlTiers.GridControl = Me.p5GrdSlaveControlTiers
        Me.p5ViewSlaveControlTiers.Name = "p5ViewSlaveControlTiers"
        Me.p5ViewSlaveControlTiers.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.p5ViewSlaveControlTiers.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.p5ViewSlaveControlTiers.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.p5ViewSlaveControlTiers.OptionsBehavior.Editable = False
        Me.p5ViewSlaveControlTiers.OptionsBehavior.ReadOnly = True
        Me.p5ViewSlaveControlTiers.OptionsCustomization.AllowFilter = False
        Me.p5ViewSlaveControlTiers.OptionsCustomization.AllowGroup = False
        Me.p5ViewSlaveControlTiers.OptionsCustomization.AllowQuickHideColumns = False
        Me.p5ViewSlaveControlTiers.OptionsCustomization.AllowSort = False
        Me.p5ViewSlaveControlTiers.OptionsMenu.EnableColumnMenu = False
        Me.p5ViewSlaveControlTiers.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.p5ViewSlaveControlTiers.OptionsSelection.EnableAppearanceHideSelection = False
        Me.p5ViewSlaveControlTiers.OptionsView.ColumnAutoWidth = False
        Me.p5ViewSlaveControlTiers.OptionsView.ShowGroupPanel = False
        Me.p5ViewSlaveControlTiers.OptionsView.ShowIndicator = False
        '
        'p5ColSlaveName
        '
        resources.ApplyResources(Me.p5ColSlaveName, "p5ColSlaveName")
        Me.p5ColSlaveName.FieldName = "SlaveName"
        Me.p5ColSlaveName.Name = "p5ColSlaveName"
        Me.p5ColSlaveName.OptionsColumn.AllowEdit = False
        '
        'p5ColTier
        '
        resources.ApplyResources(Me.p5ColTier, "p5ColTier")
        Me.p5ColTier.FieldName = "TierNumber"
        Me.p5ColTier.Name = "p5ColTier"
        Me.p5ColTier.OptionsColumn.AllowEdit = False
        '
        'p5PanSignalType
        '
        Me.p5PanSignalType.Controls.Add(Me.p5ChkSignalTypeBlink)
        Me.p5PanSignalType.Controls.Add(Me.p5ChkSignalTypeSolid)
        Me.p5PanSignalType.Controls.Add(Me.p5LblSignalTypeTitle)
        resources.ApplyResources(Me.p5PanSignalType, "p5PanSignalType")
        Me.p5PanSignalType.Name = "p5PanSignalType"
        '
        'p5ChkSignalTypeBlink
        '
        resources.ApplyResources(Me.p5ChkSignalTypeBlink, "p5ChkSignalTypeBlink")
        Me.p5ChkSignalTypeBlink.Name = "p5ChkSignalTypeBlink"
        Me.p5ChkSignalTypeBlink.Properties.AutoWidth = True
        Me.p5ChkSignalTypeBlink.Properties.Caption = resources.GetString("p5ChkSignalTypeBlink.Properties.Caption")
        Me.p5ChkSignalTypeBlink.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.p5ChkSignalTypeBlink.Properties.RadioGroupIndex = 2
        Me.p5ChkSignalTypeBlink.TabStop = False
        '
        'p5ChkSignalTypeSolid
        '
        resources.ApplyResources(Me.p5ChkSignalTypeSolid, "p5ChkSignalTypeSolid")
        Me.p5ChkSignalTypeSolid.Name = "p5ChkSignalTypeSolid"
        Me.p5ChkSignalTypeSolid.Properties.AutoWidth = True
        Me.p5ChkSignalTypeSolid.Properties.Caption = resources.GetString("p5ChkSignalTypeSolid.Properties.Caption")
        Me.p5ChkSignalTypeSolid.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.p5ChkSignalTypeSolid.Properties.RadioGroupIndex = 2
        '
        'p5LblSignalTypeTitle
        '
        resources.ApplyResources(Me.p5LblSignalTypeTitle, "p5LblSignalTypeTitle")
        Me.p5LblSignalTypeTitle.Name = "p5LblSignalTypeTitle"
        '
        'p5Title
        '
        resources.ApplyResources(Me.p5Title, "p5Title")
        Me.p5Title.Name = "p5Title"
        '
        'p5RuleSimulator
        '
        resources.ApplyResources(Me.p5RuleSimulator, "p5RuleSimulator")
        Me.p5RuleSimulator.BackColor = System.Drawing.Color.White
        Me.p5RuleSimulator.MarkerPosition = GARNELIA.WIN.RuleSimulator.MarkerPositionEnum.Output
        Me.p5RuleSimulator.Name = "p5RuleSimulator"
        Me.p5RuleSimulator.ShowTitle = True
        Me.p5RuleSimulator.SimulatedOperator = GARNELIA.WIN.RuleOperatorTypeEnum.Inverter
        Me.p5RuleSimulator.TabStop = False
        '
        'p5BtnDeleteSlave
        '
        Me.p5BtnDeleteSlave.Appearance.Options.UseTextOptions = True
        Me.p5BtnDeleteSlave.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.p5BtnDeleteSlave.ImageOptions.Image = My.Resources.Resources.Delete16x16
        resources.ApplyResources(Me.p5BtnDeleteSlave, "p5BtnDeleteSlave")
        Me.p5BtnDeleteSlave.Name = "p5BtnDeleteSlave"
        '
        'p5BtnEditSlave
        '
        Me.p5BtnEditSlave.Appearance.Options.UseTextOptions = True
        Me.p5BtnEditSlave.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.p5BtnEditSlave.ImageOptions.Image = My.Resources.Resources.Pencil16x16
        resources.ApplyResources(Me.p5BtnEditSlave, "p5BtnEditSlave")
        Me.p5BtnEditSlave.Name = "p5BtnEditSlave"
        '
        'p5BtnAddSlave
        '
        Me.p5BtnAddSlave.Appearance.Options.UseTextOptions = True
        Me.p5BtnAddSlave.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.p5BtnAddSlave.ImageOptions.Image = My.Resources.Resources.Plus16x16
        resources.ApplyResources(Me.p5BtnAddSlave, "p5BtnAddSlave")
        Me.p5BtnAddSlave.Name = "p5BtnAddSlave"
        '
        'p5Description
        '
        resources.ApplyResources(Me.p5Description, "p5Description")
        Me.p5Description.Name = "p5Description"
        '
        'page3Input
        '
        Me.page3Input.Controls.Add(Me.p3RuleSimulator)
        Me.page3Input.Controls.Add(Me.p3Title)
        Me.page3Input.Controls.Add(Me.p3DelayDescription)
        Me.page3Input.Controls.Add(Me.p3DelayUnit)
        Me.page3Input.Controls.Add(Me.p3DelayValue)
        Me.page3Input.Controls.Add(Me.p3DelayText)
        Me.page3Input.Controls.Add(Me.p3DelayTitle)
        Me.page3Input.Controls.Add(Me.p3BtnDeleteSlave)
        Me.page3Input.Controls.Add(Me.p3BtnEditSlave)
        Me.page3Input.Controls.Add(Me.p3BtnAddSlave)
        Me.page3Input.Controls.Add(Me.p3GrdInputSignals)
        Me.page3Input.Controls.Add(Me.p3Description)
        resources.ApplyResources(Me.page3Input, "page3Input")
        Me.page3Input.Name = "page3Input"
        '
        'p3RuleSimulator
        '
        resources.ApplyResources(Me.p3RuleSimulator, "p3RuleSimulator")
        Me.p3RuleSimulator.BackColor = System.Drawing.Color.White
        Me.p3RuleSimulator.MarkerPosition = GARNELIA.WIN.RuleSimulator.MarkerPositionEnum.Input
        Me.p3RuleSimulator.Name = "p3RuleSimulator"
        Me.p3RuleSimulator.ShowTitle = True
        Me.p3RuleSimulator.SimulatedOperator = GARNELIA.WIN.RuleOperatorTypeEnum.Inverter
        Me.p3RuleSimulator.TabStop = False
        '
        'p3Title
        '
        resources.ApplyResources(Me.p3Title, "p3Title")
        Me.p3Title.Name = "p3Title"
        '
        'p3DelayDescription
        '
        resources.ApplyResources(Me.p3DelayDescription, "p3DelayDescription")
        Me.p3DelayDescription.Name = "p3DelayDescription"
        '
        'p3DelayUnit
        '
        resources.ApplyResources(Me.p3DelayUnit, "p3DelayUnit")
        Me.p3DelayUnit.Name = "p3DelayUnit"
        '
        'p3DelayValue
        '
        resources.ApplyResources(Me.p3DelayValue, "p3DelayValue")
        Me.p3DelayValue.Name = "p3DelayValue"
        Me.p3DelayValue.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.p3DelayValue.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("p3DelayValue.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.p3DelayValue.Properties.IsFloatValue = False
        Me.p3DelayValue.Properties.Mask.EditMask = resources.GetString("p3DelayValue.Properties.Mask.EditMask")
        Me.p3DelayValue.Properties.MaxValue = New Decimal(New Integer() {604800, 0, 0, 0})
        '
        'p3DelayText
        '
        resources.ApplyResources(Me.p3DelayText, "p3DelayText")
        Me.p3DelayText.Name = "p3DelayText"
        '
        'p3DelayTitle
        '
        resources.ApplyResources(Me.p3DelayTitle, "p3DelayTitle")
        Me.p3DelayTitle.Name = "p3DelayTitle"
        '
        'p3BtnDeleteSlave
        '
        Me.p3BtnDeleteSlave.Appearance.Options.UseTextOptions = True
        Me.p3BtnDeleteSlave.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.p3BtnDeleteSlave.ImageOptions.Image = My.Resources.Resources.Delete16x16
        resources.ApplyResources(Me.p3BtnDeleteSlave, "p3BtnDeleteSlave")
        Me.p3BtnDeleteSlave.Name = "p3BtnDeleteSlave"
        '
        'p3BtnEditSlave
        '
        Me.p3BtnEditSlave.Appearance.Options.UseTextOptions = True
        Me.p3BtnEditSlave.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.p3BtnEditSlave.ImageOptions.Image = My.Resources.Resources.Pencil16x16
        resources.ApplyResources(Me.p3BtnEditSlave, "p3BtnEditSlave")
        Me.p3BtnEditSlave.Name = "p3BtnEditSlave"
        '
        'p3BtnAddSlave
        '
        Me.p3BtnAddSlave.Appearance.Options.UseTextOptions = True
        Me.p3BtnAddSlave.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.p3BtnAddSlave.ImageOptions.Image = My.Resources.Resources.Plus16x16
        resources.ApplyResources(Me.p3BtnAddSlave, "p3BtnAddSlave")
        Me.p3BtnAddSlave.Name = "p3BtnAddSlave"
        '
        'p3GrdInputSignals
        '
        resources.ApplyResources(Me.p3GrdInputSignals, "p3GrdInputSignals")
        Me.p3GrdInputSignals.MainView = Me.p3ViewInputSignals
        Me.p3GrdInputSignals.Name = "p3GrdInputSignals"
        Me.p3GrdInputSignals.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.p3ViewInputSignals})
        '
        'p3ViewInputSignals
        '
        Me.p3ViewInputSignals.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.p3ViewInputSignals.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.p3ViewInputSignals.Appearance.FocusedRow.Options.UseBackColor = True
        Me.p3ViewInputSignals.Appearance.FocusedRow.Options.UseForeColor = True
        Me.p3ViewInputSignals.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.p3ColSlaveName, Me.p3ColTier, Me.p3ColState})
        Me.p3ViewInputSignals.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.p3ViewInputSignals.GridControl = Me.p3GrdInputSignals
        Me.p3ViewInputSignals.Name = "p3ViewInputSignals"
        Me.p3ViewInputSignals.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.p3ViewInputSignals.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.p3ViewInputSignals.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.p3ViewInputSignals.OptionsBehavior.Editable = False
        Me.p3ViewInputSignals.OptionsBehavior.ReadOnly = True
        Me.p3ViewInputSignals.OptionsCustomization.AllowFilter = False
        Me.p3ViewInputSignals.OptionsCustomization.AllowGroup = False
        Me.p3ViewInputSignals.OptionsCustomization.AllowQuickHideColumns = False
        Me.p3ViewInputSignals.OptionsCustomization.AllowSort = False
        Me.p3ViewInputSignals.OptionsMenu.EnableColumnMenu = False
        Me.p3ViewInputSignals.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.p3ViewInputSignals.OptionsSelection.EnableAppearanceHideSelection = False
        Me.p3ViewInputSignals.OptionsView.ColumnAutoWidth = False
        Me.p3ViewInputSignals.OptionsView.ShowGroupPanel = False
        Me.p3ViewInputSignals.OptionsView.ShowIndicator = False
        '
        'p3ColSlaveName
        '
        resources.ApplyResources(Me.p3ColSlaveName, "p3ColSlaveName")
        Me.p3ColSlaveName.FieldName = "SlaveName"
        Me.p3ColSlaveName.Name = "p3ColSlaveName"
        Me.p3ColSlaveName.OptionsColumn.AllowEdit = False
        '
        'p3ColTier
        '
        resources.ApplyResources(Me.p3ColTier, "p3ColTier")
        Me.p3ColTier.FieldName = "TierNumber"
        Me.p3ColTier.Name = "p3ColTier"
        Me.p3ColTier.OptionsColumn.AllowEdit = False
        '
        'p3ColState
        '
        resources.ApplyResources(Me.p3ColState, "p3ColState")
        Me.p3ColState.FieldName = "StateName"
        Me.p3ColState.Name = "p3ColState"
        '
        'p3Description
        '
        resources.ApplyResources(Me.p3Description, "p3Description")
        Me.p3Description.Name = "p3Description"
        '
        'page2Operator
        '
        Me.page2Operator.Controls.Add(Me.p2RuleSimulator)
        Me.page2Operator.Controls.Add(Me.p2Title)
        Me.page2Operator.Controls.Add(Me.p2GrdRuleType)
        Me.page2Operator.Controls.Add(Me.p2Description)
        resources.ApplyResources(Me.page2Operator, "page2Operator")
        Me.page2Operator.Name = "page2Operator"
        '
        'p2RuleSimulator
        '
        resources.ApplyResources(Me.p2RuleSimulator, "p2RuleSimulator")
        Me.p2RuleSimulator.BackColor = System.Drawing.Color.White
        Me.p2RuleSimulator.MarkerPosition = GARNELIA.WIN.RuleSimulator.MarkerPositionEnum.Logic
        Me.p2RuleSimulator.Name = "p2RuleSimulator"
        Me.p2RuleSimulator.ShowTitle = True
        Me.p2RuleSimulator.SimulatedOperator = GARNELIA.WIN.RuleOperatorTypeEnum.Inverter
        Me.p2RuleSimulator.TabStop = False
        '
        'p2Title
        '
        resources.ApplyResources(Me.p2Title, "p2Title")
        Me.p2Title.Name = "p2Title"
        '
        'p2GrdRuleType
        '
        resources.ApplyResources(Me.p2GrdRuleType, "p2GrdRuleType")
        Me.p2GrdRuleType.MainView = Me.p2ViewRuleType
        Me.p2GrdRuleType.Name = "p2GrdRuleType"
        Me.p2GrdRuleType.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.p2ViewRuleType})
        '
        'p2ViewRuleType
        '
        Me.p2ViewRuleType.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.p2ViewRuleType.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.p2ViewRuleType.Appearance.FocusedRow.Options.UseBackColor = True
        Me.p2ViewRuleType.Appearance.FocusedRow.Options.UseForeColor = True
        Me.p2ViewRuleType.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.p2ColDescription, Me.p2ColLogic})
        Me.p2ViewRuleType.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.p2ViewRuleType.GridControl = Me.p2GrdRuleType
        Me.p2ViewRuleType.Name = "p2ViewRuleType"
        Me.p2ViewRuleType.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.p2ViewRuleType.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.p2ViewRuleType.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.p2ViewRuleType.OptionsBehavior.Editable = False
        Me.p2ViewRuleType.OptionsBehavior.ReadOnly = True
        Me.p2ViewRuleType.OptionsCustomization.AllowFilter = False
        Me.p2ViewRuleType.OptionsCustomization.AllowGroup = False
        Me.p2ViewRuleType.OptionsCustomization.AllowQuickHideColumns = False
        Me.p2ViewRuleType.OptionsCustomization.AllowSort = False
        Me.p2ViewRuleType.OptionsMenu.EnableColumnMenu = False
        Me.p2ViewRuleType.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.p2ViewRuleType.OptionsSelection.EnableAppearanceHideSelection = False
        Me.p2ViewRuleType.OptionsView.ColumnAutoWidth = False
        Me.p2ViewRuleType.OptionsView.ShowGroupPanel = False
        Me.p2ViewRuleType.OptionsView.ShowIndicator = False
        '
        'p2ColDescription
        '
        resources.ApplyResources(Me.p2ColDescription, "p2ColDescription")
        Me.p2ColDescription.FieldName = "Description"
        Me.p2ColDescription.Name = "p2ColDescription"
        Me.p2ColDescription.OptionsColumn.AllowEdit = False
        '
        'p2ColLogic
        '
        resources.ApplyResources(Me.p2ColLogic, "p2ColLogic")
        Me.p2ColLogic.FieldName = "OperatorString"
        Me.p2ColLogic.Name = "p2ColLogic"
        Me.p2ColLogic.OptionsColumn.AllowEdit = False
        '
        'p2Description
        '
        resources.ApplyResources(Me.p2Description, "p2Description")
        Me.p2Description.Name = "p2Description"
        '
        'page1Intro
        '
        Me.page1Intro.BackColor = System.Drawing.SystemColors.Control
        Me.page1Intro.Controls.Add(Me.p1RuleSimulator)
        Me.page1Intro.Controls.Add(Me.p1Text)
        Me.page1Intro.Controls.Add(Me.p1Description)
        Me.page1Intro.Controls.Add(Me.p1Title)
        resources.ApplyResources(Me.page1Intro, "page1Intro")
        Me.page1Intro.Name = "page1Intro"
        '
        'p1RuleSimulator
        '
        Me.p1RuleSimulator.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.p1RuleSimulator, "p1RuleSimulator")
        Me.p1RuleSimulator.MarkerPosition = GARNELIA.WIN.RuleSimulator.MarkerPositionEnum.Hidden
        Me.p1RuleSimulator.Name = "p1RuleSimulator"
        Me.p1RuleSimulator.ShowTitle = False
        Me.p1RuleSimulator.SimulatedOperator = GARNELIA.WIN.RuleOperatorTypeEnum.And
        Me.p1RuleSimulator.TabStop = False
        '
        'p1Text
        '
        resources.ApplyResources(Me.p1Text, "p1Text")
        Me.p1Text.Name = "p1Text"
        '
        'p1Description
        '
        resources.ApplyResources(Me.p1Description, "p1Description")
        Me.p1Description.Name = "p1Description"
        '
        'p1Title
        '
        resources.ApplyResources(Me.p1Title, "p1Title")
        Me.p1Title.Name = "p1Title"
        '
        'page7Result
        '
        Me.page7Result.Controls.Add(Me.p7LblAdvancedDescription)
        Me.page7Result.Controls.Add(Me.p7LblDescription)
        Me.page7Result.Controls.Add(Me.p7ChkAdvancedOptions)
        Me.page7Result.Controls.Add(Me.p7TxtNameValue)
        Me.page7Result.Controls.Add(Me.p7LblNameCaption)
        Me.page7Result.Controls.Add(Me.p7LblTitle)
        resources.ApplyResources(Me.page7Result, "page7Result")
        Me.page7Result.Name = "page7Result"
        '
        'p7LblAdvancedDescription
        '
        resources.ApplyResources(Me.p7LblAdvancedDescription, "p7LblAdvancedDescription")
        Me.p7LblAdvancedDescription.Name = "p7LblAdvancedDescription"
        '
        'p7LblDescription
        '
        resources.ApplyResources(Me.p7LblDescription, "p7LblDescription")
        Me.p7LblDescription.Name = "p7LblDescription"
        '
        'p7ChkAdvancedOptions
        '
        resources.ApplyResources(Me.p7ChkAdvancedOptions, "p7ChkAdvancedOptions")
        Me.p7ChkAdvancedOptions.Name = "p7ChkAdvancedOptions"
        Me.p7ChkAdvancedOptions.Properties.AutoWidth = True
        Me.p7ChkAdvancedOptions.Properties.Caption = resources.GetString("p7ChkAdvancedOptions.Properties.Caption")
        '
        'p7TxtNameValue
        '
        resources.ApplyResources(Me.p7TxtNameValue, "p7TxtNameValue")
        Me.p7TxtNameValue.Name = "p7TxtNameValue"
        '
        'p7LblNameCaption
        '
        resources.ApplyResources(Me.p7LblNameCaption, "p7LblNameCaption")
        Me.p7LblNameCaption.Name = "p7LblNameCaption"
        '
        'p7LblTitle
        '
        resources.ApplyResources(Me.p7LblTitle, "p7LblTitle")
        Me.p7LblTitle.Name = "p7LblTitle"
        '
        'page4RuleCode
        '
        Me.page4RuleCode.Controls.Add(Me.p4RuleSimulator)
        Me.page4RuleCode.Controls.Add(Me.p4LblCodeTitle)
        Me.page4RuleCode.Controls.Add(Me.p4SelectSlave)
        Me.page4RuleCode.Controls.Add(Me.p4Description)
        Me.page4RuleCode.Controls.Add(Me.p4Title)
        Me.page4RuleCode.Controls.Add(Me.p4CheckCode)
        Me.page4RuleCode.Controls.Add(Me.p4FunctionParenthesis)
        Me.page4RuleCode.Controls.Add(Me.p4FunctionNot)
        Me.page4RuleCode.Controls.Add(Me.p4FunctionOr)
        Me.page4RuleCode.Controls.Add(Me.p4FunctionAnd)
        Me.page4RuleCode.Controls.Add(Me.p4TxtRule)
        resources.ApplyResources(Me.page4RuleCode, "page4RuleCode")
        Me.page4RuleCode.Name = "page4RuleCode"
        '
        'p4RuleSimulator
        '
        resources.ApplyResources(Me.p4RuleSimulator, "p4RuleSimulator")
        Me.p4RuleSimulator.BackColor = System.Drawing.Color.White
        Me.p4RuleSimulator.MarkerPosition = GARNELIA.WIN.RuleSimulator.MarkerPositionEnum.InputAndLogic
        Me.p4RuleSimulator.Name = "p4RuleSimulator"
        Me.p4RuleSimulator.ShowTitle = True
        Me.p4RuleSimulator.SimulatedOperator = GARNELIA.WIN.RuleOperatorTypeEnum.Inverter
        Me.p4RuleSimulator.TabStop = False
        '
        'p4LblCodeTitle
        '
        resources.ApplyResources(Me.p4LblCodeTitle, "p4LblCodeTitle")
        Me.p4LblCodeTitle.Name = "p4LblCodeTitle"
        '
        'p4SelectSlave
        '
        resources.ApplyResources(Me.p4SelectSlave, "p4SelectSlave")
        Me.p4SelectSlave.Name = "p4SelectSlave"
        '
        'p4Description
        '
        resources.ApplyResources(Me.p4Description, "p4Description")
        Me.p4Description.Name = "p4Description"
        '
        'p4Title
        '
        resources.ApplyResources(Me.p4Title, "p4Title")
        Me.p4Title.Name = "p4Title"
        '
        'p4CheckCode
        '
        resources.ApplyResources(Me.p4CheckCode, "p4CheckCode")
        Me.p4CheckCode.Name = "p4CheckCode"
        '
        'p4FunctionParenthesis
        '
        resources.ApplyResources(Me.p4FunctionParenthesis, "p4FunctionParenthesis")
        Me.p4FunctionParenthesis.Name = "p4FunctionParenthesis"
        '
        'p4FunctionNot
        '
        resources.ApplyResources(Me.p4FunctionNot, "p4FunctionNot")
        Me.p4FunctionNot.Name = "p4FunctionNot"
        '
        'p4FunctionOr
        '
        resources.ApplyResources(Me.p4FunctionOr, "p4FunctionOr")
        Me.p4FunctionOr.Name = "p4FunctionOr"
        '
        'p4FunctionAnd
        '
        resources.ApplyResources(Me.p4FunctionAnd, "p4FunctionAnd")
        Me.p4FunctionAnd.Name = "p4FunctionAnd"
        '
        'p4TxtRule
        '
        resources.ApplyResources(Me.p4TxtRule, "p4TxtRule")
        Me.p4TxtRule.Name = "p4TxtRule"
        Me.p4TxtRule.Properties.Appearance.Font = CType(resources.GetObject("p4TxtRule.Properties.Appearance.Font"), System.Drawing.Font)
        Me.p4TxtRule.Properties.Appearance.Options.UseFont = True
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.cmpnClose)
        Me.panBottom.Controls.Add(Me.cmpnNext)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = False
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        '
        'cmpnClose
        '
        Me.cmpnClose.BackColor = System.Drawing.Color.Transparent
        Me.cmpnClose.Controls.Add(Me.grpClose)
        resources.ApplyResources(Me.cmpnClose, "cmpnClose")
        Me.cmpnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnClose.Name = "cmpnClose"
        Me.cmpnClose.RightOffset = 24
        '
        'grpClose
        '
        Me.grpClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.grpClose.Image = My.Resources.Resources.exit22xp2
        resources.ApplyResources(Me.grpClose, "grpClose")
        Me.grpClose.Name = "grpClose"
        '
        'cmpnNext
        '
        resources.ApplyResources(Me.cmpnNext, "cmpnNext")
        Me.cmpnNext.BackColor = System.Drawing.Color.Transparent
        Me.cmpnNext.Controls.Add(Me.grpNext)
        Me.cmpnNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnNext.Name = "cmpnNext"
        Me.cmpnNext.RightOffset = 24
        '
        'grpNext
        '
        Me.grpNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.grpNext.Image = My.Resources.Resources.next22xp
        resources.ApplyResources(Me.grpNext, "grpNext")
        Me.grpNext.Name = "grpNext"
        '
        'tmrBlink
        '
        Me.tmrBlink.Enabled = True
        Me.tmrBlink.Interval = 800
        '
        'ControlRuleEditForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.page3Input)
        Me.Controls.Add(Me.page2Operator)
        Me.Controls.Add(Me.page5SlaveControlTiers)
        Me.Controls.Add(Me.page6Properties)
        Me.Controls.Add(Me.page7Result)
        Me.Controls.Add(Me.page1Intro)
        Me.Controls.Add(Me.page4RuleCode)
        Me.Controls.Add(Me.panBottom)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ControlRuleEditForm"
        Me.ShowInTaskbar = False
        Me.page6Properties.ResumeLayout(False)
        Me.page6Properties.PerformLayout()
        CType(Me.mnuSolidDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuBlinkDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p4TitleImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6PicBlinkRule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6PicSolidRule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6SwitchTiersImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6ChkRuleEnabled.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6OptPreferBlink.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6OptPreferSolid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6TxtBlinkRule.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6TxtSolidRule.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6TxtSwitchTiers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6TxtName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.page5SlaveControlTiers.ResumeLayout(False)
        Me.page5SlaveControlTiers.PerformLayout()
        CType(Me.p5GrdSlaveControlTiers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p5ViewSlaveControlTiers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.p5PanSignalType.ResumeLayout(False)
        Me.p5PanSignalType.PerformLayout()
        CType(Me.p5ChkSignalTypeBlink.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p5ChkSignalTypeSolid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntityServerModeSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.page3Input.ResumeLayout(False)
        Me.page3Input.PerformLayout()
        CType(Me.p3DelayValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p3GrdInputSignals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p3ViewInputSignals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.page2Operator.ResumeLayout(False)
        Me.page2Operator.PerformLayout()
        CType(Me.p2GrdRuleType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p2ViewRuleType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.page1Intro.ResumeLayout(False)
        Me.page1Intro.PerformLayout()
        Me.page7Result.ResumeLayout(False)
        Me.page7Result.PerformLayout()
        CType(Me.p7ChkAdvancedOptions.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p7TxtNameValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.page4RuleCode.ResumeLayout(False)
        Me.page4RuleCode.PerformLayout()
        CType(Me.p4TxtRule.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBottom.ResumeLayout(False)
        Me.cmpnClose.ResumeLayout(False)
        Me.cmpnClose.PerformLayout()
        Me.cmpnNext.ResumeLayout(False)
        Me.cmpnNext.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
