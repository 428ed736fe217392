Partial Class SlaveConfig
    Inherits System.Windows.Forms.UserControl

    'Wegen des Designers ist die folgende Prozedur erforderlich.
    'Sie kann mit dem Windows Form-Designer geändert werden.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SlaveConfig))
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtSlaveName = New System.Windows.Forms.TextBox()
        Me.lblMacIdLabel = New System.Windows.Forms.Label()
        Me.lblMacIdText = New System.Windows.Forms.Label()
        Me.tabSlaveConfig = New System.Windows.Forms.TabControl()
        Me.tabSolid = New System.Windows.Forms.TabPage()
        Me.cboSlavesConnectionErrorProductive = New System.Windows.Forms.ComboBox()
        Me.cboSlavesOffStateProductive = New System.Windows.Forms.ComboBox()
        Me.lblConnectionError = New System.Windows.Forms.Label()
        Me.lblProductive = New System.Windows.Forms.Label()
        Me.cboStateProductive1 = New System.Windows.Forms.ComboBox()
        Me.lblSlavesOff = New System.Windows.Forms.Label()
        Me.cboStateProductive2 = New System.Windows.Forms.ComboBox()
        Me.TowerOn = New GARNELIA.WIN.Controls.SignalTower()
        Me.cboStateProductive3 = New System.Windows.Forms.ComboBox()
        Me.cboSlaveColor4 = New System.Windows.Forms.ComboBox()
        Me.cboStateProductive4 = New System.Windows.Forms.ComboBox()
        Me.cboSlaveColor1 = New System.Windows.Forms.ComboBox()
        Me.cboSlaveColor2 = New System.Windows.Forms.ComboBox()
        Me.cboSlaveColor3 = New System.Windows.Forms.ComboBox()
        Me.lblChannelColor = New System.Windows.Forms.Label()
        Me.lblChannelDesc1 = New System.Windows.Forms.Label()
        Me.lblChannel1_1 = New System.Windows.Forms.Label()
        Me.lblChannel2_1 = New System.Windows.Forms.Label()
        Me.lblChannel3_1 = New System.Windows.Forms.Label()
        Me.lblChannel4_1 = New System.Windows.Forms.Label()
        Me.cboSlaveState4 = New System.Windows.Forms.ComboBox()
        Me.cboSlaveState1 = New System.Windows.Forms.ComboBox()
        Me.cboSlaveState2 = New System.Windows.Forms.ComboBox()
        Me.cboSlaveState3 = New System.Windows.Forms.ComboBox()
        Me.tabBlink = New System.Windows.Forms.TabPage()
        Me.lblProductiveBlink = New System.Windows.Forms.Label()
        Me.cboStateProductiveBlink1 = New System.Windows.Forms.ComboBox()
        Me.cboStateProductiveBlink2 = New System.Windows.Forms.ComboBox()
        Me.cboStateProductiveBlink3 = New System.Windows.Forms.ComboBox()
        Me.cboStateProductiveBlink4 = New System.Windows.Forms.ComboBox()
        Me.lblChannelDesc2 = New System.Windows.Forms.Label()
        Me.lblChannel1_2 = New System.Windows.Forms.Label()
        Me.lblChannel2_2 = New System.Windows.Forms.Label()
        Me.lblChannel3_2 = New System.Windows.Forms.Label()
        Me.lblChannel4_2 = New System.Windows.Forms.Label()
        Me.cboSlaveBlink4 = New System.Windows.Forms.ComboBox()
        Me.cboSlaveBlink1 = New System.Windows.Forms.ComboBox()
        Me.cboSlaveBlink2 = New System.Windows.Forms.ComboBox()
        Me.cboSlaveBlink3 = New System.Windows.Forms.ComboBox()
        Me.chkChannelBlink1 = New System.Windows.Forms.CheckBox()
        Me.chkChannelBlink2 = New System.Windows.Forms.CheckBox()
        Me.chkChannelBlink3 = New System.Windows.Forms.CheckBox()
        Me.chkChannelBlink4 = New System.Windows.Forms.CheckBox()
        Me.lblChannelBlink = New System.Windows.Forms.Label()
        Me.picBlinkInfo = New System.Windows.Forms.PictureBox()
        Me.tabDesign = New System.Windows.Forms.TabPage()
        Me.cboDisplaySize = New System.Windows.Forms.ComboBox()
        Me.lblDisplaySize = New System.Windows.Forms.Label()
        Me.optDesignCounter = New System.Windows.Forms.RadioButton()
        Me.lblDesignTitle = New System.Windows.Forms.Label()
        Me.optDesignSingleLamp = New System.Windows.Forms.RadioButton()
        Me.optDesignTower = New System.Windows.Forms.RadioButton()
        Me.optDesignStandard = New System.Windows.Forms.RadioButton()
        Me.tabShiftAssignment = New System.Windows.Forms.TabPage()
        Me.SlaveConfigShiftPanelControl = New GARNELIA.WIN.SlaveConfigShiftPanel()
        Me.EditShiftAssignmentButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ttBlinkInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkShowProductive = New System.Windows.Forms.CheckBox()
        Me.tabSlaveConfig.SuspendLayout()
        Me.tabSolid.SuspendLayout()
        Me.tabBlink.SuspendLayout()
        CType(Me.picBlinkInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDesign.SuspendLayout()
        Me.tabShiftAssignment.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.Name = "lblName"
        '
        'txtSlaveName
        '
        resources.ApplyResources(Me.txtSlaveName, "txtSlaveName")
        Me.txtSlaveName.Name = "txtSlaveName"
        '
        'lblMacIdLabel
        '
        resources.ApplyResources(Me.lblMacIdLabel, "lblMacIdLabel")
        Me.lblMacIdLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMacIdLabel.Name = "lblMacIdLabel"
        '
        'lblMacIdText
        '
        resources.ApplyResources(Me.lblMacIdText, "lblMacIdText")
        Me.lblMacIdText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMacIdText.Name = "lblMacIdText"
        '
        'tabSlaveConfig
        '
        resources.ApplyResources(Me.tabSlaveConfig, "tabSlaveConfig")
        Me.tabSlaveConfig.Controls.Add(Me.tabSolid)
        Me.tabSlaveConfig.Controls.Add(Me.tabBlink)
        Me.tabSlaveConfig.Controls.Add(Me.tabDesign)
        Me.tabSlaveConfig.Controls.Add(Me.tabShiftAssignment)
        Me.tabSlaveConfig.Name = "tabSlaveConfig"
        Me.tabSlaveConfig.SelectedIndex = 0
        '
        'tabSolid
        '
        Me.tabSolid.Controls.Add(Me.cboSlavesConnectionErrorProductive)
        Me.tabSolid.Controls.Add(Me.cboSlavesOffStateProductive)
        Me.tabSolid.Controls.Add(Me.lblConnectionError)
        Me.tabSolid.Controls.Add(Me.lblProductive)
        Me.tabSolid.Controls.Add(Me.cboStateProductive1)
        Me.tabSolid.Controls.Add(Me.lblSlavesOff)
        Me.tabSolid.Controls.Add(Me.cboStateProductive2)
        Me.tabSolid.Controls.Add(Me.TowerOn)
        Me.tabSolid.Controls.Add(Me.cboStateProductive3)
        Me.tabSolid.Controls.Add(Me.cboSlaveColor4)
        Me.tabSolid.Controls.Add(Me.cboStateProductive4)
        Me.tabSolid.Controls.Add(Me.cboSlaveColor1)
        Me.tabSolid.Controls.Add(Me.cboSlaveColor2)
        Me.tabSolid.Controls.Add(Me.cboSlaveColor3)
        Me.tabSolid.Controls.Add(Me.lblChannelColor)
        Me.tabSolid.Controls.Add(Me.lblChannelDesc1)
        Me.tabSolid.Controls.Add(Me.lblChannel1_1)
        Me.tabSolid.Controls.Add(Me.lblChannel2_1)
        Me.tabSolid.Controls.Add(Me.lblChannel3_1)
        Me.tabSolid.Controls.Add(Me.lblChannel4_1)
        Me.tabSolid.Controls.Add(Me.cboSlaveState4)
        Me.tabSolid.Controls.Add(Me.cboSlaveState1)
        Me.tabSolid.Controls.Add(Me.cboSlaveState2)
        Me.tabSolid.Controls.Add(Me.cboSlaveState3)
        resources.ApplyResources(Me.tabSolid, "tabSolid")
        Me.tabSolid.Name = "tabSolid"
        Me.tabSolid.UseVisualStyleBackColor = True
        '
        'cboSlavesConnectionErrorProductive
        '
        Me.cboSlavesConnectionErrorProductive.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboSlavesConnectionErrorProductive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlavesConnectionErrorProductive.FormattingEnabled = True
        resources.ApplyResources(Me.cboSlavesConnectionErrorProductive, "cboSlavesConnectionErrorProductive")
        Me.cboSlavesConnectionErrorProductive.Name = "cboSlavesConnectionErrorProductive"
        '
        'cboSlavesOffStateProductive
        '
        Me.cboSlavesOffStateProductive.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboSlavesOffStateProductive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlavesOffStateProductive.FormattingEnabled = True
        resources.ApplyResources(Me.cboSlavesOffStateProductive, "cboSlavesOffStateProductive")
        Me.cboSlavesOffStateProductive.Name = "cboSlavesOffStateProductive"
        '
        'lblConnectionError
        '
        resources.ApplyResources(Me.lblConnectionError, "lblConnectionError")
        Me.lblConnectionError.Name = "lblConnectionError"
        '
        'lblProductive
        '
        resources.ApplyResources(Me.lblProductive, "lblProductive")
        Me.lblProductive.Name = "lblProductive"
        '
        'cboStateProductive1
        '
        Me.cboStateProductive1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboStateProductive1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateProductive1.FormattingEnabled = True
        resources.ApplyResources(Me.cboStateProductive1, "cboStateProductive1")
        Me.cboStateProductive1.Name = "cboStateProductive1"
        '
        'lblSlavesOff
        '
        resources.ApplyResources(Me.lblSlavesOff, "lblSlavesOff")
        Me.lblSlavesOff.Name = "lblSlavesOff"
        '
        'cboStateProductive2
        '
        Me.cboStateProductive2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboStateProductive2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateProductive2.FormattingEnabled = True
        resources.ApplyResources(Me.cboStateProductive2, "cboStateProductive2")
        Me.cboStateProductive2.Name = "cboStateProductive2"
        '
        'TowerOn
        '
        Me.TowerOn.BackColor = System.Drawing.Color.Transparent
        Me.TowerOn.BlinkHidden = False
        Me.TowerOn.DisplayMode = GARNELIA.WIN.SlaveDisplayMode.StandardSmallSizeTwoLevels
        Me.TowerOn.EnableHotState = True
        Me.TowerOn.ErrorState = False
        Me.TowerOn.HasState1 = False
        Me.TowerOn.HasState2 = False
        Me.TowerOn.HasState3 = False
        Me.TowerOn.HasState4 = False
        resources.ApplyResources(Me.TowerOn, "TowerOn")
        Me.TowerOn.Name = "TowerOn"
        Me.TowerOn.SlaveState1 = True
        Me.TowerOn.SlaveState1Blink = False
        Me.TowerOn.SlaveState2 = True
        Me.TowerOn.SlaveState2Blink = False
        Me.TowerOn.SlaveState3 = True
        Me.TowerOn.SlaveState3Blink = False
        Me.TowerOn.SlaveState4 = True
        Me.TowerOn.SlaveState4Blink = False
        Me.TowerOn.StateColor1 = GARNELIA.WinSpy.One.Const.State.State_Green
        Me.TowerOn.StateColor2 = GARNELIA.WinSpy.One.Const.State.State_Green
        Me.TowerOn.StateColor3 = GARNELIA.WinSpy.One.Const.State.State_Green
        Me.TowerOn.StateColor4 = GARNELIA.WinSpy.One.Const.State.State_Green
        '
        'cboStateProductive3
        '
        Me.cboStateProductive3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboStateProductive3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateProductive3.FormattingEnabled = True
        resources.ApplyResources(Me.cboStateProductive3, "cboStateProductive3")
        Me.cboStateProductive3.Name = "cboStateProductive3"
        '
        'cboSlaveColor4
        '
        resources.ApplyResources(Me.cboSlaveColor4, "cboSlaveColor4")
        Me.cboSlaveColor4.BackColor = System.Drawing.SystemColors.Window
        Me.cboSlaveColor4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboSlaveColor4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlaveColor4.FormattingEnabled = True
        Me.cboSlaveColor4.Name = "cboSlaveColor4"
        '
        'cboStateProductive4
        '
        Me.cboStateProductive4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboStateProductive4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateProductive4.FormattingEnabled = True
        Me.cboStateProductive4.Items.AddRange(New Object() {resources.GetString("cboStateProductive4.Items"), resources.GetString("cboStateProductive4.Items1"), resources.GetString("cboStateProductive4.Items2")})
        resources.ApplyResources(Me.cboStateProductive4, "cboStateProductive4")
        Me.cboStateProductive4.Name = "cboStateProductive4"
        '
        'cboSlaveColor1
        '
        resources.ApplyResources(Me.cboSlaveColor1, "cboSlaveColor1")
        Me.cboSlaveColor1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboSlaveColor1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlaveColor1.FormattingEnabled = True
        Me.cboSlaveColor1.Name = "cboSlaveColor1"
        '
        'cboSlaveColor2
        '
        resources.ApplyResources(Me.cboSlaveColor2, "cboSlaveColor2")
        Me.cboSlaveColor2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboSlaveColor2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlaveColor2.FormattingEnabled = True
        Me.cboSlaveColor2.Name = "cboSlaveColor2"
        '
        'cboSlaveColor3
        '
        resources.ApplyResources(Me.cboSlaveColor3, "cboSlaveColor3")
        Me.cboSlaveColor3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboSlaveColor3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSlaveColor3.FormattingEnabled = True
        Me.cboSlaveColor3.Name = "cboSlaveColor3"
        '
        'lblChannelColor
        '
        resources.ApplyResources(Me.lblChannelColor, "lblChannelColor")
        Me.lblChannelColor.Name = "lblChannelColor"
        '
        'lblChannelDesc1
        '
        resources.ApplyResources(Me.lblChannelDesc1, "lblChannelDesc1")
        Me.lblChannelDesc1.Name = "lblChannelDesc1"
        '
        'lblChannel1_1
        '
        resources.ApplyResources(Me.lblChannel1_1, "lblChannel1_1")
        Me.lblChannel1_1.Name = "lblChannel1_1"
        '
        'lblChannel2_1
        '
        resources.ApplyResources(Me.lblChannel2_1, "lblChannel2_1")
        Me.lblChannel2_1.Name = "lblChannel2_1"
        '
        'lblChannel3_1
        '
        resources.ApplyResources(Me.lblChannel3_1, "lblChannel3_1")
        Me.lblChannel3_1.Name = "lblChannel3_1"
        '
        'lblChannel4_1
        '
        resources.ApplyResources(Me.lblChannel4_1, "lblChannel4_1")
        Me.lblChannel4_1.Name = "lblChannel4_1"
        '
        'cboSlaveState4
        '
        resources.ApplyResources(Me.cboSlaveState4, "cboSlaveState4")
        Me.cboSlaveState4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSlaveState4.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSlaveState4.FormattingEnabled = True
        Me.cboSlaveState4.Name = "cboSlaveState4"
        '
        'cboSlaveState1
        '
        resources.ApplyResources(Me.cboSlaveState1, "cboSlaveState1")
        Me.cboSlaveState1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSlaveState1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSlaveState1.FormattingEnabled = True
        Me.cboSlaveState1.Name = "cboSlaveState1"
        '
        'cboSlaveState2
        '
        resources.ApplyResources(Me.cboSlaveState2, "cboSlaveState2")
        Me.cboSlaveState2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSlaveState2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSlaveState2.FormattingEnabled = True
        Me.cboSlaveState2.Name = "cboSlaveState2"
        '
        'cboSlaveState3
        '
        resources.ApplyResources(Me.cboSlaveState3, "cboSlaveState3")
        Me.cboSlaveState3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSlaveState3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSlaveState3.FormattingEnabled = True
        Me.cboSlaveState3.Name = "cboSlaveState3"
        '
        'tabBlink
        '
        Me.tabBlink.Controls.Add(Me.lblProductiveBlink)
        Me.tabBlink.Controls.Add(Me.cboStateProductiveBlink1)
        Me.tabBlink.Controls.Add(Me.cboStateProductiveBlink2)
        Me.tabBlink.Controls.Add(Me.cboStateProductiveBlink3)
        Me.tabBlink.Controls.Add(Me.cboStateProductiveBlink4)
        Me.tabBlink.Controls.Add(Me.lblChannelDesc2)
        Me.tabBlink.Controls.Add(Me.lblChannel1_2)
        Me.tabBlink.Controls.Add(Me.lblChannel2_2)
        Me.tabBlink.Controls.Add(Me.lblChannel3_2)
        Me.tabBlink.Controls.Add(Me.lblChannel4_2)
        Me.tabBlink.Controls.Add(Me.cboSlaveBlink4)
        Me.tabBlink.Controls.Add(Me.cboSlaveBlink1)
        Me.tabBlink.Controls.Add(Me.cboSlaveBlink2)
        Me.tabBlink.Controls.Add(Me.cboSlaveBlink3)
        Me.tabBlink.Controls.Add(Me.chkChannelBlink1)
        Me.tabBlink.Controls.Add(Me.chkChannelBlink2)
        Me.tabBlink.Controls.Add(Me.chkChannelBlink3)
        Me.tabBlink.Controls.Add(Me.chkChannelBlink4)
        Me.tabBlink.Controls.Add(Me.lblChannelBlink)
        Me.tabBlink.Controls.Add(Me.picBlinkInfo)
        resources.ApplyResources(Me.tabBlink, "tabBlink")
        Me.tabBlink.Name = "tabBlink"
        Me.tabBlink.UseVisualStyleBackColor = True
        '
        'lblProductiveBlink
        '
        resources.ApplyResources(Me.lblProductiveBlink, "lblProductiveBlink")
        Me.lblProductiveBlink.Name = "lblProductiveBlink"
        '
        'cboStateProductiveBlink1
        '
        resources.ApplyResources(Me.cboStateProductiveBlink1, "cboStateProductiveBlink1")
        Me.cboStateProductiveBlink1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboStateProductiveBlink1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateProductiveBlink1.FormattingEnabled = True
        Me.cboStateProductiveBlink1.Name = "cboStateProductiveBlink1"
        '
        'cboStateProductiveBlink2
        '
        resources.ApplyResources(Me.cboStateProductiveBlink2, "cboStateProductiveBlink2")
        Me.cboStateProductiveBlink2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboStateProductiveBlink2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateProductiveBlink2.FormattingEnabled = True
        Me.cboStateProductiveBlink2.Name = "cboStateProductiveBlink2"
        '
        'cboStateProductiveBlink3
        '
        resources.ApplyResources(Me.cboStateProductiveBlink3, "cboStateProductiveBlink3")
        Me.cboStateProductiveBlink3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboStateProductiveBlink3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateProductiveBlink3.FormattingEnabled = True
        Me.cboStateProductiveBlink3.Name = "cboStateProductiveBlink3"
        '
        'cboStateProductiveBlink4
        '
        resources.ApplyResources(Me.cboStateProductiveBlink4, "cboStateProductiveBlink4")
        Me.cboStateProductiveBlink4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboStateProductiveBlink4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateProductiveBlink4.FormattingEnabled = True
        Me.cboStateProductiveBlink4.Items.AddRange(New Object() {resources.GetString("cboStateProductiveBlink4.Items"), resources.GetString("cboStateProductiveBlink4.Items1"), resources.GetString("cboStateProductiveBlink4.Items2")})
        Me.cboStateProductiveBlink4.Name = "cboStateProductiveBlink4"
        '
        'lblChannelDesc2
        '
        resources.ApplyResources(Me.lblChannelDesc2, "lblChannelDesc2")
        Me.lblChannelDesc2.Name = "lblChannelDesc2"
        '
        'lblChannel1_2
        '
        resources.ApplyResources(Me.lblChannel1_2, "lblChannel1_2")
        Me.lblChannel1_2.Name = "lblChannel1_2"
        '
        'lblChannel2_2
        '
        resources.ApplyResources(Me.lblChannel2_2, "lblChannel2_2")
        Me.lblChannel2_2.Name = "lblChannel2_2"
        '
        'lblChannel3_2
        '
        resources.ApplyResources(Me.lblChannel3_2, "lblChannel3_2")
        Me.lblChannel3_2.Name = "lblChannel3_2"
        '
        'lblChannel4_2
        '
        resources.ApplyResources(Me.lblChannel4_2, "lblChannel4_2")
        Me.lblChannel4_2.Name = "lblChannel4_2"
        '
        'cboSlaveBlink4
        '
        resources.ApplyResources(Me.cboSlaveBlink4, "cboSlaveBlink4")
        Me.cboSlaveBlink4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSlaveBlink4.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSlaveBlink4.FormattingEnabled = True
        Me.cboSlaveBlink4.Name = "cboSlaveBlink4"
        '
        'cboSlaveBlink1
        '
        resources.ApplyResources(Me.cboSlaveBlink1, "cboSlaveBlink1")
        Me.cboSlaveBlink1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSlaveBlink1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSlaveBlink1.FormattingEnabled = True
        Me.cboSlaveBlink1.Name = "cboSlaveBlink1"
        '
        'cboSlaveBlink2
        '
        resources.ApplyResources(Me.cboSlaveBlink2, "cboSlaveBlink2")
        Me.cboSlaveBlink2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSlaveBlink2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSlaveBlink2.FormattingEnabled = True
        Me.cboSlaveBlink2.Name = "cboSlaveBlink2"
        '
        'cboSlaveBlink3
        '
        resources.ApplyResources(Me.cboSlaveBlink3, "cboSlaveBlink3")
        Me.cboSlaveBlink3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSlaveBlink3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSlaveBlink3.FormattingEnabled = True
        Me.cboSlaveBlink3.Name = "cboSlaveBlink3"
        '
        'chkChannelBlink1
        '
        resources.ApplyResources(Me.chkChannelBlink1, "chkChannelBlink1")
        Me.chkChannelBlink1.Name = "chkChannelBlink1"
        Me.chkChannelBlink1.UseVisualStyleBackColor = True
        '
        'chkChannelBlink2
        '
        resources.ApplyResources(Me.chkChannelBlink2, "chkChannelBlink2")
        Me.chkChannelBlink2.Name = "chkChannelBlink2"
        Me.chkChannelBlink2.UseVisualStyleBackColor = True
        '
        'chkChannelBlink3
        '
        resources.ApplyResources(Me.chkChannelBlink3, "chkChannelBlink3")
        Me.chkChannelBlink3.Name = "chkChannelBlink3"
        Me.chkChannelBlink3.UseVisualStyleBackColor = True
        '
        'chkChannelBlink4
        '
        resources.ApplyResources(Me.chkChannelBlink4, "chkChannelBlink4")
        Me.chkChannelBlink4.Name = "chkChannelBlink4"
        Me.chkChannelBlink4.UseVisualStyleBackColor = True
        '
        'lblChannelBlink
        '
        resources.ApplyResources(Me.lblChannelBlink, "lblChannelBlink")
        Me.lblChannelBlink.Name = "lblChannelBlink"
        '
        'picBlinkInfo
        '
        resources.ApplyResources(Me.picBlinkInfo, "picBlinkInfo")
        Me.picBlinkInfo.Image = My.Resources.Resources.Help
        Me.picBlinkInfo.Name = "picBlinkInfo"
        Me.picBlinkInfo.TabStop = False
        '
        'tabDesign
        '
        Me.tabDesign.Controls.Add(Me.cboDisplaySize)
        Me.tabDesign.Controls.Add(Me.lblDisplaySize)
        Me.tabDesign.Controls.Add(Me.optDesignCounter)
        Me.tabDesign.Controls.Add(Me.lblDesignTitle)
        Me.tabDesign.Controls.Add(Me.optDesignSingleLamp)
        Me.tabDesign.Controls.Add(Me.optDesignTower)
        Me.tabDesign.Controls.Add(Me.optDesignStandard)
        resources.ApplyResources(Me.tabDesign, "tabDesign")
        Me.tabDesign.Name = "tabDesign"
        Me.tabDesign.UseVisualStyleBackColor = True
        '
        'cboDisplaySize
        '
        Me.cboDisplaySize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisplaySize.FormattingEnabled = True
        resources.ApplyResources(Me.cboDisplaySize, "cboDisplaySize")
        Me.cboDisplaySize.Name = "cboDisplaySize"
        '
        'lblDisplaySize
        '
        resources.ApplyResources(Me.lblDisplaySize, "lblDisplaySize")
        Me.lblDisplaySize.Name = "lblDisplaySize"
        '
        'optDesignCounter
        '
        Me.optDesignCounter.Image = My.Resources.Resources.VIEW_CONTROLCENTER_COUNTER
        resources.ApplyResources(Me.optDesignCounter, "optDesignCounter")
        Me.optDesignCounter.Name = "optDesignCounter"
        Me.optDesignCounter.UseVisualStyleBackColor = True
        '
        'lblDesignTitle
        '
        resources.ApplyResources(Me.lblDesignTitle, "lblDesignTitle")
        Me.lblDesignTitle.Name = "lblDesignTitle"
        '
        'optDesignSingleLamp
        '
        Me.optDesignSingleLamp.Image = My.Resources.Resources.einzel
        resources.ApplyResources(Me.optDesignSingleLamp, "optDesignSingleLamp")
        Me.optDesignSingleLamp.Name = "optDesignSingleLamp"
        Me.optDesignSingleLamp.UseVisualStyleBackColor = True
        '
        'optDesignTower
        '
        Me.optDesignTower.Image = My.Resources.Resources.SLAVE_ICON
        resources.ApplyResources(Me.optDesignTower, "optDesignTower")
        Me.optDesignTower.Name = "optDesignTower"
        Me.optDesignTower.UseVisualStyleBackColor = True
        '
        'optDesignStandard
        '
        Me.optDesignStandard.Checked = True
        Me.optDesignStandard.Image = My.Resources.Resources.std
        resources.ApplyResources(Me.optDesignStandard, "optDesignStandard")
        Me.optDesignStandard.Name = "optDesignStandard"
        Me.optDesignStandard.TabStop = True
        Me.optDesignStandard.UseVisualStyleBackColor = True
        '
        'tabShiftAssignment
        '
        Me.tabShiftAssignment.Controls.Add(Me.SlaveConfigShiftPanelControl)
        Me.tabShiftAssignment.Controls.Add(Me.EditShiftAssignmentButton)
        resources.ApplyResources(Me.tabShiftAssignment, "tabShiftAssignment")
        Me.tabShiftAssignment.Name = "tabShiftAssignment"
        Me.tabShiftAssignment.UseVisualStyleBackColor = True
        '
        'SlaveConfigShiftPanelControl
        '
        resources.ApplyResources(Me.SlaveConfigShiftPanelControl, "SlaveConfigShiftPanelControl")
        Me.SlaveConfigShiftPanelControl.Name = "SlaveConfigShiftPanelControl"
        '
        'EditShiftAssignmentButton
        '
        resources.ApplyResources(Me.EditShiftAssignmentButton, "EditShiftAssignmentButton")
        Me.EditShiftAssignmentButton.Appearance.Options.UseTextOptions = True
        Me.EditShiftAssignmentButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.EditShiftAssignmentButton.ImageOptions.Image = My.Resources.Resources.Pencil16x16
        Me.EditShiftAssignmentButton.Name = "EditShiftAssignmentButton"
        '
        'chkShowProductive
        '
        resources.ApplyResources(Me.chkShowProductive, "chkShowProductive")
        Me.chkShowProductive.BackColor = System.Drawing.SystemColors.Window
        Me.chkShowProductive.Checked = True
        Me.chkShowProductive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowProductive.Name = "chkShowProductive"
        Me.chkShowProductive.UseVisualStyleBackColor = False
        '
        'SlaveConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.chkShowProductive)
        Me.Controls.Add(Me.tabSlaveConfig)
        Me.Controls.Add(Me.lblMacIdText)
        Me.Controls.Add(Me.txtSlaveName)
        Me.Controls.Add(Me.lblMacIdLabel)
        Me.Controls.Add(Me.lblName)
        Me.Name = "SlaveConfig"
        Me.tabSlaveConfig.ResumeLayout(False)
        Me.tabSolid.ResumeLayout(False)
        Me.tabSolid.PerformLayout()
        Me.tabBlink.ResumeLayout(False)
        Me.tabBlink.PerformLayout()
        CType(Me.picBlinkInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDesign.ResumeLayout(False)
        Me.tabDesign.PerformLayout()
        Me.tabShiftAssignment.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblName As Label
    Friend WithEvents txtSlaveName As TextBox
    Friend WithEvents lblMacIdLabel As Label
End Class
