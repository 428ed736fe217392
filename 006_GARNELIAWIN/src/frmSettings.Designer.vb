Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim GridFormatRule2 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue2 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Me.colDeviceIP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.dlgConnectDatabase = New System.Windows.Forms.OpenFileDialog()
        Me.dlgExportDevices = New System.Windows.Forms.SaveFileDialog()
        Me.dlgImportDevices = New System.Windows.Forms.OpenFileDialog()
        Me.tabSettings = New System.Windows.Forms.TabControl()
        Me.tabCommon = New System.Windows.Forms.TabPage()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.SchichtComboboxDefaultRadioGroup = New DevExpress.XtraEditors.RadioGroup()
        Me.Page09ErrorTextColorButton = New System.Windows.Forms.Button()
        Me.Page09ErrorTextColor = New System.Windows.Forms.Panel()
        Me.Page09OffTextColorButton = New System.Windows.Forms.Button()
        Me.Page09OffTextColor = New System.Windows.Forms.Panel()
        Me.Page09ErrorTextCombo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.emptyMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Page09OffTextCombo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Page09ErrorTextLabel = New DevExpress.XtraEditors.LabelControl()
        Me.Page09OffTextLabel = New DevExpress.XtraEditors.LabelControl()
        Me.Page09Description = New DevExpress.XtraEditors.LabelControl()
        Me.Page01AutostartViewListBox = New DevExpress.XtraEditors.ListBoxControl()
        Me.PageCommonAutostartTimeComboBox = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.PageCommomAutostartModuleComboBox = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.PageCommonLanguageSelectComboBox = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblAutostartTimeSelect = New System.Windows.Forms.Label()
        Me.lblAutostartViewTitle = New System.Windows.Forms.Label()
        Me.chkAutostartFullscreen = New System.Windows.Forms.CheckBox()
        Me.lblAutostartModuleTitle = New System.Windows.Forms.Label()
        Me.lblAutostartTitle = New System.Windows.Forms.Label()
        Me.chkCheckUpdates = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkShowOnlyTray = New System.Windows.Forms.CheckBox()
        Me.lblLanguage = New Softwork.Controls.SWLbl()
        Me.Page02Views = New System.Windows.Forms.TabPage()
        Me.Page02CopyViewButton = New DevExpress.XtraEditors.SimpleButton()
        Me.Page02ViewGrid = New DevExpress.XtraGrid.GridControl()
        Me.Page02ViewGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Page02ViewNameColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Page02MoveViewDownButton = New DevExpress.XtraEditors.SimpleButton()
        Me.Page02MoveViewUpButton = New DevExpress.XtraEditors.SimpleButton()
        Me.Page02DeleteViewButton = New DevExpress.XtraEditors.SimpleButton()
        Me.Page02EditViewButton = New DevExpress.XtraEditors.SimpleButton()
        Me.Page02AddViewButton = New DevExpress.XtraEditors.SimpleButton()
        Me.tabNotifies = New System.Windows.Forms.TabPage()
        Me.Label2 = New DevExpress.XtraEditors.LabelControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmpnEditNotifyApp = New Softwork.Controls.SWCmPn()
        Me.btnStartWINtoApplication = New System.Windows.Forms.Button()
        Me.cmpnEditSmtp = New Softwork.Controls.SWCmPn()
        Me.btnEditSmtp = New System.Windows.Forms.Button()
        Me.txtSmtpReceiver = New System.Windows.Forms.TextBox()
        Me.txtSmtpSender = New System.Windows.Forms.TextBox()
        Me.lblSmtpReceiver = New System.Windows.Forms.Label()
        Me.lblSmtpSender = New System.Windows.Forms.Label()
        Me.chkEnableSmtp = New System.Windows.Forms.CheckBox()
        Me.tabSound = New System.Windows.Forms.TabPage()
        Me.picSoundHelp = New System.Windows.Forms.PictureBox()
        Me.btnStopSoundFile = New System.Windows.Forms.Button()
        Me.btnPlaySoundFile = New System.Windows.Forms.Button()
        Me.btnSearchSoundFile = New System.Windows.Forms.Button()
        Me.txtSoundFile = New System.Windows.Forms.TextBox()
        Me.optCustomSound = New System.Windows.Forms.RadioButton()
        Me.optSystemSound = New System.Windows.Forms.RadioButton()
        Me.optNoSound = New System.Windows.Forms.RadioButton()
        Me.lblSoundTitle = New Softwork.Controls.SWLbl()
        Me.tabReporting = New System.Windows.Forms.TabPage()
        Me.btnResetLogo = New DevExpress.XtraEditors.SimpleButton()
        Me.btnResetReport = New DevExpress.XtraEditors.SimpleButton()
        Me.btnEditReport = New DevExpress.XtraEditors.SimpleButton()
        Me.grdReports = New DevExpress.XtraGrid.GridControl()
        Me.viewReports = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblReports = New System.Windows.Forms.Label()
        Me.btnSelectLogo = New DevExpress.XtraEditors.SimpleButton()
        Me.picCompanyLogo = New System.Windows.Forms.PictureBox()
        Me.lblCompanyLogo = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.tabSlaves = New System.Windows.Forms.TabPage()
        Me.btnDeleteDevice = New DevExpress.XtraEditors.SimpleButton()
        Me.btnReloadDevices = New DevExpress.XtraEditors.SimpleButton()
        Me.grdDevices = New DevExpress.XtraGrid.GridControl()
        Me.viewDevices = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDeviceName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDeviceInfo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDeviceIsConnected = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDeviceUseDhcp = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.tabMaintain = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmpnImport = New Softwork.Controls.SWCmPn()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.cmpnExport = New Softwork.Controls.SWCmPn()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmpnDBAssistent = New Softwork.Controls.SWCmPn()
        Me.btnDBAssistent = New System.Windows.Forms.Button()
        Me.lblExport = New Softwork.Controls.SWLbl()
        Me.lblDBAssistent = New Softwork.Controls.SWLbl()
        Me.cmpnCompress = New Softwork.Controls.SWCmPn()
        Me.cmdCompress = New System.Windows.Forms.Button()
        Me.SaveLinkFileSoftwareCmp = New Softwork.Controls.SWCmPn()
        Me.SaveLinkFileButton = New System.Windows.Forms.Button()
        Me.lblCompress = New Softwork.Controls.SWLbl()
        Me.SaveLinkFileInfoLabel = New Softwork.Controls.SWLbl()
        Me.tabShift = New System.Windows.Forms.TabPage()
        Me.ShiftAdministration = New GARNELIA.WIN.ShiftAdministration()
        Me.tabMarkerTemplate = New System.Windows.Forms.TabPage()
        Me.chkUseMarkerTouchUI = New System.Windows.Forms.CheckBox()
        Me.grdMarkerTemplate = New DevExpress.XtraGrid.GridControl()
        Me.viewMarkerTemplate = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMarkerTemplateName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMarkerTemplateColor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemColorEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit()
        Me.btnMoveDownMarkerTemplate = New DevExpress.XtraEditors.SimpleButton()
        Me.btnMoveUpMarkerTemplate = New DevExpress.XtraEditors.SimpleButton()
        Me.btnDeleteMarkerTemplate = New DevExpress.XtraEditors.SimpleButton()
        Me.btnEditMarkerTemplate = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAddMarkerTemplate = New DevExpress.XtraEditors.SimpleButton()
        Me.lblMarkerTemplate = New System.Windows.Forms.Label()
        Me.tabHideModule = New System.Windows.Forms.TabPage()
        Me.cmpnDeletePassword = New Softwork.Controls.SWCmPn()
        Me.btnDeletePassword = New System.Windows.Forms.Button()
        Me.cmpnSetPassword = New Softwork.Controls.SWCmPn()
        Me.btnEnterPassword = New System.Windows.Forms.Button()
        Me.grdHideModule = New DevExpress.XtraGrid.GridControl()
        Me.viewHideModule = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colHideModule = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHideVisibility = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colHideModify = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemColorEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit()
        Me.lblModuleHiddenTitle = New System.Windows.Forms.Label()
        Me.dlgMoveDatabase = New System.Windows.Forms.SaveFileDialog()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.panOK = New Softwork.Controls.SWCmPn()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.dlgSoundFile = New System.Windows.Forms.OpenFileDialog()
        Me.ttSoundHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.dlgSettingsColor = New System.Windows.Forms.ColorDialog()
        Me.tabSettings.SuspendLayout()
        Me.tabCommon.SuspendLayout()
        CType(Me.SchichtComboboxDefaultRadioGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Page09ErrorTextCombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Page09OffTextCombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Page01AutostartViewListBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PageCommonAutostartTimeComboBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PageCommomAutostartModuleComboBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PageCommonLanguageSelectComboBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Page02Views.SuspendLayout()
        CType(Me.Page02ViewGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Page02ViewGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNotifies.SuspendLayout()
        Me.cmpnEditNotifyApp.SuspendLayout()
        Me.cmpnEditSmtp.SuspendLayout()
        Me.tabSound.SuspendLayout()
        CType(Me.picSoundHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReporting.SuspendLayout()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSlaves.SuspendLayout()
        CType(Me.grdDevices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewDevices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMaintain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.cmpnImport.SuspendLayout()
        Me.cmpnExport.SuspendLayout()
        Me.cmpnDBAssistent.SuspendLayout()
        Me.cmpnCompress.SuspendLayout()
        Me.SaveLinkFileSoftwareCmp.SuspendLayout()
        Me.tabShift.SuspendLayout()
        Me.tabMarkerTemplate.SuspendLayout()
        CType(Me.grdMarkerTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewMarkerTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHideModule.SuspendLayout()
        Me.cmpnDeletePassword.SuspendLayout()
        Me.cmpnSetPassword.SuspendLayout()
        CType(Me.grdHideModule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewHideModule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBottom.SuspendLayout()
        Me.panOK.SuspendLayout()
        Me.panCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'colDeviceIP
        '
        resources.ApplyResources(Me.colDeviceIP, "colDeviceIP")
        Me.colDeviceIP.FieldName = "DeviceIP"
        Me.colDeviceIP.MaxWidth = 120
        Me.colDeviceIP.Name = "colDeviceIP"
        '
        'dlgConnectDatabase
        '
        resources.ApplyResources(Me.dlgConnectDatabase, "dlgConnectDatabase")
        Me.dlgConnectDatabase.RestoreDirectory = True
        '
        'dlgExportDevices
        '
        resources.ApplyResources(Me.dlgExportDevices, "dlgExportDevices")
        '
        'dlgImportDevices
        '
        resources.ApplyResources(Me.dlgImportDevices, "dlgImportDevices")
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.tabCommon)
        Me.tabSettings.Controls.Add(Me.Page02Views)
        Me.tabSettings.Controls.Add(Me.tabNotifies)
        Me.tabSettings.Controls.Add(Me.tabSound)
        Me.tabSettings.Controls.Add(Me.tabReporting)
        Me.tabSettings.Controls.Add(Me.tabSlaves)
        Me.tabSettings.Controls.Add(Me.tabMaintain)
        Me.tabSettings.Controls.Add(Me.tabShift)
        Me.tabSettings.Controls.Add(Me.tabMarkerTemplate)
        Me.tabSettings.Controls.Add(Me.tabHideModule)
        resources.ApplyResources(Me.tabSettings, "tabSettings")
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.SelectedIndex = 0
        '
        'tabCommon
        '
        Me.tabCommon.Controls.Add(Me.LabelControl1)
        Me.tabCommon.Controls.Add(Me.SchichtComboboxDefaultRadioGroup)
        Me.tabCommon.Controls.Add(Me.Page09ErrorTextColorButton)
        Me.tabCommon.Controls.Add(Me.Page09ErrorTextColor)
        Me.tabCommon.Controls.Add(Me.Page09OffTextColorButton)
        Me.tabCommon.Controls.Add(Me.Page09OffTextColor)
        Me.tabCommon.Controls.Add(Me.Page09ErrorTextCombo)
        Me.tabCommon.Controls.Add(Me.Page09OffTextCombo)
        Me.tabCommon.Controls.Add(Me.Page09ErrorTextLabel)
        Me.tabCommon.Controls.Add(Me.Page09OffTextLabel)
        Me.tabCommon.Controls.Add(Me.Page09Description)
        Me.tabCommon.Controls.Add(Me.Page01AutostartViewListBox)
        Me.tabCommon.Controls.Add(Me.PageCommonAutostartTimeComboBox)
        Me.tabCommon.Controls.Add(Me.PageCommomAutostartModuleComboBox)
        Me.tabCommon.Controls.Add(Me.PageCommonLanguageSelectComboBox)
        Me.tabCommon.Controls.Add(Me.lblAutostartTimeSelect)
        Me.tabCommon.Controls.Add(Me.lblAutostartViewTitle)
        Me.tabCommon.Controls.Add(Me.chkAutostartFullscreen)
        Me.tabCommon.Controls.Add(Me.lblAutostartModuleTitle)
        Me.tabCommon.Controls.Add(Me.lblAutostartTitle)
        Me.tabCommon.Controls.Add(Me.chkCheckUpdates)
        Me.tabCommon.Controls.Add(Me.PictureBox1)
        Me.tabCommon.Controls.Add(Me.chkShowOnlyTray)
        Me.tabCommon.Controls.Add(Me.lblLanguage)
        resources.ApplyResources(Me.tabCommon, "tabCommon")
        Me.tabCommon.Name = "tabCommon"
        Me.tabCommon.UseVisualStyleBackColor = True
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'SchichtComboboxDefaultRadioGroup
        '
        resources.ApplyResources(Me.SchichtComboboxDefaultRadioGroup, "SchichtComboboxDefaultRadioGroup")
        Me.SchichtComboboxDefaultRadioGroup.Name = "SchichtComboboxDefaultRadioGroup"
        '
        'Page09ErrorTextColorButton
        '
        Me.Page09ErrorTextColorButton.Image = My.Resources.Resources.Search16x16
        resources.ApplyResources(Me.Page09ErrorTextColorButton, "Page09ErrorTextColorButton")
        Me.Page09ErrorTextColorButton.Name = "Page09ErrorTextColorButton"
        Me.Page09ErrorTextColorButton.UseVisualStyleBackColor = True
        '
        'Page09ErrorTextColor
        '
        Me.Page09ErrorTextColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Page09ErrorTextColor, "Page09ErrorTextColor")
        Me.Page09ErrorTextColor.Name = "Page09ErrorTextColor"
        '
        'Page09OffTextColorButton
        '
        Me.Page09OffTextColorButton.Image = My.Resources.Resources.Search16x16
        resources.ApplyResources(Me.Page09OffTextColorButton, "Page09OffTextColorButton")
        Me.Page09OffTextColorButton.Name = "Page09OffTextColorButton"
        Me.Page09OffTextColorButton.UseVisualStyleBackColor = True
        '
        'Page09OffTextColor
        '
        Me.Page09OffTextColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Page09OffTextColor, "Page09OffTextColor")
        Me.Page09OffTextColor.Name = "Page09OffTextColor"
        '
        'Page09ErrorTextCombo
        '
        resources.ApplyResources(Me.Page09ErrorTextCombo, "Page09ErrorTextCombo")
        Me.Page09ErrorTextCombo.Name = "Page09ErrorTextCombo"
        Me.Page09ErrorTextCombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("Page09ErrorTextCombo.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.Page09ErrorTextCombo.Properties.ContextMenuStrip = Me.emptyMenu
        '
        'emptyMenu
        '
        Me.emptyMenu.Name = "emptyMenu"
        resources.ApplyResources(Me.emptyMenu, "emptyMenu")
        '
        'Page09OffTextCombo
        '
        resources.ApplyResources(Me.Page09OffTextCombo, "Page09OffTextCombo")
        Me.Page09OffTextCombo.Name = "Page09OffTextCombo"
        Me.Page09OffTextCombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("Page09OffTextCombo.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.Page09OffTextCombo.Properties.ContextMenuStrip = Me.emptyMenu
        '
        'Page09ErrorTextLabel
        '
        Me.Page09ErrorTextLabel.Appearance.Options.UseTextOptions = True
        Me.Page09ErrorTextLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.Page09ErrorTextLabel, "Page09ErrorTextLabel")
        Me.Page09ErrorTextLabel.Name = "Page09ErrorTextLabel"
        '
        'Page09OffTextLabel
        '
        Me.Page09OffTextLabel.Appearance.Options.UseTextOptions = True
        Me.Page09OffTextLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.Page09OffTextLabel, "Page09OffTextLabel")
        Me.Page09OffTextLabel.Name = "Page09OffTextLabel"
        '
        'Page09Description
        '
        resources.ApplyResources(Me.Page09Description, "Page09Description")
        Me.Page09Description.Name = "Page09Description"
        '
        'Page01AutostartViewListBox
        '
        Me.Page01AutostartViewListBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.Page01AutostartViewListBox.DisplayMember = "NameWithoutHotkey"
        resources.ApplyResources(Me.Page01AutostartViewListBox, "Page01AutostartViewListBox")
        Me.Page01AutostartViewListBox.Name = "Page01AutostartViewListBox"
        '
        'PageCommonAutostartTimeComboBox
        '
        resources.ApplyResources(Me.PageCommonAutostartTimeComboBox, "PageCommonAutostartTimeComboBox")
        Me.PageCommonAutostartTimeComboBox.Name = "PageCommonAutostartTimeComboBox"
        Me.PageCommonAutostartTimeComboBox.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("PageCommonAutostartTimeComboBox.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.PageCommonAutostartTimeComboBox.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'PageCommomAutostartModuleComboBox
        '
        resources.ApplyResources(Me.PageCommomAutostartModuleComboBox, "PageCommomAutostartModuleComboBox")
        Me.PageCommomAutostartModuleComboBox.Name = "PageCommomAutostartModuleComboBox"
        Me.PageCommomAutostartModuleComboBox.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("PageCommomAutostartModuleComboBox.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.PageCommomAutostartModuleComboBox.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'PageCommonLanguageSelectComboBox
        '
        resources.ApplyResources(Me.PageCommonLanguageSelectComboBox, "PageCommonLanguageSelectComboBox")
        Me.PageCommonLanguageSelectComboBox.Name = "PageCommonLanguageSelectComboBox"
        Me.PageCommonLanguageSelectComboBox.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("PageCommonLanguageSelectComboBox.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.PageCommonLanguageSelectComboBox.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'lblAutostartTimeSelect
        '
        Me.lblAutostartTimeSelect.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblAutostartTimeSelect, "lblAutostartTimeSelect")
        Me.lblAutostartTimeSelect.Name = "lblAutostartTimeSelect"
        '
        'lblAutostartViewTitle
        '
        Me.lblAutostartViewTitle.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblAutostartViewTitle, "lblAutostartViewTitle")
        Me.lblAutostartViewTitle.Name = "lblAutostartViewTitle"
        '
        'chkAutostartFullscreen
        '
        Me.chkAutostartFullscreen.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkAutostartFullscreen, "chkAutostartFullscreen")
        Me.chkAutostartFullscreen.Name = "chkAutostartFullscreen"
        Me.chkAutostartFullscreen.UseVisualStyleBackColor = True
        '
        'lblAutostartModuleTitle
        '
        Me.lblAutostartModuleTitle.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblAutostartModuleTitle, "lblAutostartModuleTitle")
        Me.lblAutostartModuleTitle.Name = "lblAutostartModuleTitle"
        '
        'lblAutostartTitle
        '
        resources.ApplyResources(Me.lblAutostartTitle, "lblAutostartTitle")
        Me.lblAutostartTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAutostartTitle.Name = "lblAutostartTitle"
        '
        'chkCheckUpdates
        '
        Me.chkCheckUpdates.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkCheckUpdates, "chkCheckUpdates")
        Me.chkCheckUpdates.Name = "chkCheckUpdates"
        Me.chkCheckUpdates.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Tray
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'chkShowOnlyTray
        '
        Me.chkShowOnlyTray.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkShowOnlyTray, "chkShowOnlyTray")
        Me.chkShowOnlyTray.Name = "chkShowOnlyTray"
        Me.chkShowOnlyTray.UseVisualStyleBackColor = True
        '
        'lblLanguage
        '
        Me.lblLanguage.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblLanguage, "lblLanguage")
        Me.lblLanguage.Name = "lblLanguage"
        '
        'Page02Views
        '
        Me.Page02Views.Controls.Add(Me.Page02CopyViewButton)
        Me.Page02Views.Controls.Add(Me.Page02ViewGrid)
        Me.Page02Views.Controls.Add(Me.Page02MoveViewDownButton)
        Me.Page02Views.Controls.Add(Me.Page02MoveViewUpButton)
        Me.Page02Views.Controls.Add(Me.Page02DeleteViewButton)
        Me.Page02Views.Controls.Add(Me.Page02EditViewButton)
        Me.Page02Views.Controls.Add(Me.Page02AddViewButton)
        resources.ApplyResources(Me.Page02Views, "Page02Views")
        Me.Page02Views.Name = "Page02Views"
        Me.Page02Views.UseVisualStyleBackColor = True
        '
        'Page02CopyViewButton
        '
        resources.ApplyResources(Me.Page02CopyViewButton, "Page02CopyViewButton")
        Me.Page02CopyViewButton.Appearance.Options.UseTextOptions = True
        Me.Page02CopyViewButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.Page02CopyViewButton.ImageOptions.Image = My.Resources.Resources.copy_16x16
        Me.Page02CopyViewButton.Name = "Page02CopyViewButton"
        '
        'Page02ViewGrid
        '
        resources.ApplyResources(Me.Page02ViewGrid, "Page02ViewGrid")
        Me.Page02ViewGrid.MainView = Me.Page02ViewGridView
        Me.Page02ViewGrid.Name = "Page02ViewGrid"
        Me.Page02ViewGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.Page02ViewGridView})
        '
        'Page02ViewGridView
        '
        Me.Page02ViewGridView.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.Page02ViewGridView.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Page02ViewGridView.Appearance.FocusedRow.Options.UseBackColor = True
        Me.Page02ViewGridView.Appearance.FocusedRow.Options.UseForeColor = True
        Me.Page02ViewGridView.Appearance.HideSelectionRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.Page02ViewGridView.Appearance.HideSelectionRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Page02ViewGridView.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.Page02ViewGridView.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.Page02ViewGridView.Appearance.SelectedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.Page02ViewGridView.Appearance.SelectedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Page02ViewGridView.Appearance.SelectedRow.Options.UseBackColor = True
        Me.Page02ViewGridView.Appearance.SelectedRow.Options.UseForeColor = True
        Me.Page02ViewGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.Page02ViewNameColumn})
        Me.Page02ViewGridView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.Page02ViewGridView.GridControl = Me.Page02ViewGrid
        Me.Page02ViewGridView.Name = "Page02ViewGridView"
        Me.Page02ViewGridView.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.Page02ViewGridView.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.Page02ViewGridView.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.Page02ViewGridView.OptionsBehavior.Editable = False
        Me.Page02ViewGridView.OptionsBehavior.ReadOnly = True
        Me.Page02ViewGridView.OptionsCustomization.AllowColumnMoving = False
        Me.Page02ViewGridView.OptionsCustomization.AllowFilter = False
        Me.Page02ViewGridView.OptionsCustomization.AllowGroup = False
        Me.Page02ViewGridView.OptionsCustomization.AllowQuickHideColumns = False
        Me.Page02ViewGridView.OptionsCustomization.AllowSort = False
        Me.Page02ViewGridView.OptionsMenu.EnableColumnMenu = False
        Me.Page02ViewGridView.OptionsMenu.EnableFooterMenu = False
        Me.Page02ViewGridView.OptionsMenu.EnableGroupPanelMenu = False
        Me.Page02ViewGridView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.Page02ViewGridView.OptionsView.ShowGroupPanel = False
        Me.Page02ViewGridView.OptionsView.ShowIndicator = False
        '
        'Page02ViewNameColumn
        '
        resources.ApplyResources(Me.Page02ViewNameColumn, "Page02ViewNameColumn")
        Me.Page02ViewNameColumn.FieldName = "NameWithoutHotkey"
        Me.Page02ViewNameColumn.Name = "Page02ViewNameColumn"
        Me.Page02ViewNameColumn.OptionsColumn.AllowEdit = False
        '
        'Page02MoveViewDownButton
        '
        resources.ApplyResources(Me.Page02MoveViewDownButton, "Page02MoveViewDownButton")
        Me.Page02MoveViewDownButton.Appearance.Options.UseTextOptions = True
        Me.Page02MoveViewDownButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.Page02MoveViewDownButton.ImageOptions.Image = My.Resources.Resources.Down
        Me.Page02MoveViewDownButton.Name = "Page02MoveViewDownButton"
        '
        'Page02MoveViewUpButton
        '
        resources.ApplyResources(Me.Page02MoveViewUpButton, "Page02MoveViewUpButton")
        Me.Page02MoveViewUpButton.Appearance.Options.UseTextOptions = True
        Me.Page02MoveViewUpButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.Page02MoveViewUpButton.ImageOptions.Image = My.Resources.Resources.Up16x16
        Me.Page02MoveViewUpButton.Name = "Page02MoveViewUpButton"
        '
        'Page02DeleteViewButton
        '
        resources.ApplyResources(Me.Page02DeleteViewButton, "Page02DeleteViewButton")
        Me.Page02DeleteViewButton.Appearance.Options.UseTextOptions = True
        Me.Page02DeleteViewButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.Page02DeleteViewButton.ImageOptions.Image = My.Resources.Resources.Delete16x16
        Me.Page02DeleteViewButton.Name = "Page02DeleteViewButton"
        '
        'Page02EditViewButton
        '
        resources.ApplyResources(Me.Page02EditViewButton, "Page02EditViewButton")
        Me.Page02EditViewButton.Appearance.Options.UseTextOptions = True
        Me.Page02EditViewButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.Page02EditViewButton.ImageOptions.Image = My.Resources.Resources.Pencil16x16
        Me.Page02EditViewButton.Name = "Page02EditViewButton"
        '
        'Page02AddViewButton
        '
        resources.ApplyResources(Me.Page02AddViewButton, "Page02AddViewButton")
        Me.Page02AddViewButton.Appearance.Options.UseTextOptions = True
        Me.Page02AddViewButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.Page02AddViewButton.ImageOptions.Image = My.Resources.Resources.Plus16x16
        Me.Page02AddViewButton.Name = "Page02AddViewButton"
        '
        'tabNotifies
        '
        Me.tabNotifies.Controls.Add(Me.Label2)
        Me.tabNotifies.Controls.Add(Me.Label1)
        Me.tabNotifies.Controls.Add(Me.cmpnEditNotifyApp)
        Me.tabNotifies.Controls.Add(Me.cmpnEditSmtp)
        Me.tabNotifies.Controls.Add(Me.txtSmtpReceiver)
        Me.tabNotifies.Controls.Add(Me.txtSmtpSender)
        Me.tabNotifies.Controls.Add(Me.lblSmtpReceiver)
        Me.tabNotifies.Controls.Add(Me.lblSmtpSender)
        Me.tabNotifies.Controls.Add(Me.chkEnableSmtp)
        resources.ApplyResources(Me.tabNotifies, "tabNotifies")
        Me.tabNotifies.Name = "tabNotifies"
        Me.tabNotifies.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Appearance.Options.UseTextOptions = True
        Me.Label2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'cmpnEditNotifyApp
        '
        Me.cmpnEditNotifyApp.BackColor = System.Drawing.Color.Transparent
        Me.cmpnEditNotifyApp.Controls.Add(Me.btnStartWINtoApplication)
        resources.ApplyResources(Me.cmpnEditNotifyApp, "cmpnEditNotifyApp")
        Me.cmpnEditNotifyApp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnEditNotifyApp.Name = "cmpnEditNotifyApp"
        Me.cmpnEditNotifyApp.RightOffset = 24
        '
        'btnStartWINtoApplication
        '
        Me.btnStartWINtoApplication.Image = My.Resources.Resources.WINtoApplication_16x16
        resources.ApplyResources(Me.btnStartWINtoApplication, "btnStartWINtoApplication")
        Me.btnStartWINtoApplication.Name = "btnStartWINtoApplication"
        Me.btnStartWINtoApplication.UseVisualStyleBackColor = True
        '
        'cmpnEditSmtp
        '
        Me.cmpnEditSmtp.BackColor = System.Drawing.Color.Transparent
        Me.cmpnEditSmtp.Controls.Add(Me.btnEditSmtp)
        resources.ApplyResources(Me.cmpnEditSmtp, "cmpnEditSmtp")
        Me.cmpnEditSmtp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnEditSmtp.Name = "cmpnEditSmtp"
        Me.cmpnEditSmtp.RightOffset = 24
        '
        'btnEditSmtp
        '
        Me.btnEditSmtp.Image = My.Resources.Resources.Pencil32x32
        resources.ApplyResources(Me.btnEditSmtp, "btnEditSmtp")
        Me.btnEditSmtp.Name = "btnEditSmtp"
        Me.btnEditSmtp.UseVisualStyleBackColor = True
        '
        'txtSmtpReceiver
        '
        resources.ApplyResources(Me.txtSmtpReceiver, "txtSmtpReceiver")
        Me.txtSmtpReceiver.Name = "txtSmtpReceiver"
        Me.txtSmtpReceiver.ReadOnly = True
        '
        'txtSmtpSender
        '
        resources.ApplyResources(Me.txtSmtpSender, "txtSmtpSender")
        Me.txtSmtpSender.Name = "txtSmtpSender"
        Me.txtSmtpSender.ReadOnly = True
        '
        'lblSmtpReceiver
        '
        resources.ApplyResources(Me.lblSmtpReceiver, "lblSmtpReceiver")
        Me.lblSmtpReceiver.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblSmtpReceiver.Name = "lblSmtpReceiver"
        '
        'lblSmtpSender
        '
        resources.ApplyResources(Me.lblSmtpSender, "lblSmtpSender")
        Me.lblSmtpSender.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblSmtpSender.Name = "lblSmtpSender"
        '
        'chkEnableSmtp
        '
        resources.ApplyResources(Me.chkEnableSmtp, "chkEnableSmtp")
        Me.chkEnableSmtp.ForeColor = System.Drawing.SystemColors.GrayText
        Me.chkEnableSmtp.Name = "chkEnableSmtp"
        Me.chkEnableSmtp.UseVisualStyleBackColor = True
        '
        'tabSound
        '
        Me.tabSound.Controls.Add(Me.picSoundHelp)
        Me.tabSound.Controls.Add(Me.btnStopSoundFile)
        Me.tabSound.Controls.Add(Me.btnPlaySoundFile)
        Me.tabSound.Controls.Add(Me.btnSearchSoundFile)
        Me.tabSound.Controls.Add(Me.txtSoundFile)
        Me.tabSound.Controls.Add(Me.optCustomSound)
        Me.tabSound.Controls.Add(Me.optSystemSound)
        Me.tabSound.Controls.Add(Me.optNoSound)
        Me.tabSound.Controls.Add(Me.lblSoundTitle)
        resources.ApplyResources(Me.tabSound, "tabSound")
        Me.tabSound.Name = "tabSound"
        Me.tabSound.UseVisualStyleBackColor = True
        '
        'picSoundHelp
        '
        Me.picSoundHelp.Image = My.Resources.Resources.Help
        resources.ApplyResources(Me.picSoundHelp, "picSoundHelp")
        Me.picSoundHelp.Name = "picSoundHelp"
        Me.picSoundHelp.TabStop = False
        '
        'btnStopSoundFile
        '
        resources.ApplyResources(Me.btnStopSoundFile, "btnStopSoundFile")
        Me.btnStopSoundFile.Name = "btnStopSoundFile"
        Me.btnStopSoundFile.UseVisualStyleBackColor = True
        '
        'btnPlaySoundFile
        '
        resources.ApplyResources(Me.btnPlaySoundFile, "btnPlaySoundFile")
        Me.btnPlaySoundFile.Name = "btnPlaySoundFile"
        Me.btnPlaySoundFile.UseVisualStyleBackColor = True
        '
        'btnSearchSoundFile
        '
        resources.ApplyResources(Me.btnSearchSoundFile, "btnSearchSoundFile")
        Me.btnSearchSoundFile.Name = "btnSearchSoundFile"
        Me.btnSearchSoundFile.UseVisualStyleBackColor = True
        '
        'txtSoundFile
        '
        resources.ApplyResources(Me.txtSoundFile, "txtSoundFile")
        Me.txtSoundFile.Name = "txtSoundFile"
        '
        'optCustomSound
        '
        resources.ApplyResources(Me.optCustomSound, "optCustomSound")
        Me.optCustomSound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCustomSound.Name = "optCustomSound"
        Me.optCustomSound.UseVisualStyleBackColor = True
        '
        'optSystemSound
        '
        resources.ApplyResources(Me.optSystemSound, "optSystemSound")
        Me.optSystemSound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSystemSound.Name = "optSystemSound"
        Me.optSystemSound.UseVisualStyleBackColor = True
        '
        'optNoSound
        '
        resources.ApplyResources(Me.optNoSound, "optNoSound")
        Me.optNoSound.Checked = True
        Me.optNoSound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNoSound.Name = "optNoSound"
        Me.optNoSound.TabStop = True
        Me.optNoSound.UseVisualStyleBackColor = True
        '
        'lblSoundTitle
        '
        resources.ApplyResources(Me.lblSoundTitle, "lblSoundTitle")
        Me.lblSoundTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoundTitle.Name = "lblSoundTitle"
        '
        'tabReporting
        '
        Me.tabReporting.Controls.Add(Me.btnResetLogo)
        Me.tabReporting.Controls.Add(Me.btnResetReport)
        Me.tabReporting.Controls.Add(Me.btnEditReport)
        Me.tabReporting.Controls.Add(Me.grdReports)
        Me.tabReporting.Controls.Add(Me.lblReports)
        Me.tabReporting.Controls.Add(Me.btnSelectLogo)
        Me.tabReporting.Controls.Add(Me.picCompanyLogo)
        Me.tabReporting.Controls.Add(Me.lblCompanyLogo)
        Me.tabReporting.Controls.Add(Me.txtCompanyName)
        Me.tabReporting.Controls.Add(Me.lblCompanyName)
        resources.ApplyResources(Me.tabReporting, "tabReporting")
        Me.tabReporting.Name = "tabReporting"
        Me.tabReporting.UseVisualStyleBackColor = True
        '
        'btnResetLogo
        '
        Me.btnResetLogo.Appearance.Options.UseTextOptions = True
        Me.btnResetLogo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnResetLogo.ImageOptions.Image = My.Resources.Resources.Undo16x16
        resources.ApplyResources(Me.btnResetLogo, "btnResetLogo")
        Me.btnResetLogo.Name = "btnResetLogo"
        '
        'btnResetReport
        '
        Me.btnResetReport.Appearance.Options.UseTextOptions = True
        Me.btnResetReport.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnResetReport.ImageOptions.Image = My.Resources.Resources.Undo16x16
        resources.ApplyResources(Me.btnResetReport, "btnResetReport")
        Me.btnResetReport.Name = "btnResetReport"
        '
        'btnEditReport
        '
        Me.btnEditReport.Appearance.Options.UseTextOptions = True
        Me.btnEditReport.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnEditReport.ImageOptions.Image = My.Resources.Resources.Pencil16x16
        resources.ApplyResources(Me.btnEditReport, "btnEditReport")
        Me.btnEditReport.Name = "btnEditReport"
        '
        'grdReports
        '
        resources.ApplyResources(Me.grdReports, "grdReports")
        Me.grdReports.MainView = Me.viewReports
        Me.grdReports.Name = "grdReports"
        Me.grdReports.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewReports})
        '
        'viewReports
        '
        Me.viewReports.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.viewReports.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.viewReports.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewReports.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewReports.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1})
        Me.viewReports.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.viewReports.GridControl = Me.grdReports
        Me.viewReports.Name = "viewReports"
        Me.viewReports.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewReports.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewReports.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewReports.OptionsBehavior.Editable = False
        Me.viewReports.OptionsBehavior.ReadOnly = True
        Me.viewReports.OptionsCustomization.AllowColumnMoving = False
        Me.viewReports.OptionsCustomization.AllowFilter = False
        Me.viewReports.OptionsCustomization.AllowGroup = False
        Me.viewReports.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewReports.OptionsCustomization.AllowSort = False
        Me.viewReports.OptionsMenu.EnableColumnMenu = False
        Me.viewReports.OptionsMenu.EnableFooterMenu = False
        Me.viewReports.OptionsMenu.EnableGroupPanelMenu = False
        Me.viewReports.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewReports.OptionsView.ColumnAutoWidth = False
        Me.viewReports.OptionsView.ShowGroupPanel = False
        '
        'GridColumn1
        '
        resources.ApplyResources(Me.GridColumn1, "GridColumn1")
        Me.GridColumn1.FieldName = "Name"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.AllowEdit = False
        '
        'lblReports
        '
        resources.ApplyResources(Me.lblReports, "lblReports")
        Me.lblReports.Name = "lblReports"
        '
        'btnSelectLogo
        '
        Me.btnSelectLogo.Appearance.Options.UseTextOptions = True
        Me.btnSelectLogo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnSelectLogo.ImageOptions.Image = My.Resources.Resources.Search16x16
        resources.ApplyResources(Me.btnSelectLogo, "btnSelectLogo")
        Me.btnSelectLogo.Name = "btnSelectLogo"
        '
        'picCompanyLogo
        '
        Me.picCompanyLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.picCompanyLogo, "picCompanyLogo")
        Me.picCompanyLogo.Name = "picCompanyLogo"
        Me.picCompanyLogo.TabStop = False
        '
        'lblCompanyLogo
        '
        resources.ApplyResources(Me.lblCompanyLogo, "lblCompanyLogo")
        Me.lblCompanyLogo.Name = "lblCompanyLogo"
        '
        'txtCompanyName
        '
        resources.ApplyResources(Me.txtCompanyName, "txtCompanyName")
        Me.txtCompanyName.Name = "txtCompanyName"
        '
        'lblCompanyName
        '
        resources.ApplyResources(Me.lblCompanyName, "lblCompanyName")
        Me.lblCompanyName.Name = "lblCompanyName"
        '
        'tabSlaves
        '
        Me.tabSlaves.Controls.Add(Me.btnDeleteDevice)
        Me.tabSlaves.Controls.Add(Me.btnReloadDevices)
        Me.tabSlaves.Controls.Add(Me.grdDevices)
        resources.ApplyResources(Me.tabSlaves, "tabSlaves")
        Me.tabSlaves.Name = "tabSlaves"
        Me.tabSlaves.UseVisualStyleBackColor = True
        '
        'btnDeleteDevice
        '
        resources.ApplyResources(Me.btnDeleteDevice, "btnDeleteDevice")
        Me.btnDeleteDevice.Appearance.Options.UseTextOptions = True
        Me.btnDeleteDevice.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnDeleteDevice.ImageOptions.Image = My.Resources.Resources.Delete16x16
        Me.btnDeleteDevice.Name = "btnDeleteDevice"
        '
        'btnReloadDevices
        '
        resources.ApplyResources(Me.btnReloadDevices, "btnReloadDevices")
        Me.btnReloadDevices.Appearance.Options.UseTextOptions = True
        Me.btnReloadDevices.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnReloadDevices.ImageOptions.Image = My.Resources.Resources.Refresh
        Me.btnReloadDevices.Name = "btnReloadDevices"
        '
        'grdDevices
        '
        resources.ApplyResources(Me.grdDevices, "grdDevices")
        Me.grdDevices.MainView = Me.viewDevices
        Me.grdDevices.Name = "grdDevices"
        Me.grdDevices.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewDevices})
        '
        'viewDevices
        '
        Me.viewDevices.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.viewDevices.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.viewDevices.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewDevices.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewDevices.Appearance.HideSelectionRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.viewDevices.Appearance.HideSelectionRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.viewDevices.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.viewDevices.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.viewDevices.Appearance.SelectedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.viewDevices.Appearance.SelectedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.viewDevices.Appearance.SelectedRow.Options.UseBackColor = True
        Me.viewDevices.Appearance.SelectedRow.Options.UseForeColor = True
        Me.viewDevices.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDeviceName, Me.colDeviceInfo, Me.colDeviceIP, Me.colDeviceIsConnected, Me.colDeviceUseDhcp})
        Me.viewDevices.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        GridFormatRule2.Column = Me.colDeviceIP
        GridFormatRule2.Name = "Format0"
        FormatConditionRuleValue2.Appearance.ForeColor = System.Drawing.Color.Gray
        FormatConditionRuleValue2.Appearance.Options.UseForeColor = True
        FormatConditionRuleValue2.Condition = DevExpress.XtraEditors.FormatCondition.Expression
        FormatConditionRuleValue2.Expression = "[IsConnected] = False"
        GridFormatRule2.Rule = FormatConditionRuleValue2
        Me.viewDevices.FormatRules.Add(GridFormatRule2)
        Me.viewDevices.GridControl = Me.grdDevices
        Me.viewDevices.Name = "viewDevices"
        Me.viewDevices.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewDevices.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewDevices.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewDevices.OptionsBehavior.Editable = False
        Me.viewDevices.OptionsBehavior.ReadOnly = True
        Me.viewDevices.OptionsCustomization.AllowColumnMoving = False
        Me.viewDevices.OptionsCustomization.AllowFilter = False
        Me.viewDevices.OptionsCustomization.AllowGroup = False
        Me.viewDevices.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewDevices.OptionsCustomization.AllowSort = False
        Me.viewDevices.OptionsMenu.EnableColumnMenu = False
        Me.viewDevices.OptionsMenu.EnableFooterMenu = False
        Me.viewDevices.OptionsMenu.EnableGroupPanelMenu = False
        Me.viewDevices.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewDevices.OptionsSelection.MultiSelect = True
        Me.viewDevices.OptionsView.ShowGroupPanel = False
        '
        'colDeviceName
        '
        resources.ApplyResources(Me.colDeviceName, "colDeviceName")
        Me.colDeviceName.FieldName = "DeviceName"
        Me.colDeviceName.MaxWidth = 190
        Me.colDeviceName.Name = "colDeviceName"
        Me.colDeviceName.OptionsColumn.AllowEdit = False
        '
        'colDeviceInfo
        '
        resources.ApplyResources(Me.colDeviceInfo, "colDeviceInfo")
        Me.colDeviceInfo.FieldName = "ConnectedTo"
        Me.colDeviceInfo.MaxWidth = 190
        Me.colDeviceInfo.Name = "colDeviceInfo"
        Me.colDeviceInfo.OptionsColumn.AllowEdit = False
        '
        'colDeviceIsConnected
        '
        resources.ApplyResources(Me.colDeviceIsConnected, "colDeviceIsConnected")
        Me.colDeviceIsConnected.FieldName = "IsConnected"
        Me.colDeviceIsConnected.Name = "colDeviceIsConnected"
        '
        'colDeviceUseDhcp
        '
        resources.ApplyResources(Me.colDeviceUseDhcp, "colDeviceUseDhcp")
        Me.colDeviceUseDhcp.FieldName = "UseDhcp"
        Me.colDeviceUseDhcp.Name = "colDeviceUseDhcp"
        '
        'tabMaintain
        '
        Me.tabMaintain.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.tabMaintain, "tabMaintain")
        Me.tabMaintain.Name = "tabMaintain"
        Me.tabMaintain.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.cmpnImport, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmpnExport, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmpnDBAssistent, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblExport, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDBAssistent, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmpnCompress, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.SaveLinkFileSoftwareCmp, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCompress, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.SaveLinkFileInfoLabel, 1, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'cmpnImport
        '
        Me.cmpnImport.BackColor = System.Drawing.Color.Transparent
        Me.cmpnImport.Controls.Add(Me.cmdImport)
        resources.ApplyResources(Me.cmpnImport, "cmpnImport")
        Me.cmpnImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnImport.Name = "cmpnImport"
        Me.cmpnImport.RightOffset = 24
        '
        'cmdImport
        '
        Me.cmdImport.Image = My.Resources.Resources.import22xp
        resources.ApplyResources(Me.cmdImport, "cmdImport")
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'cmpnExport
        '
        Me.cmpnExport.BackColor = System.Drawing.Color.Transparent
        Me.cmpnExport.Controls.Add(Me.cmdExport)
        resources.ApplyResources(Me.cmpnExport, "cmpnExport")
        Me.cmpnExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnExport.Name = "cmpnExport"
        Me.cmpnExport.RightOffset = 24
        '
        'cmdExport
        '
        Me.cmdExport.Image = My.Resources.Resources.export22xp
        resources.ApplyResources(Me.cmdExport, "cmdExport")
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmpnDBAssistent
        '
        Me.cmpnDBAssistent.BackColor = System.Drawing.Color.Transparent
        Me.cmpnDBAssistent.Controls.Add(Me.btnDBAssistent)
        resources.ApplyResources(Me.cmpnDBAssistent, "cmpnDBAssistent")
        Me.cmpnDBAssistent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnDBAssistent.Name = "cmpnDBAssistent"
        Me.cmpnDBAssistent.RightOffset = 12
        '
        'btnDBAssistent
        '
        Me.btnDBAssistent.Image = My.Resources.Resources.Database24x24
        resources.ApplyResources(Me.btnDBAssistent, "btnDBAssistent")
        Me.btnDBAssistent.Name = "btnDBAssistent"
        Me.btnDBAssistent.UseVisualStyleBackColor = True
        '
        'lblExport
        '
        Me.lblExport.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblExport, "lblExport")
        Me.lblExport.Name = "lblExport"
        Me.TableLayoutPanel1.SetRowSpan(Me.lblExport, 2)
        '
        'lblDBAssistent
        '
        Me.lblDBAssistent.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblDBAssistent, "lblDBAssistent")
        Me.lblDBAssistent.Name = "lblDBAssistent"
        '
        'cmpnCompress
        '
        Me.cmpnCompress.BackColor = System.Drawing.Color.Transparent
        Me.cmpnCompress.Controls.Add(Me.cmdCompress)
        resources.ApplyResources(Me.cmpnCompress, "cmpnCompress")
        Me.cmpnCompress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnCompress.Name = "cmpnCompress"
        Me.cmpnCompress.RightOffset = 12
        '
        'cmdCompress
        '
        Me.cmdCompress.Image = My.Resources.Resources.gear22xp
        resources.ApplyResources(Me.cmdCompress, "cmdCompress")
        Me.cmdCompress.Name = "cmdCompress"
        Me.cmdCompress.UseVisualStyleBackColor = True
        '
        'SaveLinkFileSoftwareCmp
        '
        Me.SaveLinkFileSoftwareCmp.BackColor = System.Drawing.Color.Transparent
        Me.SaveLinkFileSoftwareCmp.Controls.Add(Me.SaveLinkFileButton)
        resources.ApplyResources(Me.SaveLinkFileSoftwareCmp, "SaveLinkFileSoftwareCmp")
        Me.SaveLinkFileSoftwareCmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveLinkFileSoftwareCmp.Name = "SaveLinkFileSoftwareCmp"
        Me.SaveLinkFileSoftwareCmp.RightOffset = 12
        '
        'SaveLinkFileButton
        '
        Me.SaveLinkFileButton.Image = My.Resources.Resources.Save
        resources.ApplyResources(Me.SaveLinkFileButton, "SaveLinkFileButton")
        Me.SaveLinkFileButton.Name = "SaveLinkFileButton"
        Me.SaveLinkFileButton.UseVisualStyleBackColor = True
        '
        'lblCompress
        '
        Me.lblCompress.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblCompress, "lblCompress")
        Me.lblCompress.Name = "lblCompress"
        '
        'SaveLinkFileInfoLabel
        '
        Me.SaveLinkFileInfoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.SaveLinkFileInfoLabel, "SaveLinkFileInfoLabel")
        Me.SaveLinkFileInfoLabel.Name = "SaveLinkFileInfoLabel"
        '
        'tabShift
        '
        Me.tabShift.Controls.Add(Me.ShiftAdministration)
        resources.ApplyResources(Me.tabShift, "tabShift")
        Me.tabShift.Name = "tabShift"
        Me.tabShift.UseVisualStyleBackColor = True
        '
        'ShiftAdministration
        '
        resources.ApplyResources(Me.ShiftAdministration, "ShiftAdministration")
        Me.ShiftAdministration.Name = "ShiftAdministration"
        '
        'tabMarkerTemplate
        '
        Me.tabMarkerTemplate.Controls.Add(Me.chkUseMarkerTouchUI)
        Me.tabMarkerTemplate.Controls.Add(Me.grdMarkerTemplate)
        Me.tabMarkerTemplate.Controls.Add(Me.btnMoveDownMarkerTemplate)
        Me.tabMarkerTemplate.Controls.Add(Me.btnMoveUpMarkerTemplate)
        Me.tabMarkerTemplate.Controls.Add(Me.btnDeleteMarkerTemplate)
        Me.tabMarkerTemplate.Controls.Add(Me.btnEditMarkerTemplate)
        Me.tabMarkerTemplate.Controls.Add(Me.btnAddMarkerTemplate)
        Me.tabMarkerTemplate.Controls.Add(Me.lblMarkerTemplate)
        resources.ApplyResources(Me.tabMarkerTemplate, "tabMarkerTemplate")
        Me.tabMarkerTemplate.Name = "tabMarkerTemplate"
        Me.tabMarkerTemplate.UseVisualStyleBackColor = True
        '
        'chkUseMarkerTouchUI
        '
        resources.ApplyResources(Me.chkUseMarkerTouchUI, "chkUseMarkerTouchUI")
        Me.chkUseMarkerTouchUI.Name = "chkUseMarkerTouchUI"
        Me.chkUseMarkerTouchUI.UseVisualStyleBackColor = True
        '
        'grdMarkerTemplate
        '
        resources.ApplyResources(Me.grdMarkerTemplate, "grdMarkerTemplate")
        Me.grdMarkerTemplate.MainView = Me.viewMarkerTemplate
        Me.grdMarkerTemplate.Name = "grdMarkerTemplate"
        Me.grdMarkerTemplate.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemColorEdit1})
        Me.grdMarkerTemplate.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewMarkerTemplate})
        '
        'viewMarkerTemplate
        '
        Me.viewMarkerTemplate.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.viewMarkerTemplate.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.viewMarkerTemplate.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewMarkerTemplate.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewMarkerTemplate.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMarkerTemplateName, Me.colMarkerTemplateColor})
        Me.viewMarkerTemplate.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.viewMarkerTemplate.GridControl = Me.grdMarkerTemplate
        Me.viewMarkerTemplate.Name = "viewMarkerTemplate"
        Me.viewMarkerTemplate.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewMarkerTemplate.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewMarkerTemplate.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewMarkerTemplate.OptionsBehavior.Editable = False
        Me.viewMarkerTemplate.OptionsBehavior.ReadOnly = True
        Me.viewMarkerTemplate.OptionsCustomization.AllowColumnMoving = False
        Me.viewMarkerTemplate.OptionsCustomization.AllowFilter = False
        Me.viewMarkerTemplate.OptionsCustomization.AllowGroup = False
        Me.viewMarkerTemplate.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewMarkerTemplate.OptionsCustomization.AllowSort = False
        Me.viewMarkerTemplate.OptionsMenu.EnableColumnMenu = False
        Me.viewMarkerTemplate.OptionsMenu.EnableFooterMenu = False
        Me.viewMarkerTemplate.OptionsMenu.EnableGroupPanelMenu = False
        Me.viewMarkerTemplate.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewMarkerTemplate.OptionsView.ColumnAutoWidth = False
        Me.viewMarkerTemplate.OptionsView.ShowGroupPanel = False
        '
        'colMarkerTemplateName
        '
        resources.ApplyResources(Me.colMarkerTemplateName, "colMarkerTemplateName")
        Me.colMarkerTemplateName.FieldName = "Name"
        Me.colMarkerTemplateName.Name = "colMarkerTemplateName"
        '
        'colMarkerTemplateColor
        '
        Me.colMarkerTemplateColor.AppearanceHeader.Options.UseTextOptions = True
        Me.colMarkerTemplateColor.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.colMarkerTemplateColor, "colMarkerTemplateColor")
        Me.colMarkerTemplateColor.ColumnEdit = Me.RepositoryItemColorEdit1
        Me.colMarkerTemplateColor.FieldName = "Color"
        Me.colMarkerTemplateColor.Name = "colMarkerTemplateColor"
        '
        'RepositoryItemColorEdit1
        '
        resources.ApplyResources(Me.RepositoryItemColorEdit1, "RepositoryItemColorEdit1")
        Me.RepositoryItemColorEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemColorEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemColorEdit1.ColorAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemColorEdit1.Name = "RepositoryItemColorEdit1"
        Me.RepositoryItemColorEdit1.ReadOnly = True
        '
        'btnMoveDownMarkerTemplate
        '
        resources.ApplyResources(Me.btnMoveDownMarkerTemplate, "btnMoveDownMarkerTemplate")
        Me.btnMoveDownMarkerTemplate.Appearance.Options.UseTextOptions = True
        Me.btnMoveDownMarkerTemplate.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnMoveDownMarkerTemplate.ImageOptions.Image = My.Resources.Resources.Down
        Me.btnMoveDownMarkerTemplate.Name = "btnMoveDownMarkerTemplate"
        '
        'btnMoveUpMarkerTemplate
        '
        resources.ApplyResources(Me.btnMoveUpMarkerTemplate, "btnMoveUpMarkerTemplate")
        Me.btnMoveUpMarkerTemplate.Appearance.Options.UseTextOptions = True
        Me.btnMoveUpMarkerTemplate.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnMoveUpMarkerTemplate.ImageOptions.Image = My.Resources.Resources.Up16x16
        Me.btnMoveUpMarkerTemplate.Name = "btnMoveUpMarkerTemplate"
        '
        'btnDeleteMarkerTemplate
        '
        resources.ApplyResources(Me.btnDeleteMarkerTemplate, "btnDeleteMarkerTemplate")
        Me.btnDeleteMarkerTemplate.Appearance.Options.UseTextOptions = True
        Me.btnDeleteMarkerTemplate.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnDeleteMarkerTemplate.ImageOptions.Image = My.Resources.Resources.Delete16x16
        Me.btnDeleteMarkerTemplate.Name = "btnDeleteMarkerTemplate"
        '
        'btnEditMarkerTemplate
        '
        resources.ApplyResources(Me.btnEditMarkerTemplate, "btnEditMarkerTemplate")
        Me.btnEditMarkerTemplate.Appearance.Options.UseTextOptions = True
        Me.btnEditMarkerTemplate.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnEditMarkerTemplate.ImageOptions.Image = My.Resources.Resources.Pencil16x16
        Me.btnEditMarkerTemplate.Name = "btnEditMarkerTemplate"
        '
        'btnAddMarkerTemplate
        '
        resources.ApplyResources(Me.btnAddMarkerTemplate, "btnAddMarkerTemplate")
        Me.btnAddMarkerTemplate.Appearance.Options.UseTextOptions = True
        Me.btnAddMarkerTemplate.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnAddMarkerTemplate.ImageOptions.Image = My.Resources.Resources.Plus16x16
        Me.btnAddMarkerTemplate.Name = "btnAddMarkerTemplate"
        '
        'lblMarkerTemplate
        '
        resources.ApplyResources(Me.lblMarkerTemplate, "lblMarkerTemplate")
        Me.lblMarkerTemplate.Name = "lblMarkerTemplate"
        '
        'tabHideModule
        '
        Me.tabHideModule.Controls.Add(Me.cmpnDeletePassword)
        Me.tabHideModule.Controls.Add(Me.cmpnSetPassword)
        Me.tabHideModule.Controls.Add(Me.grdHideModule)
        Me.tabHideModule.Controls.Add(Me.lblModuleHiddenTitle)
        resources.ApplyResources(Me.tabHideModule, "tabHideModule")
        Me.tabHideModule.Name = "tabHideModule"
        Me.tabHideModule.UseVisualStyleBackColor = True
        '
        'cmpnDeletePassword
        '
        Me.cmpnDeletePassword.BackColor = System.Drawing.Color.Transparent
        Me.cmpnDeletePassword.Controls.Add(Me.btnDeletePassword)
        resources.ApplyResources(Me.cmpnDeletePassword, "cmpnDeletePassword")
        Me.cmpnDeletePassword.ForeColor = System.Drawing.Color.Black
        Me.cmpnDeletePassword.Name = "cmpnDeletePassword"
        Me.cmpnDeletePassword.RightOffset = 24
        '
        'btnDeletePassword
        '
        Me.btnDeletePassword.Image = My.Resources.Resources.Delete24x24
        resources.ApplyResources(Me.btnDeletePassword, "btnDeletePassword")
        Me.btnDeletePassword.Name = "btnDeletePassword"
        Me.btnDeletePassword.UseVisualStyleBackColor = True
        '
        'cmpnSetPassword
        '
        Me.cmpnSetPassword.BackColor = System.Drawing.Color.Transparent
        Me.cmpnSetPassword.Controls.Add(Me.btnEnterPassword)
        resources.ApplyResources(Me.cmpnSetPassword, "cmpnSetPassword")
        Me.cmpnSetPassword.ForeColor = System.Drawing.Color.Black
        Me.cmpnSetPassword.Name = "cmpnSetPassword"
        Me.cmpnSetPassword.RightOffset = 24
        '
        'btnEnterPassword
        '
        Me.btnEnterPassword.Image = My.Resources.Resources.Key22
        resources.ApplyResources(Me.btnEnterPassword, "btnEnterPassword")
        Me.btnEnterPassword.Name = "btnEnterPassword"
        Me.btnEnterPassword.UseVisualStyleBackColor = True
        '
        'grdHideModule
        '
        resources.ApplyResources(Me.grdHideModule, "grdHideModule")
        Me.grdHideModule.MainView = Me.viewHideModule
        Me.grdHideModule.Name = "grdHideModule"
        Me.grdHideModule.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemColorEdit2, Me.RepositoryItemCheckEdit1, Me.RepositoryItemCheckEdit2})
        Me.grdHideModule.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewHideModule})
        '
        'viewHideModule
        '
        Me.viewHideModule.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.viewHideModule.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.viewHideModule.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewHideModule.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewHideModule.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colHideModule, Me.colHideVisibility, Me.colHideModify})
        Me.viewHideModule.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.viewHideModule.GridControl = Me.grdHideModule
        Me.viewHideModule.Name = "viewHideModule"
        Me.viewHideModule.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewHideModule.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewHideModule.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewHideModule.OptionsCustomization.AllowColumnMoving = False
        Me.viewHideModule.OptionsCustomization.AllowFilter = False
        Me.viewHideModule.OptionsCustomization.AllowGroup = False
        Me.viewHideModule.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewHideModule.OptionsCustomization.AllowSort = False
        Me.viewHideModule.OptionsMenu.EnableColumnMenu = False
        Me.viewHideModule.OptionsMenu.EnableFooterMenu = False
        Me.viewHideModule.OptionsMenu.EnableGroupPanelMenu = False
        Me.viewHideModule.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewHideModule.OptionsView.ColumnAutoWidth = False
        Me.viewHideModule.OptionsView.ShowGroupPanel = False
        Me.viewHideModule.OptionsView.ShowIndicator = False
        '
        'colHideModule
        '
        resources.ApplyResources(Me.colHideModule, "colHideModule")
        Me.colHideModule.FieldName = "FunctionName"
        Me.colHideModule.Name = "colHideModule"
        Me.colHideModule.OptionsColumn.AllowEdit = False
        Me.colHideModule.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        '
        'colHideVisibility
        '
        Me.colHideVisibility.AppearanceHeader.Options.UseTextOptions = True
        Me.colHideVisibility.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.colHideVisibility, "colHideVisibility")
        Me.colHideVisibility.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.colHideVisibility.FieldName = "Enabled"
        Me.colHideVisibility.Name = "colHideVisibility"
        Me.colHideVisibility.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        '
        'RepositoryItemCheckEdit1
        '
        resources.ApplyResources(Me.RepositoryItemCheckEdit1, "RepositoryItemCheckEdit1")
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'colHideModify
        '
        resources.ApplyResources(Me.colHideModify, "colHideModify")
        Me.colHideModify.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.colHideModify.FieldName = "Editable"
        Me.colHideModify.Name = "colHideModify"
        Me.colHideModify.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        '
        'RepositoryItemCheckEdit2
        '
        resources.ApplyResources(Me.RepositoryItemCheckEdit2, "RepositoryItemCheckEdit2")
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'RepositoryItemColorEdit2
        '
        resources.ApplyResources(Me.RepositoryItemColorEdit2, "RepositoryItemColorEdit2")
        Me.RepositoryItemColorEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemColorEdit2.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemColorEdit2.ColorAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemColorEdit2.Name = "RepositoryItemColorEdit2"
        Me.RepositoryItemColorEdit2.ReadOnly = True
        '
        'lblModuleHiddenTitle
        '
        resources.ApplyResources(Me.lblModuleHiddenTitle, "lblModuleHiddenTitle")
        Me.lblModuleHiddenTitle.Name = "lblModuleHiddenTitle"
        '
        'dlgMoveDatabase
        '
        resources.ApplyResources(Me.dlgMoveDatabase, "dlgMoveDatabase")
        Me.dlgMoveDatabase.RestoreDirectory = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = My.Resources.Resources.cancel22xp
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.panOK)
        Me.panBottom.Controls.Add(Me.panCancel)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = False
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        '
        'panOK
        '
        resources.ApplyResources(Me.panOK, "panOK")
        Me.panOK.BackColor = System.Drawing.Color.Transparent
        Me.panOK.Controls.Add(Me.cmdOK)
        Me.panOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panOK.Name = "panOK"
        Me.panOK.RightOffset = 24
        '
        'cmdOK
        '
        Me.cmdOK.Image = My.Resources.Resources.Ok32x32
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'panCancel
        '
        Me.panCancel.BackColor = System.Drawing.Color.Transparent
        Me.panCancel.Controls.Add(Me.cmdCancel)
        resources.ApplyResources(Me.panCancel, "panCancel")
        Me.panCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panCancel.Name = "panCancel"
        '
        'dlgSoundFile
        '
        resources.ApplyResources(Me.dlgSoundFile, "dlgSoundFile")
        Me.dlgSoundFile.RestoreDirectory = True
        '
        'ttSoundHelp
        '
        Me.ttSoundHelp.AutoPopDelay = 99999
        Me.ttSoundHelp.InitialDelay = 500
        Me.ttSoundHelp.IsBalloon = True
        Me.ttSoundHelp.ReshowDelay = 100
        Me.ttSoundHelp.UseAnimation = False
        Me.ttSoundHelp.UseFading = False
        '
        'dlgSettingsColor
        '
        Me.dlgSettingsColor.FullOpen = True
        '
        'frmSettings
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.tabSettings)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.tabSettings.ResumeLayout(False)
        Me.tabCommon.ResumeLayout(False)
        Me.tabCommon.PerformLayout()
        CType(Me.SchichtComboboxDefaultRadioGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Page09ErrorTextCombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Page09OffTextCombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Page01AutostartViewListBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PageCommonAutostartTimeComboBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PageCommomAutostartModuleComboBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PageCommonLanguageSelectComboBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Page02Views.ResumeLayout(False)
        CType(Me.Page02ViewGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Page02ViewGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabNotifies.ResumeLayout(False)
        Me.tabNotifies.PerformLayout()
        Me.cmpnEditNotifyApp.ResumeLayout(False)
        Me.cmpnEditNotifyApp.PerformLayout()
        Me.cmpnEditSmtp.ResumeLayout(False)
        Me.cmpnEditSmtp.PerformLayout()
        Me.tabSound.ResumeLayout(False)
        Me.tabSound.PerformLayout()
        CType(Me.picSoundHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReporting.ResumeLayout(False)
        Me.tabReporting.PerformLayout()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSlaves.ResumeLayout(False)
        CType(Me.grdDevices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewDevices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMaintain.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.cmpnImport.ResumeLayout(False)
        Me.cmpnImport.PerformLayout()
        Me.cmpnExport.ResumeLayout(False)
        Me.cmpnExport.PerformLayout()
        Me.cmpnDBAssistent.ResumeLayout(False)
        Me.cmpnDBAssistent.PerformLayout()
        Me.cmpnCompress.ResumeLayout(False)
        Me.cmpnCompress.PerformLayout()
        Me.SaveLinkFileSoftwareCmp.ResumeLayout(False)
        Me.SaveLinkFileSoftwareCmp.PerformLayout()
        Me.tabShift.ResumeLayout(False)
        Me.tabMarkerTemplate.ResumeLayout(False)
        Me.tabMarkerTemplate.PerformLayout()
        CType(Me.grdMarkerTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewMarkerTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHideModule.ResumeLayout(False)
        Me.cmpnDeletePassword.ResumeLayout(False)
        Me.cmpnDeletePassword.PerformLayout()
        Me.cmpnSetPassword.ResumeLayout(False)
        Me.cmpnSetPassword.PerformLayout()
        CType(Me.grdHideModule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewHideModule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBottom.ResumeLayout(False)
        Me.panOK.ResumeLayout(False)
        Me.panOK.PerformLayout()
        Me.panCancel.ResumeLayout(False)
        Me.panCancel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
