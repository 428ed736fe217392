Partial Class frmSetupAssistent
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupAssistent))
        Me.panTop = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.cmpnClose = New Softwork.Controls.SWCmPn()
        Me.grpClose = New System.Windows.Forms.Button()
        Me.cmpnNext = New Softwork.Controls.SWCmPn()
        Me.grpNext = New System.Windows.Forms.Button()
        Me.panConfig2ScanMaster = New System.Windows.Forms.Panel()
        Me.picMasterDeviceFound = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.lbl2AutoscanTitle = New System.Windows.Forms.Label()
        Me.prgAutoScanMaster = New System.Windows.Forms.ProgressBar()
        Me.txtMasterScanStatus = New System.Windows.Forms.TextBox()
        Me.lbl2Title = New System.Windows.Forms.Label()
        Me.lbl2MasterDeviceTitle = New System.Windows.Forms.Label()
        Me.btnSearchMaster = New System.Windows.Forms.Button()
        Me.lbl2Description = New System.Windows.Forms.Label()
        Me.panConfig3ConfigMaster = New System.Windows.Forms.Panel()
        Me.lbl4ChannelWarning = New System.Windows.Forms.Label()
        Me.cboMasterChannel = New System.Windows.Forms.ComboBox()
        Me.lbl3Channel = New System.Windows.Forms.Label()
        Me.lbl3Next = New System.Windows.Forms.Label()
        Me.lbl3NameDesc = New System.Windows.Forms.Label()
        Me.lbl3Title = New System.Windows.Forms.Label()
        Me.txtMasterName = New System.Windows.Forms.TextBox()
        Me.lbl3Name = New System.Windows.Forms.Label()
        Me.lbl3Description = New System.Windows.Forms.Label()
        Me.panConfig4ScanSlave = New System.Windows.Forms.Panel()
        Me.picSlaveDeviceFound = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.lbl4AutoscanSlave = New System.Windows.Forms.Label()
        Me.prgAutoScanSlave = New System.Windows.Forms.ProgressBar()
        Me.txtSlaveScanStatus = New System.Windows.Forms.TextBox()
        Me.lbl4SearchSlave = New System.Windows.Forms.Label()
        Me.btnSearchSlave = New System.Windows.Forms.Button()
        Me.lbl4Description = New System.Windows.Forms.Label()
        Me.lbl4Title = New System.Windows.Forms.Label()
        Me.panConfig5ConfigSlave = New System.Windows.Forms.Panel()
        Me.lbl5Description = New System.Windows.Forms.Label()
        Me.SlaveConfig = New GARNELIA.WIN.SlaveConfig()
        Me.lbl5Next = New System.Windows.Forms.Label()
        Me.lbl5Master = New System.Windows.Forms.Label()
        Me.cboMasterForSlave = New System.Windows.Forms.ComboBox()
        Me.lbl5Title = New System.Windows.Forms.Label()
        Me.panConfig6Finish = New System.Windows.Forms.Panel()
        Me.optSlaveConfig = New System.Windows.Forms.RadioButton()
        Me.optMasterConfig = New System.Windows.Forms.RadioButton()
        Me.optFinishConfig = New System.Windows.Forms.RadioButton()
        Me.lbl6Next = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lbl6Title = New System.Windows.Forms.Label()
        Me.lbl6Description = New System.Windows.Forms.Label()
        Me.tmrAutoScanMaster = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoScanSlave = New System.Windows.Forms.Timer(Me.components)
        Me.panConfig0PackageSelect = New System.Windows.Forms.Panel()
        Me.lbl0Description = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lbl0Title = New System.Windows.Forms.Label()
        Me.panConfig7WINtelligentFinish = New System.Windows.Forms.Panel()
        Me.lbl7Slaves = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.lbl7Description = New System.Windows.Forms.Label()
        Me.lbl7Title = New System.Windows.Forms.Label()
        Me.panConfig8Start = New System.Windows.Forms.Panel()
        Me.btn8ConfigSlave = New System.Windows.Forms.Button()
        Me.cmpn8ConfigSlave = New Softwork.Controls.SWCmPn()
        Me.btn8ConfigMaster = New System.Windows.Forms.Button()
        Me.cmpn8ConfigMaster = New Softwork.Controls.SWCmPn()
        Me.btn8SwitchUSBEth = New System.Windows.Forms.Button()
        Me.cmpn8SwitchUSBEth = New Softwork.Controls.SWCmPn()
        Me.lbl8Caption = New System.Windows.Forms.Label()
        Me.btn8FWUpdate = New System.Windows.Forms.Button()
        Me.btn8ChangeChannel = New System.Windows.Forms.Button()
        Me.cmpn8FWUpdate = New Softwork.Controls.SWCmPn()
        Me.cmpn8ChangeChannel = New Softwork.Controls.SWCmPn()
        Me.panConfig9MasterReplacement = New System.Windows.Forms.Panel()
        Me.lbl9Description = New System.Windows.Forms.Label()
        Me.lbl9Hint = New System.Windows.Forms.Label()
        Me.lbl9ComboTitle = New System.Windows.Forms.Label()
        Me.cbo9Master = New System.Windows.Forms.ComboBox()
        Me.lbl9Title = New System.Windows.Forms.Label()
        Me.panConfig10SwitchPowerOn = New System.Windows.Forms.Panel()
        Me.ctl10PowerOnStateTower = New GARNELIA.WIN.Controls.SignalTower()
        Me.lbl10Channel1 = New System.Windows.Forms.Label()
        Me.lbl10Channel2 = New System.Windows.Forms.Label()
        Me.lbl10Channel3 = New System.Windows.Forms.Label()
        Me.lbl10Channel4 = New System.Windows.Forms.Label()
        Me.cbo10PowerOnState4 = New System.Windows.Forms.ComboBox()
        Me.cbo10PowerOnState1 = New System.Windows.Forms.ComboBox()
        Me.cbo10PowerOnState2 = New System.Windows.Forms.ComboBox()
        Me.cbo10PowerOnState3 = New System.Windows.Forms.ComboBox()
        Me.lbl10Title = New System.Windows.Forms.Label()
        Me.lbl10Description = New System.Windows.Forms.Label()
        Me.panConfig11SwitchExtern = New System.Windows.Forms.Panel()
        Me.lbl11SwitchExtern = New System.Windows.Forms.Label()
        Me.lbl11Tier1 = New System.Windows.Forms.Label()
        Me.lbl11Tier2 = New System.Windows.Forms.Label()
        Me.lbl11Tier3 = New System.Windows.Forms.Label()
        Me.lbl11Tier4 = New System.Windows.Forms.Label()
        Me.lbl11Tier5 = New System.Windows.Forms.Label()
        Me.pic11SwitchExtern = New System.Windows.Forms.PictureBox()
        Me.lbl11Warning = New System.Windows.Forms.Label()
        Me.pic11Warning = New System.Windows.Forms.PictureBox()
        Me.lbl11Manual = New System.Windows.Forms.Label()
        Me.opt11SwitchExternOn = New System.Windows.Forms.RadioButton()
        Me.opt11SwitchExternOff = New System.Windows.Forms.RadioButton()
        Me.lbl11Title = New System.Windows.Forms.Label()
        Me.lbl11Description = New System.Windows.Forms.Label()
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.panConfig13EthernetMaster1 = New System.Windows.Forms.Panel()
        Me.link13Manual = New System.Windows.Forms.LinkLabel()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.lbl13AdvSettingsInfo = New DevExpress.XtraEditors.LabelControl()
        Me.lbl13DHCPInfo = New DevExpress.XtraEditors.LabelControl()
        Me.chk13AdvancedConfig = New DevExpress.XtraEditors.CheckEdit()
        Me.txt13DNSServer = New GARNELIA.WIN.IPEdit()
        Me.txt13Gateway = New GARNELIA.WIN.IPEdit()
        Me.txt13Netmask = New GARNELIA.WIN.IPEdit()
        Me.txt13IPAddress = New GARNELIA.WIN.IPEdit()
        Me.pic13Warning = New System.Windows.Forms.PictureBox()
        Me.lbl13SubnetDesc = New DevExpress.XtraEditors.LabelControl()
        Me.lbl13IPAddressDesc = New DevExpress.XtraEditors.LabelControl()
        Me.opt13UseStatic = New DevExpress.XtraEditors.CheckEdit()
        Me.opt13UseDHCP = New DevExpress.XtraEditors.CheckEdit()
        Me.lbl13DNSServerTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lbl13GatewayTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lbl13SubnetTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lbl13IPAddressTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lbl13Title = New System.Windows.Forms.Label()
        Me.panConfig12WaitReconnect = New System.Windows.Forms.Panel()
        Me.lbl12Description = New System.Windows.Forms.Label()
        Me.prg12WaitImage = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.panConfig14EthernetMaster2 = New System.Windows.Forms.Panel()
        Me.lbl14PortDesc = New System.Windows.Forms.Label()
        Me.lbl14Description = New System.Windows.Forms.Label()
        Me.lbl14Title = New System.Windows.Forms.Label()
        Me.txt14IP = New DevExpress.XtraEditors.TextEdit()
        Me.lbl14IPTitle = New System.Windows.Forms.Label()
        Me.txt14Port = New DevExpress.XtraEditors.SpinEdit()
        Me.lbl14PortTitle = New System.Windows.Forms.Label()
        Me.tmrWaitReconnect = New System.Windows.Forms.Timer(Me.components)
        Me.panConfig15SwitchUSBEth = New System.Windows.Forms.Panel()
        Me.pic15Connected = New System.Windows.Forms.PictureBox()
        Me.pic15Description = New System.Windows.Forms.PictureBox()
        Me.lbl15SearchTitle = New System.Windows.Forms.Label()
        Me.prg15Search = New System.Windows.Forms.ProgressBar()
        Me.txt15EthMaster = New System.Windows.Forms.TextBox()
        Me.lbl15EthMasterTitle = New System.Windows.Forms.Label()
        Me.txt15UsbMaster = New System.Windows.Forms.TextBox()
        Me.lbl15UsbMasterTitle = New System.Windows.Forms.Label()
        Me.btn15Search = New System.Windows.Forms.Button()
        Me.lbl15Description = New System.Windows.Forms.Label()
        Me.lbl15Title = New System.Windows.Forms.Label()
        Me.tmr15ScanSwitch = New System.Windows.Forms.Timer(Me.components)
        Me.bgSwitchMaster = New System.ComponentModel.BackgroundWorker()
        Me.panConfig16SwitchSuccess = New System.Windows.Forms.Panel()
        Me.pic16Check = New System.Windows.Forms.PictureBox()
        Me.lbl16Next = New System.Windows.Forms.Label()
        Me.lbl16LabelDescription = New System.Windows.Forms.Label()
        Me.pic16Label = New System.Windows.Forms.PictureBox()
        Me.lbl16Description = New System.Windows.Forms.Label()
        Me.lbl16Title = New System.Windows.Forms.Label()
        Me.panTop.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBottom.SuspendLayout()
        Me.cmpnClose.SuspendLayout()
        Me.cmpnNext.SuspendLayout()
        Me.panConfig2ScanMaster.SuspendLayout()
        CType(Me.picMasterDeviceFound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panConfig3ConfigMaster.SuspendLayout()
        Me.panConfig4ScanSlave.SuspendLayout()
        CType(Me.picSlaveDeviceFound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panConfig5ConfigSlave.SuspendLayout()
        Me.panConfig6Finish.SuspendLayout()
        Me.panConfig0PackageSelect.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panConfig7WINtelligentFinish.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panConfig8Start.SuspendLayout()
        Me.panConfig9MasterReplacement.SuspendLayout()
        Me.panConfig10SwitchPowerOn.SuspendLayout()
        Me.panConfig11SwitchExtern.SuspendLayout()
        CType(Me.pic11SwitchExtern, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic11Warning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panConfig13EthernetMaster1.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk13AdvancedConfig.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic13Warning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opt13UseStatic.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opt13UseDHCP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panConfig12WaitReconnect.SuspendLayout()
        Me.panConfig14EthernetMaster2.SuspendLayout()
        CType(Me.txt14IP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt14Port.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panConfig15SwitchUSBEth.SuspendLayout()
        CType(Me.pic15Connected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic15Description, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panConfig16SwitchSuccess.SuspendLayout()
        CType(Me.pic16Check, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic16Label, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panTop
        '
        resources.ApplyResources(Me.panTop, "panTop")
        Me.panTop.BackColor = System.Drawing.Color.White
        Me.panTop.BackgroundImage = My.Resources.Resources.streifen_2
        Me.panTop.Controls.Add(Me.PictureBox1)
        Me.panTop.Name = "panTop"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.PictureBox1.Image = My.Resources.Resources.WIN_weiss_trans_150x50
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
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
        Me.grpClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        'panConfig2ScanMaster
        '
        Me.panConfig2ScanMaster.Controls.Add(Me.picMasterDeviceFound)
        Me.panConfig2ScanMaster.Controls.Add(Me.PictureBox8)
        Me.panConfig2ScanMaster.Controls.Add(Me.lbl2AutoscanTitle)
        Me.panConfig2ScanMaster.Controls.Add(Me.prgAutoScanMaster)
        Me.panConfig2ScanMaster.Controls.Add(Me.txtMasterScanStatus)
        Me.panConfig2ScanMaster.Controls.Add(Me.lbl2Title)
        Me.panConfig2ScanMaster.Controls.Add(Me.lbl2MasterDeviceTitle)
        Me.panConfig2ScanMaster.Controls.Add(Me.btnSearchMaster)
        Me.panConfig2ScanMaster.Controls.Add(Me.lbl2Description)
        resources.ApplyResources(Me.panConfig2ScanMaster, "panConfig2ScanMaster")
        Me.panConfig2ScanMaster.Name = "panConfig2ScanMaster"
        '
        'picMasterDeviceFound
        '
        Me.picMasterDeviceFound.Image = My.Resources.Resources.DeviceFound64x64
        resources.ApplyResources(Me.picMasterDeviceFound, "picMasterDeviceFound")
        Me.picMasterDeviceFound.Name = "picMasterDeviceFound"
        Me.picMasterDeviceFound.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.MasterConnectSmall
        resources.ApplyResources(Me.PictureBox8, "PictureBox8")
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabStop = False
        '
        'lbl2AutoscanTitle
        '
        resources.ApplyResources(Me.lbl2AutoscanTitle, "lbl2AutoscanTitle")
        Me.lbl2AutoscanTitle.Name = "lbl2AutoscanTitle"
        '
        'prgAutoScanMaster
        '
        resources.ApplyResources(Me.prgAutoScanMaster, "prgAutoScanMaster")
        Me.prgAutoScanMaster.Maximum = 50
        Me.prgAutoScanMaster.Name = "prgAutoScanMaster"
        Me.prgAutoScanMaster.Value = 20
        '
        'txtMasterScanStatus
        '
        resources.ApplyResources(Me.txtMasterScanStatus, "txtMasterScanStatus")
        Me.txtMasterScanStatus.Name = "txtMasterScanStatus"
        Me.txtMasterScanStatus.ReadOnly = True
        '
        'lbl2Title
        '
        resources.ApplyResources(Me.lbl2Title, "lbl2Title")
        Me.lbl2Title.Name = "lbl2Title"
        '
        'lbl2MasterDeviceTitle
        '
        resources.ApplyResources(Me.lbl2MasterDeviceTitle, "lbl2MasterDeviceTitle")
        Me.lbl2MasterDeviceTitle.Name = "lbl2MasterDeviceTitle"
        '
        'btnSearchMaster
        '
        resources.ApplyResources(Me.btnSearchMaster, "btnSearchMaster")
        Me.btnSearchMaster.Name = "btnSearchMaster"
        Me.btnSearchMaster.UseVisualStyleBackColor = True
        '
        'lbl2Description
        '
        resources.ApplyResources(Me.lbl2Description, "lbl2Description")
        Me.lbl2Description.Name = "lbl2Description"
        '
        'panConfig3ConfigMaster
        '
        Me.panConfig3ConfigMaster.Controls.Add(Me.lbl4ChannelWarning)
        Me.panConfig3ConfigMaster.Controls.Add(Me.cboMasterChannel)
        Me.panConfig3ConfigMaster.Controls.Add(Me.lbl3Channel)
        Me.panConfig3ConfigMaster.Controls.Add(Me.lbl3Next)
        Me.panConfig3ConfigMaster.Controls.Add(Me.lbl3NameDesc)
        Me.panConfig3ConfigMaster.Controls.Add(Me.lbl3Title)
        Me.panConfig3ConfigMaster.Controls.Add(Me.txtMasterName)
        Me.panConfig3ConfigMaster.Controls.Add(Me.lbl3Name)
        Me.panConfig3ConfigMaster.Controls.Add(Me.lbl3Description)
        resources.ApplyResources(Me.panConfig3ConfigMaster, "panConfig3ConfigMaster")
        Me.panConfig3ConfigMaster.Name = "panConfig3ConfigMaster"
        '
        'lbl4ChannelWarning
        '
        resources.ApplyResources(Me.lbl4ChannelWarning, "lbl4ChannelWarning")
        Me.lbl4ChannelWarning.Name = "lbl4ChannelWarning"
        '
        'cboMasterChannel
        '
        Me.cboMasterChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMasterChannel.FormattingEnabled = True
        resources.ApplyResources(Me.cboMasterChannel, "cboMasterChannel")
        Me.cboMasterChannel.Name = "cboMasterChannel"
        '
        'lbl3Channel
        '
        resources.ApplyResources(Me.lbl3Channel, "lbl3Channel")
        Me.lbl3Channel.Name = "lbl3Channel"
        '
        'lbl3Next
        '
        resources.ApplyResources(Me.lbl3Next, "lbl3Next")
        Me.lbl3Next.Name = "lbl3Next"
        '
        'lbl3NameDesc
        '
        resources.ApplyResources(Me.lbl3NameDesc, "lbl3NameDesc")
        Me.lbl3NameDesc.Name = "lbl3NameDesc"
        '
        'lbl3Title
        '
        resources.ApplyResources(Me.lbl3Title, "lbl3Title")
        Me.lbl3Title.Name = "lbl3Title"
        '
        'txtMasterName
        '
        resources.ApplyResources(Me.txtMasterName, "txtMasterName")
        Me.txtMasterName.Name = "txtMasterName"
        '
        'lbl3Name
        '
        resources.ApplyResources(Me.lbl3Name, "lbl3Name")
        Me.lbl3Name.Name = "lbl3Name"
        '
        'lbl3Description
        '
        resources.ApplyResources(Me.lbl3Description, "lbl3Description")
        Me.lbl3Description.Name = "lbl3Description"
        '
        'panConfig4ScanSlave
        '
        Me.panConfig4ScanSlave.Controls.Add(Me.picSlaveDeviceFound)
        Me.panConfig4ScanSlave.Controls.Add(Me.PictureBox7)
        Me.panConfig4ScanSlave.Controls.Add(Me.lbl4AutoscanSlave)
        Me.panConfig4ScanSlave.Controls.Add(Me.prgAutoScanSlave)
        Me.panConfig4ScanSlave.Controls.Add(Me.txtSlaveScanStatus)
        Me.panConfig4ScanSlave.Controls.Add(Me.lbl4SearchSlave)
        Me.panConfig4ScanSlave.Controls.Add(Me.btnSearchSlave)
        Me.panConfig4ScanSlave.Controls.Add(Me.lbl4Description)
        Me.panConfig4ScanSlave.Controls.Add(Me.lbl4Title)
        resources.ApplyResources(Me.panConfig4ScanSlave, "panConfig4ScanSlave")
        Me.panConfig4ScanSlave.Name = "panConfig4ScanSlave"
        '
        'picSlaveDeviceFound
        '
        Me.picSlaveDeviceFound.Image = My.Resources.Resources.DeviceFound64x64
        resources.ApplyResources(Me.picSlaveDeviceFound, "picSlaveDeviceFound")
        Me.picSlaveDeviceFound.Name = "picSlaveDeviceFound"
        Me.picSlaveDeviceFound.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Resources.SlaveConnectSmall1
        resources.ApplyResources(Me.PictureBox7, "PictureBox7")
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabStop = False
        '
        'lbl4AutoscanSlave
        '
        resources.ApplyResources(Me.lbl4AutoscanSlave, "lbl4AutoscanSlave")
        Me.lbl4AutoscanSlave.Name = "lbl4AutoscanSlave"
        '
        'prgAutoScanSlave
        '
        resources.ApplyResources(Me.prgAutoScanSlave, "prgAutoScanSlave")
        Me.prgAutoScanSlave.Maximum = 50
        Me.prgAutoScanSlave.Name = "prgAutoScanSlave"
        Me.prgAutoScanSlave.Value = 20
        '
        'txtSlaveScanStatus
        '
        resources.ApplyResources(Me.txtSlaveScanStatus, "txtSlaveScanStatus")
        Me.txtSlaveScanStatus.Name = "txtSlaveScanStatus"
        Me.txtSlaveScanStatus.ReadOnly = True
        '
        'lbl4SearchSlave
        '
        resources.ApplyResources(Me.lbl4SearchSlave, "lbl4SearchSlave")
        Me.lbl4SearchSlave.Name = "lbl4SearchSlave"
        '
        'btnSearchSlave
        '
        resources.ApplyResources(Me.btnSearchSlave, "btnSearchSlave")
        Me.btnSearchSlave.Name = "btnSearchSlave"
        Me.btnSearchSlave.UseVisualStyleBackColor = True
        '
        'lbl4Description
        '
        resources.ApplyResources(Me.lbl4Description, "lbl4Description")
        Me.lbl4Description.Name = "lbl4Description"
        '
        'lbl4Title
        '
        resources.ApplyResources(Me.lbl4Title, "lbl4Title")
        Me.lbl4Title.Name = "lbl4Title"
        '
        'panConfig5ConfigSlave
        '
        Me.panConfig5ConfigSlave.Controls.Add(Me.lbl5Description)
        Me.panConfig5ConfigSlave.Controls.Add(Me.SlaveConfig)
        Me.panConfig5ConfigSlave.Controls.Add(Me.lbl5Next)
        Me.panConfig5ConfigSlave.Controls.Add(Me.lbl5Master)
        Me.panConfig5ConfigSlave.Controls.Add(Me.cboMasterForSlave)
        Me.panConfig5ConfigSlave.Controls.Add(Me.lbl5Title)
        resources.ApplyResources(Me.panConfig5ConfigSlave, "panConfig5ConfigSlave")
        Me.panConfig5ConfigSlave.Name = "panConfig5ConfigSlave"
        '
        'lbl5Description
        '
        resources.ApplyResources(Me.lbl5Description, "lbl5Description")
        Me.lbl5Description.Name = "lbl5Description"
        '
        'SlaveConfig
        '
        Me.SlaveConfig.CounterSlave = False
        resources.ApplyResources(Me.SlaveConfig, "SlaveConfig")
        Me.SlaveConfig.MasterId = 0
        Me.SlaveConfig.Name = "SlaveConfig"
        Me.SlaveConfig.ProductivenessModule = False
        Me.SlaveConfig.SetupMode = True
        Me.SlaveConfig.ShowDesignTab = False
        '
        'lbl5Next
        '
        resources.ApplyResources(Me.lbl5Next, "lbl5Next")
        Me.lbl5Next.Name = "lbl5Next"
        '
        'lbl5Master
        '
        resources.ApplyResources(Me.lbl5Master, "lbl5Master")
        Me.lbl5Master.Name = "lbl5Master"
        '
        'cboMasterForSlave
        '
        Me.cboMasterForSlave.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMasterForSlave.FormattingEnabled = True
        resources.ApplyResources(Me.cboMasterForSlave, "cboMasterForSlave")
        Me.cboMasterForSlave.Name = "cboMasterForSlave"
        '
        'lbl5Title
        '
        resources.ApplyResources(Me.lbl5Title, "lbl5Title")
        Me.lbl5Title.Name = "lbl5Title"
        '
        'panConfig6Finish
        '
        Me.panConfig6Finish.Controls.Add(Me.optSlaveConfig)
        Me.panConfig6Finish.Controls.Add(Me.optMasterConfig)
        Me.panConfig6Finish.Controls.Add(Me.optFinishConfig)
        Me.panConfig6Finish.Controls.Add(Me.lbl6Next)
        Me.panConfig6Finish.Controls.Add(Me.Label31)
        Me.panConfig6Finish.Controls.Add(Me.lbl6Title)
        Me.panConfig6Finish.Controls.Add(Me.lbl6Description)
        resources.ApplyResources(Me.panConfig6Finish, "panConfig6Finish")
        Me.panConfig6Finish.Name = "panConfig6Finish"
        '
        'optSlaveConfig
        '
        resources.ApplyResources(Me.optSlaveConfig, "optSlaveConfig")
        Me.optSlaveConfig.Name = "optSlaveConfig"
        Me.optSlaveConfig.UseVisualStyleBackColor = True
        '
        'optMasterConfig
        '
        resources.ApplyResources(Me.optMasterConfig, "optMasterConfig")
        Me.optMasterConfig.Name = "optMasterConfig"
        Me.optMasterConfig.UseVisualStyleBackColor = True
        '
        'optFinishConfig
        '
        resources.ApplyResources(Me.optFinishConfig, "optFinishConfig")
        Me.optFinishConfig.Checked = True
        Me.optFinishConfig.Name = "optFinishConfig"
        Me.optFinishConfig.TabStop = True
        Me.optFinishConfig.UseVisualStyleBackColor = True
        '
        'lbl6Next
        '
        resources.ApplyResources(Me.lbl6Next, "lbl6Next")
        Me.lbl6Next.Name = "lbl6Next"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'lbl6Title
        '
        resources.ApplyResources(Me.lbl6Title, "lbl6Title")
        Me.lbl6Title.Name = "lbl6Title"
        '
        'lbl6Description
        '
        resources.ApplyResources(Me.lbl6Description, "lbl6Description")
        Me.lbl6Description.Name = "lbl6Description"
        '
        'tmrAutoScanMaster
        '
        '
        'tmrAutoScanSlave
        '
        '
        'panConfig0PackageSelect
        '
        Me.panConfig0PackageSelect.Controls.Add(Me.lbl0Description)
        Me.panConfig0PackageSelect.Controls.Add(Me.PictureBox4)
        Me.panConfig0PackageSelect.Controls.Add(Me.PictureBox3)
        Me.panConfig0PackageSelect.Controls.Add(Me.PictureBox2)
        Me.panConfig0PackageSelect.Controls.Add(Me.lbl0Title)
        resources.ApplyResources(Me.panConfig0PackageSelect, "panConfig0PackageSelect")
        Me.panConfig0PackageSelect.Name = "panConfig0PackageSelect"
        '
        'lbl0Description
        '
        resources.ApplyResources(Me.lbl0Description, "lbl0Description")
        Me.lbl0Description.Name = "lbl0Description"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.box_build
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.ArrowRight32x32
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.box_unbuild
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'lbl0Title
        '
        resources.ApplyResources(Me.lbl0Title, "lbl0Title")
        Me.lbl0Title.Name = "lbl0Title"
        '
        'panConfig7WINtelligentFinish
        '
        Me.panConfig7WINtelligentFinish.Controls.Add(Me.lbl7Slaves)
        Me.panConfig7WINtelligentFinish.Controls.Add(Me.PictureBox6)
        Me.panConfig7WINtelligentFinish.Controls.Add(Me.PictureBox5)
        Me.panConfig7WINtelligentFinish.Controls.Add(Me.lbl7Description)
        Me.panConfig7WINtelligentFinish.Controls.Add(Me.lbl7Title)
        resources.ApplyResources(Me.panConfig7WINtelligentFinish, "panConfig7WINtelligentFinish")
        Me.panConfig7WINtelligentFinish.Name = "panConfig7WINtelligentFinish"
        '
        'lbl7Slaves
        '
        resources.ApplyResources(Me.lbl7Slaves, "lbl7Slaves")
        Me.lbl7Slaves.Name = "lbl7Slaves"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.box_add
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.box_build_ok
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        '
        'lbl7Description
        '
        resources.ApplyResources(Me.lbl7Description, "lbl7Description")
        Me.lbl7Description.Name = "lbl7Description"
        '
        'lbl7Title
        '
        resources.ApplyResources(Me.lbl7Title, "lbl7Title")
        Me.lbl7Title.Name = "lbl7Title"
        '
        'panConfig8Start
        '
        Me.panConfig8Start.Controls.Add(Me.btn8ConfigSlave)
        Me.panConfig8Start.Controls.Add(Me.cmpn8ConfigSlave)
        Me.panConfig8Start.Controls.Add(Me.btn8ConfigMaster)
        Me.panConfig8Start.Controls.Add(Me.cmpn8ConfigMaster)
        Me.panConfig8Start.Controls.Add(Me.btn8SwitchUSBEth)
        Me.panConfig8Start.Controls.Add(Me.cmpn8SwitchUSBEth)
        Me.panConfig8Start.Controls.Add(Me.lbl8Caption)
        Me.panConfig8Start.Controls.Add(Me.btn8FWUpdate)
        Me.panConfig8Start.Controls.Add(Me.btn8ChangeChannel)
        Me.panConfig8Start.Controls.Add(Me.cmpn8FWUpdate)
        Me.panConfig8Start.Controls.Add(Me.cmpn8ChangeChannel)
        resources.ApplyResources(Me.panConfig8Start, "panConfig8Start")
        Me.panConfig8Start.Name = "panConfig8Start"
        '
        'btn8ConfigSlave
        '
        resources.ApplyResources(Me.btn8ConfigSlave, "btn8ConfigSlave")
        Me.btn8ConfigSlave.Image = My.Resources.Resources.add_device_41x41
        Me.btn8ConfigSlave.Name = "btn8ConfigSlave"
        Me.btn8ConfigSlave.UseVisualStyleBackColor = True
        '
        'cmpn8ConfigSlave
        '
        Me.cmpn8ConfigSlave.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn8ConfigSlave, "cmpn8ConfigSlave")
        Me.cmpn8ConfigSlave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn8ConfigSlave.Name = "cmpn8ConfigSlave"
        Me.cmpn8ConfigSlave.RightOffset = 80
        Me.cmpn8ConfigSlave.TabStop = False
        '
        'btn8ConfigMaster
        '
        resources.ApplyResources(Me.btn8ConfigMaster, "btn8ConfigMaster")
        Me.btn8ConfigMaster.Image = My.Resources.Resources.add_master_41x41
        Me.btn8ConfigMaster.Name = "btn8ConfigMaster"
        Me.btn8ConfigMaster.UseVisualStyleBackColor = True
        '
        'cmpn8ConfigMaster
        '
        Me.cmpn8ConfigMaster.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn8ConfigMaster, "cmpn8ConfigMaster")
        Me.cmpn8ConfigMaster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn8ConfigMaster.Name = "cmpn8ConfigMaster"
        Me.cmpn8ConfigMaster.RightOffset = 80
        Me.cmpn8ConfigMaster.TabStop = False
        '
        'btn8SwitchUSBEth
        '
        resources.ApplyResources(Me.btn8SwitchUSBEth, "btn8SwitchUSBEth")
        Me.btn8SwitchUSBEth.Image = My.Resources.Resources.SwitchMaster_41x41
        Me.btn8SwitchUSBEth.Name = "btn8SwitchUSBEth"
        Me.btn8SwitchUSBEth.UseVisualStyleBackColor = True
        '
        'cmpn8SwitchUSBEth
        '
        Me.cmpn8SwitchUSBEth.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn8SwitchUSBEth, "cmpn8SwitchUSBEth")
        Me.cmpn8SwitchUSBEth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn8SwitchUSBEth.Name = "cmpn8SwitchUSBEth"
        Me.cmpn8SwitchUSBEth.RightOffset = 80
        Me.cmpn8SwitchUSBEth.TabStop = False
        '
        'lbl8Caption
        '
        resources.ApplyResources(Me.lbl8Caption, "lbl8Caption")
        Me.lbl8Caption.Name = "lbl8Caption"
        '
        'btn8FWUpdate
        '
        resources.ApplyResources(Me.btn8FWUpdate, "btn8FWUpdate")
        Me.btn8FWUpdate.Image = My.Resources.Resources.fw_update_41x41
        Me.btn8FWUpdate.Name = "btn8FWUpdate"
        Me.btn8FWUpdate.UseVisualStyleBackColor = True
        '
        'btn8ChangeChannel
        '
        resources.ApplyResources(Me.btn8ChangeChannel, "btn8ChangeChannel")
        Me.btn8ChangeChannel.Image = My.Resources.Resources.kanal_klein_41x41
        Me.btn8ChangeChannel.Name = "btn8ChangeChannel"
        Me.btn8ChangeChannel.UseVisualStyleBackColor = True
        '
        'cmpn8FWUpdate
        '
        Me.cmpn8FWUpdate.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn8FWUpdate, "cmpn8FWUpdate")
        Me.cmpn8FWUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn8FWUpdate.Name = "cmpn8FWUpdate"
        Me.cmpn8FWUpdate.RightOffset = 80
        Me.cmpn8FWUpdate.TabStop = False
        '
        'cmpn8ChangeChannel
        '
        Me.cmpn8ChangeChannel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn8ChangeChannel, "cmpn8ChangeChannel")
        Me.cmpn8ChangeChannel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn8ChangeChannel.Name = "cmpn8ChangeChannel"
        Me.cmpn8ChangeChannel.RightOffset = 80
        Me.cmpn8ChangeChannel.TabStop = False
        '
        'panConfig9MasterReplacement
        '
        Me.panConfig9MasterReplacement.Controls.Add(Me.lbl9Description)
        Me.panConfig9MasterReplacement.Controls.Add(Me.lbl9Hint)
        Me.panConfig9MasterReplacement.Controls.Add(Me.lbl9ComboTitle)
        Me.panConfig9MasterReplacement.Controls.Add(Me.cbo9Master)
        Me.panConfig9MasterReplacement.Controls.Add(Me.lbl9Title)
        resources.ApplyResources(Me.panConfig9MasterReplacement, "panConfig9MasterReplacement")
        Me.panConfig9MasterReplacement.Name = "panConfig9MasterReplacement"
        '
        'lbl9Description
        '
        resources.ApplyResources(Me.lbl9Description, "lbl9Description")
        Me.lbl9Description.Name = "lbl9Description"
        '
        'lbl9Hint
        '
        resources.ApplyResources(Me.lbl9Hint, "lbl9Hint")
        Me.lbl9Hint.Name = "lbl9Hint"
        '
        'lbl9ComboTitle
        '
        resources.ApplyResources(Me.lbl9ComboTitle, "lbl9ComboTitle")
        Me.lbl9ComboTitle.Name = "lbl9ComboTitle"
        '
        'cbo9Master
        '
        Me.cbo9Master.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo9Master.FormattingEnabled = True
        resources.ApplyResources(Me.cbo9Master, "cbo9Master")
        Me.cbo9Master.Name = "cbo9Master"
        '
        'lbl9Title
        '
        resources.ApplyResources(Me.lbl9Title, "lbl9Title")
        Me.lbl9Title.Name = "lbl9Title"
        '
        'panConfig10SwitchPowerOn
        '
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.ctl10PowerOnStateTower)
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.lbl10Channel1)
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.lbl10Channel2)
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.lbl10Channel3)
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.lbl10Channel4)
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.cbo10PowerOnState4)
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.cbo10PowerOnState1)
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.cbo10PowerOnState2)
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.cbo10PowerOnState3)
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.lbl10Title)
        Me.panConfig10SwitchPowerOn.Controls.Add(Me.lbl10Description)
        resources.ApplyResources(Me.panConfig10SwitchPowerOn, "panConfig10SwitchPowerOn")
        Me.panConfig10SwitchPowerOn.Name = "panConfig10SwitchPowerOn"
        '
        'ctl10PowerOnStateTower
        '
        Me.ctl10PowerOnStateTower.BackColor = System.Drawing.SystemColors.Control
        Me.ctl10PowerOnStateTower.BlinkHidden = False
        Me.ctl10PowerOnStateTower.DisplayMode = GARNELIA.WIN.SlaveDisplayMode.StandardSmallSizeTwoLevels
        Me.ctl10PowerOnStateTower.EnableHotState = True
        Me.ctl10PowerOnStateTower.ErrorState = False
        Me.ctl10PowerOnStateTower.HasState1 = False
        Me.ctl10PowerOnStateTower.HasState2 = False
        Me.ctl10PowerOnStateTower.HasState3 = False
        Me.ctl10PowerOnStateTower.HasState4 = False
        resources.ApplyResources(Me.ctl10PowerOnStateTower, "ctl10PowerOnStateTower")
        Me.ctl10PowerOnStateTower.Name = "ctl10PowerOnStateTower"
        Me.ctl10PowerOnStateTower.SlaveState1 = True
        Me.ctl10PowerOnStateTower.SlaveState1Blink = False
        Me.ctl10PowerOnStateTower.SlaveState2 = True
        Me.ctl10PowerOnStateTower.SlaveState2Blink = False
        Me.ctl10PowerOnStateTower.SlaveState3 = True
        Me.ctl10PowerOnStateTower.SlaveState3Blink = False
        Me.ctl10PowerOnStateTower.SlaveState4 = True
        Me.ctl10PowerOnStateTower.SlaveState4Blink = False
        Me.ctl10PowerOnStateTower.StateColor1 = GARNELIA.WCOM.MasterSlaveAPI.eStateColor.Red
        Me.ctl10PowerOnStateTower.StateColor2 = GARNELIA.WCOM.MasterSlaveAPI.eStateColor.Red
        Me.ctl10PowerOnStateTower.StateColor3 = GARNELIA.WCOM.MasterSlaveAPI.eStateColor.Red
        Me.ctl10PowerOnStateTower.StateColor4 = GARNELIA.WCOM.MasterSlaveAPI.eStateColor.Red
        '
        'lbl10Channel1
        '
        resources.ApplyResources(Me.lbl10Channel1, "lbl10Channel1")
        Me.lbl10Channel1.Name = "lbl10Channel1"
        '
        'lbl10Channel2
        '
        resources.ApplyResources(Me.lbl10Channel2, "lbl10Channel2")
        Me.lbl10Channel2.Name = "lbl10Channel2"
        '
        'lbl10Channel3
        '
        resources.ApplyResources(Me.lbl10Channel3, "lbl10Channel3")
        Me.lbl10Channel3.Name = "lbl10Channel3"
        '
        'lbl10Channel4
        '
        resources.ApplyResources(Me.lbl10Channel4, "lbl10Channel4")
        Me.lbl10Channel4.Name = "lbl10Channel4"
        '
        'cbo10PowerOnState4
        '
        resources.ApplyResources(Me.cbo10PowerOnState4, "cbo10PowerOnState4")
        Me.cbo10PowerOnState4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbo10PowerOnState4.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo10PowerOnState4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo10PowerOnState4.FormattingEnabled = True
        Me.cbo10PowerOnState4.Name = "cbo10PowerOnState4"
        '
        'cbo10PowerOnState1
        '
        resources.ApplyResources(Me.cbo10PowerOnState1, "cbo10PowerOnState1")
        Me.cbo10PowerOnState1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbo10PowerOnState1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo10PowerOnState1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo10PowerOnState1.FormattingEnabled = True
        Me.cbo10PowerOnState1.Name = "cbo10PowerOnState1"
        '
        'cbo10PowerOnState2
        '
        resources.ApplyResources(Me.cbo10PowerOnState2, "cbo10PowerOnState2")
        Me.cbo10PowerOnState2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbo10PowerOnState2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo10PowerOnState2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo10PowerOnState2.FormattingEnabled = True
        Me.cbo10PowerOnState2.Name = "cbo10PowerOnState2"
        '
        'cbo10PowerOnState3
        '
        resources.ApplyResources(Me.cbo10PowerOnState3, "cbo10PowerOnState3")
        Me.cbo10PowerOnState3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbo10PowerOnState3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo10PowerOnState3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo10PowerOnState3.FormattingEnabled = True
        Me.cbo10PowerOnState3.Name = "cbo10PowerOnState3"
        '
        'lbl10Title
        '
        resources.ApplyResources(Me.lbl10Title, "lbl10Title")
        Me.lbl10Title.Name = "lbl10Title"
        '
        'lbl10Description
        '
        resources.ApplyResources(Me.lbl10Description, "lbl10Description")
        Me.lbl10Description.Name = "lbl10Description"
        '
        'panConfig11SwitchExtern
        '
        Me.panConfig11SwitchExtern.Controls.Add(Me.lbl11SwitchExtern)
        Me.panConfig11SwitchExtern.Controls.Add(Me.lbl11Tier1)
        Me.panConfig11SwitchExtern.Controls.Add(Me.lbl11Tier2)
        Me.panConfig11SwitchExtern.Controls.Add(Me.lbl11Tier3)
        Me.panConfig11SwitchExtern.Controls.Add(Me.lbl11Tier4)
        Me.panConfig11SwitchExtern.Controls.Add(Me.lbl11Tier5)
        Me.panConfig11SwitchExtern.Controls.Add(Me.pic11SwitchExtern)
        Me.panConfig11SwitchExtern.Controls.Add(Me.lbl11Warning)
        Me.panConfig11SwitchExtern.Controls.Add(Me.pic11Warning)
        Me.panConfig11SwitchExtern.Controls.Add(Me.lbl11Manual)
        Me.panConfig11SwitchExtern.Controls.Add(Me.opt11SwitchExternOn)
        Me.panConfig11SwitchExtern.Controls.Add(Me.opt11SwitchExternOff)
        Me.panConfig11SwitchExtern.Controls.Add(Me.lbl11Title)
        Me.panConfig11SwitchExtern.Controls.Add(Me.lbl11Description)
        resources.ApplyResources(Me.panConfig11SwitchExtern, "panConfig11SwitchExtern")
        Me.panConfig11SwitchExtern.Name = "panConfig11SwitchExtern"
        '
        'lbl11SwitchExtern
        '
        resources.ApplyResources(Me.lbl11SwitchExtern, "lbl11SwitchExtern")
        Me.lbl11SwitchExtern.Name = "lbl11SwitchExtern"
        '
        'lbl11Tier1
        '
        resources.ApplyResources(Me.lbl11Tier1, "lbl11Tier1")
        Me.lbl11Tier1.Name = "lbl11Tier1"
        '
        'lbl11Tier2
        '
        resources.ApplyResources(Me.lbl11Tier2, "lbl11Tier2")
        Me.lbl11Tier2.Name = "lbl11Tier2"
        '
        'lbl11Tier3
        '
        resources.ApplyResources(Me.lbl11Tier3, "lbl11Tier3")
        Me.lbl11Tier3.Name = "lbl11Tier3"
        '
        'lbl11Tier4
        '
        resources.ApplyResources(Me.lbl11Tier4, "lbl11Tier4")
        Me.lbl11Tier4.Name = "lbl11Tier4"
        '
        'lbl11Tier5
        '
        resources.ApplyResources(Me.lbl11Tier5, "lbl11Tier5")
        Me.lbl11Tier5.Name = "lbl11Tier5"
        '
        'pic11SwitchExtern
        '
        Me.pic11SwitchExtern.Image = My.Resources.Resources.SETUP_SWITCHEXTERN_ON
        resources.ApplyResources(Me.pic11SwitchExtern, "pic11SwitchExtern")
        Me.pic11SwitchExtern.Name = "pic11SwitchExtern"
        Me.pic11SwitchExtern.TabStop = False
        '
        'lbl11Warning
        '
        resources.ApplyResources(Me.lbl11Warning, "lbl11Warning")
        Me.lbl11Warning.Name = "lbl11Warning"
        '
        'pic11Warning
        '
        Me.pic11Warning.Image = My.Resources.Resources.Remember
        resources.ApplyResources(Me.pic11Warning, "pic11Warning")
        Me.pic11Warning.Name = "pic11Warning"
        Me.pic11Warning.TabStop = False
        '
        'lbl11Manual
        '
        resources.ApplyResources(Me.lbl11Manual, "lbl11Manual")
        Me.lbl11Manual.Name = "lbl11Manual"
        '
        'opt11SwitchExternOn
        '
        resources.ApplyResources(Me.opt11SwitchExternOn, "opt11SwitchExternOn")
        Me.opt11SwitchExternOn.Name = "opt11SwitchExternOn"
        Me.opt11SwitchExternOn.TabStop = True
        Me.opt11SwitchExternOn.UseVisualStyleBackColor = True
        '
        'opt11SwitchExternOff
        '
        resources.ApplyResources(Me.opt11SwitchExternOff, "opt11SwitchExternOff")
        Me.opt11SwitchExternOff.Name = "opt11SwitchExternOff"
        Me.opt11SwitchExternOff.TabStop = True
        Me.opt11SwitchExternOff.UseVisualStyleBackColor = True
        '
        'lbl11Title
        '
        resources.ApplyResources(Me.lbl11Title, "lbl11Title")
        Me.lbl11Title.Name = "lbl11Title"
        '
        'lbl11Description
        '
        resources.ApplyResources(Me.lbl11Description, "lbl11Description")
        Me.lbl11Description.Name = "lbl11Description"
        '
        'tmrBlink
        '
        Me.tmrBlink.Enabled = True
        Me.tmrBlink.Interval = 333
        '
        'panConfig13EthernetMaster1
        '
        Me.panConfig13EthernetMaster1.Controls.Add(Me.link13Manual)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.PictureBox9)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.LabelControl2)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.lbl13AdvSettingsInfo)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.lbl13DHCPInfo)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.chk13AdvancedConfig)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.txt13DNSServer)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.txt13Gateway)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.txt13Netmask)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.txt13IPAddress)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.pic13Warning)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.lbl13SubnetDesc)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.lbl13IPAddressDesc)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.opt13UseStatic)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.opt13UseDHCP)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.lbl13DNSServerTitle)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.lbl13GatewayTitle)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.lbl13SubnetTitle)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.lbl13IPAddressTitle)
        Me.panConfig13EthernetMaster1.Controls.Add(Me.lbl13Title)
        resources.ApplyResources(Me.panConfig13EthernetMaster1, "panConfig13EthernetMaster1")
        Me.panConfig13EthernetMaster1.Name = "panConfig13EthernetMaster1"
        '
        'link13Manual
        '
        resources.ApplyResources(Me.link13Manual, "link13Manual")
        Me.link13Manual.Name = "link13Manual"
        Me.link13Manual.TabStop = True
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = My.Resources.Resources.BookOpen16x16
        resources.ApplyResources(Me.PictureBox9, "PictureBox9")
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.TabStop = False
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Options.UseTextOptions = True
        Me.LabelControl2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'lbl13AdvSettingsInfo
        '
        Me.lbl13AdvSettingsInfo.Appearance.Options.UseTextOptions = True
        Me.lbl13AdvSettingsInfo.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.lbl13AdvSettingsInfo, "lbl13AdvSettingsInfo")
        Me.lbl13AdvSettingsInfo.Name = "lbl13AdvSettingsInfo"
        '
        'lbl13DHCPInfo
        '
        Me.lbl13DHCPInfo.Appearance.Options.UseTextOptions = True
        Me.lbl13DHCPInfo.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.lbl13DHCPInfo, "lbl13DHCPInfo")
        Me.lbl13DHCPInfo.Name = "lbl13DHCPInfo"
        '
        'chk13AdvancedConfig
        '
        resources.ApplyResources(Me.chk13AdvancedConfig, "chk13AdvancedConfig")
        Me.chk13AdvancedConfig.Name = "chk13AdvancedConfig"
        Me.chk13AdvancedConfig.Properties.Caption = resources.GetString("chk13AdvancedConfig.Properties.Caption")
        '
        'txt13DNSServer
        '
        resources.ApplyResources(Me.txt13DNSServer, "txt13DNSServer")
        Me.txt13DNSServer.Name = "txt13DNSServer"
        '
        'txt13Gateway
        '
        resources.ApplyResources(Me.txt13Gateway, "txt13Gateway")
        Me.txt13Gateway.Name = "txt13Gateway"
        '
        'txt13Netmask
        '
        resources.ApplyResources(Me.txt13Netmask, "txt13Netmask")
        Me.txt13Netmask.Name = "txt13Netmask"
        '
        'txt13IPAddress
        '
        resources.ApplyResources(Me.txt13IPAddress, "txt13IPAddress")
        Me.txt13IPAddress.Name = "txt13IPAddress"
        '
        'pic13Warning
        '
        Me.pic13Warning.Image = My.Resources.Resources.Remember
        resources.ApplyResources(Me.pic13Warning, "pic13Warning")
        Me.pic13Warning.Name = "pic13Warning"
        Me.pic13Warning.TabStop = False
        '
        'lbl13SubnetDesc
        '
        resources.ApplyResources(Me.lbl13SubnetDesc, "lbl13SubnetDesc")
        Me.lbl13SubnetDesc.Name = "lbl13SubnetDesc"
        '
        'lbl13IPAddressDesc
        '
        resources.ApplyResources(Me.lbl13IPAddressDesc, "lbl13IPAddressDesc")
        Me.lbl13IPAddressDesc.Name = "lbl13IPAddressDesc"
        '
        'opt13UseStatic
        '
        resources.ApplyResources(Me.opt13UseStatic, "opt13UseStatic")
        Me.opt13UseStatic.Name = "opt13UseStatic"
        Me.opt13UseStatic.Properties.Caption = resources.GetString("opt13UseStatic.Properties.Caption")
        Me.opt13UseStatic.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.opt13UseStatic.Properties.RadioGroupIndex = 1
        Me.opt13UseStatic.TabStop = False
        '
        'opt13UseDHCP
        '
        resources.ApplyResources(Me.opt13UseDHCP, "opt13UseDHCP")
        Me.opt13UseDHCP.Name = "opt13UseDHCP"
        Me.opt13UseDHCP.Properties.Caption = resources.GetString("opt13UseDHCP.Properties.Caption")
        Me.opt13UseDHCP.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.opt13UseDHCP.Properties.RadioGroupIndex = 1
        Me.opt13UseDHCP.TabStop = False
        '
        'lbl13DNSServerTitle
        '
        resources.ApplyResources(Me.lbl13DNSServerTitle, "lbl13DNSServerTitle")
        Me.lbl13DNSServerTitle.Name = "lbl13DNSServerTitle"
        '
        'lbl13GatewayTitle
        '
        resources.ApplyResources(Me.lbl13GatewayTitle, "lbl13GatewayTitle")
        Me.lbl13GatewayTitle.Name = "lbl13GatewayTitle"
        '
        'lbl13SubnetTitle
        '
        resources.ApplyResources(Me.lbl13SubnetTitle, "lbl13SubnetTitle")
        Me.lbl13SubnetTitle.Name = "lbl13SubnetTitle"
        '
        'lbl13IPAddressTitle
        '
        resources.ApplyResources(Me.lbl13IPAddressTitle, "lbl13IPAddressTitle")
        Me.lbl13IPAddressTitle.Name = "lbl13IPAddressTitle"
        '
        'lbl13Title
        '
        resources.ApplyResources(Me.lbl13Title, "lbl13Title")
        Me.lbl13Title.Name = "lbl13Title"
        '
        'panConfig12WaitReconnect
        '
        Me.panConfig12WaitReconnect.Controls.Add(Me.lbl12Description)
        Me.panConfig12WaitReconnect.Controls.Add(Me.prg12WaitImage)
        resources.ApplyResources(Me.panConfig12WaitReconnect, "panConfig12WaitReconnect")
        Me.panConfig12WaitReconnect.Name = "panConfig12WaitReconnect"
        '
        'lbl12Description
        '
        resources.ApplyResources(Me.lbl12Description, "lbl12Description")
        Me.lbl12Description.Name = "lbl12Description"
        '
        'prg12WaitImage
        '
        Me.prg12WaitImage.Appearance.BackColor = CType(resources.GetObject("prg12WaitImage.Appearance.BackColor"), System.Drawing.Color)
        Me.prg12WaitImage.Appearance.Options.UseBackColor = True
        Me.prg12WaitImage.AppearanceCaption.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        Me.prg12WaitImage.AppearanceCaption.Options.UseFont = True
        Me.prg12WaitImage.AppearanceDescription.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        Me.prg12WaitImage.AppearanceDescription.Options.UseFont = True
        Me.prg12WaitImage.BarAnimationElementThickness = 2
        resources.ApplyResources(Me.prg12WaitImage, "prg12WaitImage")
        Me.prg12WaitImage.Name = "prg12WaitImage"
        '
        'panConfig14EthernetMaster2
        '
        Me.panConfig14EthernetMaster2.Controls.Add(Me.lbl14PortDesc)
        Me.panConfig14EthernetMaster2.Controls.Add(Me.lbl14Description)
        Me.panConfig14EthernetMaster2.Controls.Add(Me.lbl14Title)
        Me.panConfig14EthernetMaster2.Controls.Add(Me.txt14IP)
        Me.panConfig14EthernetMaster2.Controls.Add(Me.lbl14IPTitle)
        Me.panConfig14EthernetMaster2.Controls.Add(Me.txt14Port)
        Me.panConfig14EthernetMaster2.Controls.Add(Me.lbl14PortTitle)
        resources.ApplyResources(Me.panConfig14EthernetMaster2, "panConfig14EthernetMaster2")
        Me.panConfig14EthernetMaster2.Name = "panConfig14EthernetMaster2"
        '
        'lbl14PortDesc
        '
        resources.ApplyResources(Me.lbl14PortDesc, "lbl14PortDesc")
        Me.lbl14PortDesc.Name = "lbl14PortDesc"
        '
        'lbl14Description
        '
        resources.ApplyResources(Me.lbl14Description, "lbl14Description")
        Me.lbl14Description.Name = "lbl14Description"
        '
        'lbl14Title
        '
        resources.ApplyResources(Me.lbl14Title, "lbl14Title")
        Me.lbl14Title.Name = "lbl14Title"
        '
        'txt14IP
        '
        resources.ApplyResources(Me.txt14IP, "txt14IP")
        Me.txt14IP.Name = "txt14IP"
        '
        'lbl14IPTitle
        '
        resources.ApplyResources(Me.lbl14IPTitle, "lbl14IPTitle")
        Me.lbl14IPTitle.Name = "lbl14IPTitle"
        '
        'txt14Port
        '
        resources.ApplyResources(Me.txt14Port, "txt14Port")
        Me.txt14Port.Name = "txt14Port"
        Me.txt14Port.Properties.Mask.EditMask = resources.GetString("txt14Port.Properties.Mask.EditMask")
        Me.txt14Port.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txt14Port.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txt14Port.Properties.MaxValue = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.txt14Port.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lbl14PortTitle
        '
        resources.ApplyResources(Me.lbl14PortTitle, "lbl14PortTitle")
        Me.lbl14PortTitle.Name = "lbl14PortTitle"
        '
        'tmrWaitReconnect
        '
        Me.tmrWaitReconnect.Interval = 1000
        '
        'panConfig15SwitchUSBEth
        '
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.pic15Connected)
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.pic15Description)
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.lbl15SearchTitle)
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.prg15Search)
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.txt15EthMaster)
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.lbl15EthMasterTitle)
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.txt15UsbMaster)
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.lbl15UsbMasterTitle)
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.btn15Search)
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.lbl15Description)
        Me.panConfig15SwitchUSBEth.Controls.Add(Me.lbl15Title)
        resources.ApplyResources(Me.panConfig15SwitchUSBEth, "panConfig15SwitchUSBEth")
        Me.panConfig15SwitchUSBEth.Name = "panConfig15SwitchUSBEth"
        '
        'pic15Connected
        '
        Me.pic15Connected.Image = My.Resources.Resources.DeviceFound64x64
        resources.ApplyResources(Me.pic15Connected, "pic15Connected")
        Me.pic15Connected.Name = "pic15Connected"
        Me.pic15Connected.TabStop = False
        '
        'pic15Description
        '
        Me.pic15Description.Image = My.Resources.Resources.SwitchMasterConnect
        resources.ApplyResources(Me.pic15Description, "pic15Description")
        Me.pic15Description.Name = "pic15Description"
        Me.pic15Description.TabStop = False
        '
        'lbl15SearchTitle
        '
        resources.ApplyResources(Me.lbl15SearchTitle, "lbl15SearchTitle")
        Me.lbl15SearchTitle.Name = "lbl15SearchTitle"
        '
        'prg15Search
        '
        resources.ApplyResources(Me.prg15Search, "prg15Search")
        Me.prg15Search.Maximum = 50
        Me.prg15Search.Name = "prg15Search"
        Me.prg15Search.Value = 20
        '
        'txt15EthMaster
        '
        resources.ApplyResources(Me.txt15EthMaster, "txt15EthMaster")
        Me.txt15EthMaster.Name = "txt15EthMaster"
        Me.txt15EthMaster.ReadOnly = True
        '
        'lbl15EthMasterTitle
        '
        resources.ApplyResources(Me.lbl15EthMasterTitle, "lbl15EthMasterTitle")
        Me.lbl15EthMasterTitle.Name = "lbl15EthMasterTitle"
        '
        'txt15UsbMaster
        '
        resources.ApplyResources(Me.txt15UsbMaster, "txt15UsbMaster")
        Me.txt15UsbMaster.Name = "txt15UsbMaster"
        Me.txt15UsbMaster.ReadOnly = True
        '
        'lbl15UsbMasterTitle
        '
        resources.ApplyResources(Me.lbl15UsbMasterTitle, "lbl15UsbMasterTitle")
        Me.lbl15UsbMasterTitle.Name = "lbl15UsbMasterTitle"
        '
        'btn15Search
        '
        resources.ApplyResources(Me.btn15Search, "btn15Search")
        Me.btn15Search.Name = "btn15Search"
        Me.btn15Search.UseVisualStyleBackColor = True
        '
        'lbl15Description
        '
        resources.ApplyResources(Me.lbl15Description, "lbl15Description")
        Me.lbl15Description.Name = "lbl15Description"
        '
        'lbl15Title
        '
        resources.ApplyResources(Me.lbl15Title, "lbl15Title")
        Me.lbl15Title.Name = "lbl15Title"
        '
        'tmr15ScanSwitch
        '
        '
        'bgSwitchMaster
        '
        '
        'panConfig16SwitchSuccess
        '
        Me.panConfig16SwitchSuccess.Controls.Add(Me.pic16Check)
        Me.panConfig16SwitchSuccess.Controls.Add(Me.lbl16Next)
        Me.panConfig16SwitchSuccess.Controls.Add(Me.lbl16LabelDescription)
        Me.panConfig16SwitchSuccess.Controls.Add(Me.pic16Label)
        Me.panConfig16SwitchSuccess.Controls.Add(Me.lbl16Description)
        Me.panConfig16SwitchSuccess.Controls.Add(Me.lbl16Title)
        resources.ApplyResources(Me.panConfig16SwitchSuccess, "panConfig16SwitchSuccess")
        Me.panConfig16SwitchSuccess.Name = "panConfig16SwitchSuccess"
        '
        'pic16Check
        '
        Me.pic16Check.Image = My.Resources.Resources.DeviceFound64x64
        resources.ApplyResources(Me.pic16Check, "pic16Check")
        Me.pic16Check.Name = "pic16Check"
        Me.pic16Check.TabStop = False
        '
        'lbl16Next
        '
        resources.ApplyResources(Me.lbl16Next, "lbl16Next")
        Me.lbl16Next.Name = "lbl16Next"
        '
        'lbl16LabelDescription
        '
        resources.ApplyResources(Me.lbl16LabelDescription, "lbl16LabelDescription")
        Me.lbl16LabelDescription.Name = "lbl16LabelDescription"
        '
        'pic16Label
        '
        Me.pic16Label.Image = My.Resources.Resources.MacLabel1
        resources.ApplyResources(Me.pic16Label, "pic16Label")
        Me.pic16Label.Name = "pic16Label"
        Me.pic16Label.TabStop = False
        '
        'lbl16Description
        '
        resources.ApplyResources(Me.lbl16Description, "lbl16Description")
        Me.lbl16Description.Name = "lbl16Description"
        '
        'lbl16Title
        '
        resources.ApplyResources(Me.lbl16Title, "lbl16Title")
        Me.lbl16Title.Name = "lbl16Title"
        '
        'frmSetupAssistent
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.grpClose
        Me.Controls.Add(Me.panConfig8Start)
        Me.Controls.Add(Me.panConfig7WINtelligentFinish)
        Me.Controls.Add(Me.panConfig6Finish)
        Me.Controls.Add(Me.panConfig4ScanSlave)
        Me.Controls.Add(Me.panConfig3ConfigMaster)
        Me.Controls.Add(Me.panConfig5ConfigSlave)
        Me.Controls.Add(Me.panConfig2ScanMaster)
        Me.Controls.Add(Me.panConfig0PackageSelect)
        Me.Controls.Add(Me.panConfig15SwitchUSBEth)
        Me.Controls.Add(Me.panConfig12WaitReconnect)
        Me.Controls.Add(Me.panConfig9MasterReplacement)
        Me.Controls.Add(Me.panConfig10SwitchPowerOn)
        Me.Controls.Add(Me.panConfig11SwitchExtern)
        Me.Controls.Add(Me.panConfig13EthernetMaster1)
        Me.Controls.Add(Me.panConfig14EthernetMaster2)
        Me.Controls.Add(Me.panConfig16SwitchSuccess)
        Me.Controls.Add(Me.panBottom)
        Me.Controls.Add(Me.panTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetupAssistent"
        Me.ShowInTaskbar = False
        Me.panTop.ResumeLayout(False)
        Me.panTop.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBottom.ResumeLayout(False)
        Me.cmpnClose.ResumeLayout(False)
        Me.cmpnClose.PerformLayout()
        Me.cmpnNext.ResumeLayout(False)
        Me.cmpnNext.PerformLayout()
        Me.panConfig2ScanMaster.ResumeLayout(False)
        Me.panConfig2ScanMaster.PerformLayout()
        CType(Me.picMasterDeviceFound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panConfig3ConfigMaster.ResumeLayout(False)
        Me.panConfig3ConfigMaster.PerformLayout()
        Me.panConfig4ScanSlave.ResumeLayout(False)
        Me.panConfig4ScanSlave.PerformLayout()
        CType(Me.picSlaveDeviceFound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panConfig5ConfigSlave.ResumeLayout(False)
        Me.panConfig5ConfigSlave.PerformLayout()
        Me.panConfig6Finish.ResumeLayout(False)
        Me.panConfig6Finish.PerformLayout()
        Me.panConfig0PackageSelect.ResumeLayout(False)
        Me.panConfig0PackageSelect.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panConfig7WINtelligentFinish.ResumeLayout(False)
        Me.panConfig7WINtelligentFinish.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panConfig8Start.ResumeLayout(False)
        Me.panConfig8Start.PerformLayout()
        Me.panConfig9MasterReplacement.ResumeLayout(False)
        Me.panConfig9MasterReplacement.PerformLayout()
        Me.panConfig10SwitchPowerOn.ResumeLayout(False)
        Me.panConfig10SwitchPowerOn.PerformLayout()
        Me.panConfig11SwitchExtern.ResumeLayout(False)
        Me.panConfig11SwitchExtern.PerformLayout()
        CType(Me.pic11SwitchExtern, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic11Warning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panConfig13EthernetMaster1.ResumeLayout(False)
        Me.panConfig13EthernetMaster1.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk13AdvancedConfig.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic13Warning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opt13UseStatic.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opt13UseDHCP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panConfig12WaitReconnect.ResumeLayout(False)
        Me.panConfig14EthernetMaster2.ResumeLayout(False)
        Me.panConfig14EthernetMaster2.PerformLayout()
        CType(Me.txt14IP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt14Port.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panConfig15SwitchUSBEth.ResumeLayout(False)
        Me.panConfig15SwitchUSBEth.PerformLayout()
        CType(Me.pic15Connected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic15Description, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panConfig16SwitchSuccess.ResumeLayout(False)
        Me.panConfig16SwitchSuccess.PerformLayout()
        CType(Me.pic16Check, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic16Label, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
