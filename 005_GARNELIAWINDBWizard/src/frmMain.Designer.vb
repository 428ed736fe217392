Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.panTop = New System.Windows.Forms.Panel()
        Me.lblPageTitle = New System.Windows.Forms.Label()
        Me.picGarneliaLogo = New System.Windows.Forms.PictureBox()
        Me.pan2CustomDatabase = New System.Windows.Forms.Panel()
        Me.opt2EditDb = New System.Windows.Forms.RadioButton()
        Me.lbl2ExistingDb = New System.Windows.Forms.Label()
        Me.lbl2EmptyDb = New System.Windows.Forms.Label()
        Me.lbl2GarneliaDb = New System.Windows.Forms.Label()
        Me.opt2ExistingDb = New System.Windows.Forms.RadioButton()
        Me.lbl2Title = New System.Windows.Forms.Label()
        Me.opt2EmptyDb = New System.Windows.Forms.RadioButton()
        Me.opt2GarneliaDb = New System.Windows.Forms.RadioButton()
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.cmpn0ExpertMode = New Softwork.Controls.SWCmPn()
        Me.btn0ExportMode = New System.Windows.Forms.Button()
        Me.cmpnCancel = New Softwork.Controls.SWCmPn()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cmpnOk = New Softwork.Controls.SWCmPn()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.pan4ConnectGarneliaDb = New System.Windows.Forms.Panel()
        Me.btn4Check = New System.Windows.Forms.Button()
        Me.txt4Server = New DevExpress.XtraEditors.TextEdit()
        Me.lbl4Server = New System.Windows.Forms.Label()
        Me.lbl4Title = New System.Windows.Forms.Label()
        Me.pan5ConnectOtherDb = New System.Windows.Forms.Panel()
        Me.lbl5PasswordExample = New System.Windows.Forms.Label()
        Me.lbl5UsernameExample = New System.Windows.Forms.Label()
        Me.lbl5DatabaseExample = New System.Windows.Forms.Label()
        Me.lbl5InstanceExample = New System.Windows.Forms.Label()
        Me.lbl5ServernameExample = New System.Windows.Forms.Label()
        Me.btn5Check = New System.Windows.Forms.Button()
        Me.lbl5Title = New System.Windows.Forms.Label()
        Me.txt5Database = New DevExpress.XtraEditors.TextEdit()
        Me.lbl5DatabaseTitle = New System.Windows.Forms.Label()
        Me.txt5Password = New DevExpress.XtraEditors.TextEdit()
        Me.lbl5PasswordTitle = New System.Windows.Forms.Label()
        Me.txt5Username = New DevExpress.XtraEditors.TextEdit()
        Me.lbl5UsernameTitle = New System.Windows.Forms.Label()
        Me.txt5InstanceName = New DevExpress.XtraEditors.TextEdit()
        Me.lbl5InstanceTitle = New System.Windows.Forms.Label()
        Me.txt5Servername = New DevExpress.XtraEditors.TextEdit()
        Me.lbl5ServernameTitle = New System.Windows.Forms.Label()
        Me.pan3Export = New System.Windows.Forms.Panel()
        Me.pic3Export = New System.Windows.Forms.PictureBox()
        Me.lbl3Description = New System.Windows.Forms.Label()
        Me.txt3ExportContent = New System.Windows.Forms.TextBox()
        Me.lbl3Title = New System.Windows.Forms.Label()
        Me.saveExportDialog = New System.Windows.Forms.SaveFileDialog()
        Me.pan6SuccessMessage = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Chk6ShowNewFunctions = New DevExpress.XtraEditors.CheckEdit()
        Me.Chk6CheckUpdatesOnStartup = New DevExpress.XtraEditors.CheckEdit()
        Me.Chk6MinimizeStart = New DevExpress.XtraEditors.CheckEdit()
        Me.Chk6Autostart = New DevExpress.XtraEditors.CheckEdit()
        Me.lbl6Title = New DevExpress.XtraEditors.LabelControl()
        Me.cmpn6Start = New Softwork.Controls.SWCmPn()
        Me.btn6Start = New System.Windows.Forms.Button()
        Me.openImportDialog = New System.Windows.Forms.OpenFileDialog()
        Me.pan9InstallLocalDb = New System.Windows.Forms.Panel()
        Me.btn9SearchInstallPath = New System.Windows.Forms.Button()
        Me.txt9InstallPath = New System.Windows.Forms.TextBox()
        Me.lbl9PathTitle = New System.Windows.Forms.Label()
        Me.txt9Packages = New System.Windows.Forms.TextBox()
        Me.lbl9Title = New System.Windows.Forms.Label()
        Me.folderBrowseInstallMedia = New System.Windows.Forms.FolderBrowserDialog()
        Me.pan10InstallLocalDbProgress = New System.Windows.Forms.Panel()
        Me.pic10Scan = New System.Windows.Forms.PictureBox()
        Me.prg10Install = New System.Windows.Forms.ProgressBar()
        Me.lbl10Status = New System.Windows.Forms.Label()
        Me.lbl10Title = New System.Windows.Forms.Label()
        Me.bgInstallLocalDb = New System.ComponentModel.BackgroundWorker()
        Me.pan0InstallType = New System.Windows.Forms.Panel()
        Me.pic0ArrowRight2 = New System.Windows.Forms.PictureBox()
        Me.pic0Db = New System.Windows.Forms.PictureBox()
        Me.pic0ComicLeft = New System.Windows.Forms.PictureBox()
        Me.pic0ComicRight = New System.Windows.Forms.PictureBox()
        Me.pic0ArrowLeft2 = New System.Windows.Forms.PictureBox()
        Me.lbl0ConnectDescription = New System.Windows.Forms.Label()
        Me.lbl0InstallDescription = New System.Windows.Forms.Label()
        Me.pic0ArrowRight1 = New System.Windows.Forms.PictureBox()
        Me.pic0ArrowLeft1 = New System.Windows.Forms.PictureBox()
        Me.btn0ConnectDatabase = New DevExpress.XtraEditors.SimpleButton()
        Me.btn0InstallDatabase = New DevExpress.XtraEditors.SimpleButton()
        Me.lbl0Select = New System.Windows.Forms.Label()
        Me.btn1ExportSettings = New System.Windows.Forms.Button()
        Me.btn1ConnectLinkFile = New System.Windows.Forms.Button()
        Me.cmpn1Export = New Softwork.Controls.SWCmPn()
        Me.cmpn1ConnectLinkFile = New Softwork.Controls.SWCmPn()
        Me.btn1CustomDatabase = New System.Windows.Forms.Button()
        Me.cmpn1Import = New Softwork.Controls.SWCmPn()
        Me.lbl1ConnectLinkDescription = New System.Windows.Forms.Label()
        Me.pan1NewDb = New System.Windows.Forms.Panel()
        Me.lbl1DefaultText = New System.Windows.Forms.Label()
        Me.btn1SetupLocalDatabase = New System.Windows.Forms.Button()
        Me.cmpn1DefaultInstall = New Softwork.Controls.SWCmPn()
        Me.pan1RepairDb = New System.Windows.Forms.Panel()
        Me.pic11LocalDbInstalled = New System.Windows.Forms.PictureBox()
        Me.cmpn1UseLocalDb = New Softwork.Controls.SWCmPn()
        Me.btn11UseLocalDb = New System.Windows.Forms.Button()
        Me.cmpn1LocalDbInstalled = New Softwork.Controls.SWCmPn()
        Me.pan1Welcome = New System.Windows.Forms.Panel()
        Me.pan13ServiceOptions = New System.Windows.Forms.Panel()
        Me.btn13CheckLocal = New System.Windows.Forms.Button()
        Me.txt13LocalPort = New System.Windows.Forms.NumericUpDown()
        Me.lbl13LocalPortTitle = New System.Windows.Forms.Label()
        Me.lbl13UninstallWarning = New System.Windows.Forms.Label()
        Me.lbl13LocalServiceDescription = New System.Windows.Forms.Label()
        Me.txt13RemotePort = New System.Windows.Forms.NumericUpDown()
        Me.lbl13RemotePortTitle = New System.Windows.Forms.Label()
        Me.btn13CheckRemote = New System.Windows.Forms.Button()
        Me.txt13RemoteServer = New DevExpress.XtraEditors.TextEdit()
        Me.lbl13RemoteServerTitle = New System.Windows.Forms.Label()
        Me.opt13RemoteService = New System.Windows.Forms.RadioButton()
        Me.opt13LocalService = New System.Windows.Forms.RadioButton()
        Me.pan15NewServiceUpdate = New System.Windows.Forms.Panel()
        Me.lbl15Warning = New System.Windows.Forms.Label()
        Me.lbl15IPValue = New System.Windows.Forms.Label()
        Me.lbl15ComputerValue = New System.Windows.Forms.Label()
        Me.lbl15IPTitle = New System.Windows.Forms.Label()
        Me.lbl15ComputerTitle = New System.Windows.Forms.Label()
        Me.btn15ExitUpdate = New System.Windows.Forms.Button()
        Me.pic15Warning = New System.Windows.Forms.PictureBox()
        Me.pic15ArrowRight2 = New System.Windows.Forms.PictureBox()
        Me.lbl15ExitTitle = New System.Windows.Forms.Label()
        Me.pic15Db = New System.Windows.Forms.PictureBox()
        Me.lbl15ExitDescription = New System.Windows.Forms.Label()
        Me.pic15ComicLeft = New System.Windows.Forms.PictureBox()
        Me.pic15ComicRight = New System.Windows.Forms.PictureBox()
        Me.StartUpdateTimer = New System.Windows.Forms.Timer()
        Me.panTop.SuspendLayout()
        CType(Me.picGarneliaLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan2CustomDatabase.SuspendLayout()
        Me.panBottom.SuspendLayout()
        Me.cmpn0ExpertMode.SuspendLayout()
        Me.cmpnCancel.SuspendLayout()
        Me.cmpnOk.SuspendLayout()
        Me.pan4ConnectGarneliaDb.SuspendLayout()
        CType(Me.txt4Server.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan5ConnectOtherDb.SuspendLayout()
        CType(Me.txt5Database.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt5Password.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt5Username.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt5InstanceName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt5Servername.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan3Export.SuspendLayout()
        CType(Me.pic3Export, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan6SuccessMessage.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chk6ShowNewFunctions.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chk6CheckUpdatesOnStartup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chk6MinimizeStart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chk6Autostart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan9InstallLocalDb.SuspendLayout()
        Me.pan10InstallLocalDbProgress.SuspendLayout()
        CType(Me.pic10Scan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan0InstallType.SuspendLayout()
        CType(Me.pic0ArrowRight2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic0Db, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic0ComicLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic0ComicRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic0ArrowLeft2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic0ArrowRight1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic0ArrowLeft1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan1NewDb.SuspendLayout()
        Me.pan1RepairDb.SuspendLayout()
        CType(Me.pic11LocalDbInstalled, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan1Welcome.SuspendLayout()
        Me.pan13ServiceOptions.SuspendLayout()
        CType(Me.txt13LocalPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt13RemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt13RemoteServer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan15NewServiceUpdate.SuspendLayout()
        CType(Me.pic15Warning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic15ArrowRight2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic15Db, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic15ComicLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic15ComicRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panTop
        '
        Me.panTop.BackColor = System.Drawing.Color.White
        Me.panTop.Controls.Add(Me.lblPageTitle)
        Me.panTop.Controls.Add(Me.picGarneliaLogo)
        resources.ApplyResources(Me.panTop, "panTop")
        Me.panTop.Name = "panTop"
        '
        'lblPageTitle
        '
        resources.ApplyResources(Me.lblPageTitle, "lblPageTitle")
        Me.lblPageTitle.Name = "lblPageTitle"
        '
        'picGarneliaLogo
        '
        resources.ApplyResources(Me.picGarneliaLogo, "picGarneliaLogo")
        Me.picGarneliaLogo.Image = My.Resources.Resources.GARNELIA_LOGO_32x32_2
        Me.picGarneliaLogo.Name = "picGarneliaLogo"
        Me.picGarneliaLogo.TabStop = False
        '
        'pan2CustomDatabase
        '
        Me.pan2CustomDatabase.Controls.Add(Me.opt2EditDb)
        Me.pan2CustomDatabase.Controls.Add(Me.lbl2ExistingDb)
        Me.pan2CustomDatabase.Controls.Add(Me.lbl2EmptyDb)
        Me.pan2CustomDatabase.Controls.Add(Me.lbl2GarneliaDb)
        Me.pan2CustomDatabase.Controls.Add(Me.opt2ExistingDb)
        Me.pan2CustomDatabase.Controls.Add(Me.lbl2Title)
        Me.pan2CustomDatabase.Controls.Add(Me.opt2EmptyDb)
        Me.pan2CustomDatabase.Controls.Add(Me.opt2GarneliaDb)
        resources.ApplyResources(Me.pan2CustomDatabase, "pan2CustomDatabase")
        Me.pan2CustomDatabase.Name = "pan2CustomDatabase"
        '
        'opt2EditDb
        '
        resources.ApplyResources(Me.opt2EditDb, "opt2EditDb")
        Me.opt2EditDb.Name = "opt2EditDb"
        Me.opt2EditDb.UseVisualStyleBackColor = True
        '
        'lbl2ExistingDb
        '
        resources.ApplyResources(Me.lbl2ExistingDb, "lbl2ExistingDb")
        Me.lbl2ExistingDb.Name = "lbl2ExistingDb"
        '
        'lbl2EmptyDb
        '
        resources.ApplyResources(Me.lbl2EmptyDb, "lbl2EmptyDb")
        Me.lbl2EmptyDb.Name = "lbl2EmptyDb"
        '
        'lbl2GarneliaDb
        '
        resources.ApplyResources(Me.lbl2GarneliaDb, "lbl2GarneliaDb")
        Me.lbl2GarneliaDb.Name = "lbl2GarneliaDb"
        '
        'opt2ExistingDb
        '
        resources.ApplyResources(Me.opt2ExistingDb, "opt2ExistingDb")
        Me.opt2ExistingDb.Name = "opt2ExistingDb"
        Me.opt2ExistingDb.UseVisualStyleBackColor = True
        '
        'lbl2Title
        '
        resources.ApplyResources(Me.lbl2Title, "lbl2Title")
        Me.lbl2Title.Name = "lbl2Title"
        '
        'opt2EmptyDb
        '
        resources.ApplyResources(Me.opt2EmptyDb, "opt2EmptyDb")
        Me.opt2EmptyDb.Name = "opt2EmptyDb"
        Me.opt2EmptyDb.UseVisualStyleBackColor = True
        '
        'opt2GarneliaDb
        '
        resources.ApplyResources(Me.opt2GarneliaDb, "opt2GarneliaDb")
        Me.opt2GarneliaDb.Checked = True
        Me.opt2GarneliaDb.Name = "opt2GarneliaDb"
        Me.opt2GarneliaDb.TabStop = True
        Me.opt2GarneliaDb.UseVisualStyleBackColor = True
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.cmpn0ExpertMode)
        Me.panBottom.Controls.Add(Me.cmpnCancel)
        Me.panBottom.Controls.Add(Me.cmpnOk)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = False
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        '
        'cmpn0ExpertMode
        '
        Me.cmpn0ExpertMode.BackColor = System.Drawing.Color.Transparent
        Me.cmpn0ExpertMode.Controls.Add(Me.btn0ExportMode)
        resources.ApplyResources(Me.cmpn0ExpertMode, "cmpn0ExpertMode")
        Me.cmpn0ExpertMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn0ExpertMode.Name = "cmpn0ExpertMode"
        Me.cmpn0ExpertMode.RightOffset = 24
        '
        'btn0ExportMode
        '
        Me.btn0ExportMode.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn0ExportMode.Image = My.Resources.Resources.DatabaseEdit
        resources.ApplyResources(Me.btn0ExportMode, "btn0ExportMode")
        Me.btn0ExportMode.Name = "btn0ExportMode"
        '
        'cmpnCancel
        '
        Me.cmpnCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmpnCancel.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.cmpnCancel, "cmpnCancel")
        Me.cmpnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnCancel.Name = "cmpnCancel"
        Me.cmpnCancel.RightOffset = 24
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        '
        'cmpnOk
        '
        Me.cmpnOk.BackColor = System.Drawing.Color.Transparent
        Me.cmpnOk.Controls.Add(Me.btnOk)
        resources.ApplyResources(Me.cmpnOk, "cmpnOk")
        Me.cmpnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnOk.Name = "cmpnOk"
        Me.cmpnOk.RightOffset = 24
        '
        'btnOk
        '
        Me.btnOk.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        '
        'pan4ConnectGarneliaDb
        '
        Me.pan4ConnectGarneliaDb.Controls.Add(Me.btn4Check)
        Me.pan4ConnectGarneliaDb.Controls.Add(Me.txt4Server)
        Me.pan4ConnectGarneliaDb.Controls.Add(Me.lbl4Server)
        Me.pan4ConnectGarneliaDb.Controls.Add(Me.lbl4Title)
        resources.ApplyResources(Me.pan4ConnectGarneliaDb, "pan4ConnectGarneliaDb")
        Me.pan4ConnectGarneliaDb.Name = "pan4ConnectGarneliaDb"
        '
        'btn4Check
        '
        resources.ApplyResources(Me.btn4Check, "btn4Check")
        Me.btn4Check.Name = "btn4Check"
        Me.btn4Check.UseVisualStyleBackColor = True
        '
        'txt4Server
        '
        resources.ApplyResources(Me.txt4Server, "txt4Server")
        Me.txt4Server.Name = "txt4Server"
        Me.txt4Server.Properties.MaxLength = 60
        '
        'lbl4Server
        '
        resources.ApplyResources(Me.lbl4Server, "lbl4Server")
        Me.lbl4Server.Name = "lbl4Server"
        '
        'lbl4Title
        '
        resources.ApplyResources(Me.lbl4Title, "lbl4Title")
        Me.lbl4Title.Name = "lbl4Title"
        '
        'pan5ConnectOtherDb
        '
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5PasswordExample)
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5UsernameExample)
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5DatabaseExample)
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5InstanceExample)
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5ServernameExample)
        Me.pan5ConnectOtherDb.Controls.Add(Me.btn5Check)
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5Title)
        Me.pan5ConnectOtherDb.Controls.Add(Me.txt5Database)
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5DatabaseTitle)
        Me.pan5ConnectOtherDb.Controls.Add(Me.txt5Password)
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5PasswordTitle)
        Me.pan5ConnectOtherDb.Controls.Add(Me.txt5Username)
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5UsernameTitle)
        Me.pan5ConnectOtherDb.Controls.Add(Me.txt5InstanceName)
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5InstanceTitle)
        Me.pan5ConnectOtherDb.Controls.Add(Me.txt5Servername)
        Me.pan5ConnectOtherDb.Controls.Add(Me.lbl5ServernameTitle)
        resources.ApplyResources(Me.pan5ConnectOtherDb, "pan5ConnectOtherDb")
        Me.pan5ConnectOtherDb.Name = "pan5ConnectOtherDb"
        '
        'lbl5PasswordExample
        '
        resources.ApplyResources(Me.lbl5PasswordExample, "lbl5PasswordExample")
        Me.lbl5PasswordExample.Name = "lbl5PasswordExample"
        '
        'lbl5UsernameExample
        '
        resources.ApplyResources(Me.lbl5UsernameExample, "lbl5UsernameExample")
        Me.lbl5UsernameExample.Name = "lbl5UsernameExample"
        '
        'lbl5DatabaseExample
        '
        resources.ApplyResources(Me.lbl5DatabaseExample, "lbl5DatabaseExample")
        Me.lbl5DatabaseExample.Name = "lbl5DatabaseExample"
        '
        'lbl5InstanceExample
        '
        resources.ApplyResources(Me.lbl5InstanceExample, "lbl5InstanceExample")
        Me.lbl5InstanceExample.Name = "lbl5InstanceExample"
        '
        'lbl5ServernameExample
        '
        resources.ApplyResources(Me.lbl5ServernameExample, "lbl5ServernameExample")
        Me.lbl5ServernameExample.Name = "lbl5ServernameExample"
        '
        'btn5Check
        '
        resources.ApplyResources(Me.btn5Check, "btn5Check")
        Me.btn5Check.Name = "btn5Check"
        Me.btn5Check.UseVisualStyleBackColor = True
        '
        'lbl5Title
        '
        resources.ApplyResources(Me.lbl5Title, "lbl5Title")
        Me.lbl5Title.Name = "lbl5Title"
        '
        'txt5Database
        '
        resources.ApplyResources(Me.txt5Database, "txt5Database")
        Me.txt5Database.Name = "txt5Database"
        '
        'lbl5DatabaseTitle
        '
        resources.ApplyResources(Me.lbl5DatabaseTitle, "lbl5DatabaseTitle")
        Me.lbl5DatabaseTitle.Name = "lbl5DatabaseTitle"
        '
        'txt5Password
        '
        resources.ApplyResources(Me.txt5Password, "txt5Password")
        Me.txt5Password.Name = "txt5Password"
        Me.txt5Password.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt5Password.Properties.UseSystemPasswordChar = True
        '
        'lbl5PasswordTitle
        '
        resources.ApplyResources(Me.lbl5PasswordTitle, "lbl5PasswordTitle")
        Me.lbl5PasswordTitle.Name = "lbl5PasswordTitle"
        '
        'txt5Username
        '
        resources.ApplyResources(Me.txt5Username, "txt5Username")
        Me.txt5Username.Name = "txt5Username"
        '
        'lbl5UsernameTitle
        '
        resources.ApplyResources(Me.lbl5UsernameTitle, "lbl5UsernameTitle")
        Me.lbl5UsernameTitle.Name = "lbl5UsernameTitle"
        '
        'txt5InstanceName
        '
        resources.ApplyResources(Me.txt5InstanceName, "txt5InstanceName")
        Me.txt5InstanceName.Name = "txt5InstanceName"
        '
        'lbl5InstanceTitle
        '
        resources.ApplyResources(Me.lbl5InstanceTitle, "lbl5InstanceTitle")
        Me.lbl5InstanceTitle.Name = "lbl5InstanceTitle"
        '
        'txt5Servername
        '
        resources.ApplyResources(Me.txt5Servername, "txt5Servername")
        Me.txt5Servername.Name = "txt5Servername"
        '
        'lbl5ServernameTitle
        '
        resources.ApplyResources(Me.lbl5ServernameTitle, "lbl5ServernameTitle")
        Me.lbl5ServernameTitle.Name = "lbl5ServernameTitle"
        '
        'pan3Export
        '
        Me.pan3Export.Controls.Add(Me.pic3Export)
        Me.pan3Export.Controls.Add(Me.lbl3Description)
        Me.pan3Export.Controls.Add(Me.txt3ExportContent)
        Me.pan3Export.Controls.Add(Me.lbl3Title)
        resources.ApplyResources(Me.pan3Export, "pan3Export")
        Me.pan3Export.Name = "pan3Export"
        '
        'pic3Export
        '
        Me.pic3Export.Image = My.Resources.Resources.DatabaseSearch1
        resources.ApplyResources(Me.pic3Export, "pic3Export")
        Me.pic3Export.Name = "pic3Export"
        Me.pic3Export.TabStop = False
        '
        'lbl3Description
        '
        resources.ApplyResources(Me.lbl3Description, "lbl3Description")
        Me.lbl3Description.Name = "lbl3Description"
        '
        'txt3ExportContent
        '
        resources.ApplyResources(Me.txt3ExportContent, "txt3ExportContent")
        Me.txt3ExportContent.Name = "txt3ExportContent"
        Me.txt3ExportContent.ReadOnly = True
        '
        'lbl3Title
        '
        resources.ApplyResources(Me.lbl3Title, "lbl3Title")
        Me.lbl3Title.Name = "lbl3Title"
        '
        'saveExportDialog
        '
        Me.saveExportDialog.RestoreDirectory = True
        '
        'pan6SuccessMessage
        '
        Me.pan6SuccessMessage.Controls.Add(Me.PictureBox1)
        Me.pan6SuccessMessage.Controls.Add(Me.Chk6ShowNewFunctions)
        Me.pan6SuccessMessage.Controls.Add(Me.Chk6CheckUpdatesOnStartup)
        Me.pan6SuccessMessage.Controls.Add(Me.Chk6MinimizeStart)
        Me.pan6SuccessMessage.Controls.Add(Me.Chk6Autostart)
        Me.pan6SuccessMessage.Controls.Add(Me.lbl6Title)
        Me.pan6SuccessMessage.Controls.Add(Me.cmpn6Start)
        Me.pan6SuccessMessage.Controls.Add(Me.btn6Start)
        resources.ApplyResources(Me.pan6SuccessMessage, "pan6SuccessMessage")
        Me.pan6SuccessMessage.Name = "pan6SuccessMessage"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.ok1
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Chk6ShowNewFunctions
        '
        resources.ApplyResources(Me.Chk6ShowNewFunctions, "Chk6ShowNewFunctions")
        Me.Chk6ShowNewFunctions.Name = "Chk6ShowNewFunctions"
        Me.Chk6ShowNewFunctions.Properties.Caption = resources.GetString("Chk6ShowNewFunctions.Properties.Caption")
        '
        'Chk6CheckUpdatesOnStartup
        '
        resources.ApplyResources(Me.Chk6CheckUpdatesOnStartup, "Chk6CheckUpdatesOnStartup")
        Me.Chk6CheckUpdatesOnStartup.Name = "Chk6CheckUpdatesOnStartup"
        Me.Chk6CheckUpdatesOnStartup.Properties.Caption = resources.GetString("Chk6CheckUpdatesOnStartup.Properties.Caption")
        '
        'Chk6MinimizeStart
        '
        resources.ApplyResources(Me.Chk6MinimizeStart, "Chk6MinimizeStart")
        Me.Chk6MinimizeStart.Name = "Chk6MinimizeStart"
        Me.Chk6MinimizeStart.Properties.Caption = resources.GetString("Chk6MinimizeStart.Properties.Caption")
        '
        'Chk6Autostart
        '
        resources.ApplyResources(Me.Chk6Autostart, "Chk6Autostart")
        Me.Chk6Autostart.Name = "Chk6Autostart"
        Me.Chk6Autostart.Properties.Caption = resources.GetString("Chk6Autostart.Properties.Caption")
        '
        'lbl6Title
        '
        Me.lbl6Title.Appearance.Options.UseTextOptions = True
        Me.lbl6Title.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lbl6Title.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lbl6Title.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.lbl6Title, "lbl6Title")
        Me.lbl6Title.ImageOptions.Alignment = System.Drawing.ContentAlignment.TopLeft
        Me.lbl6Title.Name = "lbl6Title"
        Me.lbl6Title.ShowLineShadow = False
        '
        'cmpn6Start
        '
        Me.cmpn6Start.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn6Start, "cmpn6Start")
        Me.cmpn6Start.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn6Start.Name = "cmpn6Start"
        Me.cmpn6Start.RightOffset = 80
        '
        'btn6Start
        '
        Me.btn6Start.Image = My.Resources.Resources.Go
        resources.ApplyResources(Me.btn6Start, "btn6Start")
        Me.btn6Start.Name = "btn6Start"
        Me.btn6Start.UseVisualStyleBackColor = True
        '
        'openImportDialog
        '
        Me.openImportDialog.RestoreDirectory = True
        '
        'pan9InstallLocalDb
        '
        Me.pan9InstallLocalDb.Controls.Add(Me.btn9SearchInstallPath)
        Me.pan9InstallLocalDb.Controls.Add(Me.txt9InstallPath)
        Me.pan9InstallLocalDb.Controls.Add(Me.lbl9PathTitle)
        Me.pan9InstallLocalDb.Controls.Add(Me.txt9Packages)
        Me.pan9InstallLocalDb.Controls.Add(Me.lbl9Title)
        resources.ApplyResources(Me.pan9InstallLocalDb, "pan9InstallLocalDb")
        Me.pan9InstallLocalDb.Name = "pan9InstallLocalDb"
        '
        'btn9SearchInstallPath
        '
        resources.ApplyResources(Me.btn9SearchInstallPath, "btn9SearchInstallPath")
        Me.btn9SearchInstallPath.Name = "btn9SearchInstallPath"
        Me.btn9SearchInstallPath.UseVisualStyleBackColor = True
        '
        'txt9InstallPath
        '
        resources.ApplyResources(Me.txt9InstallPath, "txt9InstallPath")
        Me.txt9InstallPath.Name = "txt9InstallPath"
        '
        'lbl9PathTitle
        '
        resources.ApplyResources(Me.lbl9PathTitle, "lbl9PathTitle")
        Me.lbl9PathTitle.Name = "lbl9PathTitle"
        '
        'txt9Packages
        '
        resources.ApplyResources(Me.txt9Packages, "txt9Packages")
        Me.txt9Packages.Name = "txt9Packages"
        Me.txt9Packages.ReadOnly = True
        '
        'lbl9Title
        '
        resources.ApplyResources(Me.lbl9Title, "lbl9Title")
        Me.lbl9Title.Name = "lbl9Title"
        '
        'folderBrowseInstallMedia
        '
        Me.folderBrowseInstallMedia.ShowNewFolderButton = False
        '
        'pan10InstallLocalDbProgress
        '
        Me.pan10InstallLocalDbProgress.Controls.Add(Me.pic10Scan)
        Me.pan10InstallLocalDbProgress.Controls.Add(Me.prg10Install)
        Me.pan10InstallLocalDbProgress.Controls.Add(Me.lbl10Status)
        Me.pan10InstallLocalDbProgress.Controls.Add(Me.lbl10Title)
        resources.ApplyResources(Me.pan10InstallLocalDbProgress, "pan10InstallLocalDbProgress")
        Me.pan10InstallLocalDbProgress.Name = "pan10InstallLocalDbProgress"
        '
        'pic10Scan
        '
        Me.pic10Scan.Image = My.Resources.Resources.scan
        resources.ApplyResources(Me.pic10Scan, "pic10Scan")
        Me.pic10Scan.Name = "pic10Scan"
        Me.pic10Scan.TabStop = False
        '
        'prg10Install
        '
        resources.ApplyResources(Me.prg10Install, "prg10Install")
        Me.prg10Install.Name = "prg10Install"
        Me.prg10Install.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'lbl10Status
        '
        resources.ApplyResources(Me.lbl10Status, "lbl10Status")
        Me.lbl10Status.Name = "lbl10Status"
        '
        'lbl10Title
        '
        resources.ApplyResources(Me.lbl10Title, "lbl10Title")
        Me.lbl10Title.Name = "lbl10Title"
        '
        'bgInstallLocalDb
        '
        Me.bgInstallLocalDb.WorkerReportsProgress = True
        '
        'pan0InstallType
        '
        Me.pan0InstallType.Controls.Add(Me.pic0ArrowRight2)
        Me.pan0InstallType.Controls.Add(Me.pic0Db)
        Me.pan0InstallType.Controls.Add(Me.pic0ComicLeft)
        Me.pan0InstallType.Controls.Add(Me.pic0ComicRight)
        Me.pan0InstallType.Controls.Add(Me.pic0ArrowLeft2)
        Me.pan0InstallType.Controls.Add(Me.lbl0ConnectDescription)
        Me.pan0InstallType.Controls.Add(Me.lbl0InstallDescription)
        Me.pan0InstallType.Controls.Add(Me.pic0ArrowRight1)
        Me.pan0InstallType.Controls.Add(Me.pic0ArrowLeft1)
        Me.pan0InstallType.Controls.Add(Me.btn0ConnectDatabase)
        Me.pan0InstallType.Controls.Add(Me.btn0InstallDatabase)
        Me.pan0InstallType.Controls.Add(Me.lbl0Select)
        resources.ApplyResources(Me.pan0InstallType, "pan0InstallType")
        Me.pan0InstallType.Name = "pan0InstallType"
        '
        'pic0ArrowRight2
        '
        Me.pic0ArrowRight2.Image = My.Resources.Resources.Pfeil_links
        resources.ApplyResources(Me.pic0ArrowRight2, "pic0ArrowRight2")
        Me.pic0ArrowRight2.Name = "pic0ArrowRight2"
        Me.pic0ArrowRight2.TabStop = False
        '
        'pic0Db
        '
        Me.pic0Db.Image = My.Resources.Resources.Database64x64
        resources.ApplyResources(Me.pic0Db, "pic0Db")
        Me.pic0Db.Name = "pic0Db"
        Me.pic0Db.TabStop = False
        '
        'pic0ComicLeft
        '
        resources.ApplyResources(Me.pic0ComicLeft, "pic0ComicLeft")
        Me.pic0ComicLeft.Name = "pic0ComicLeft"
        Me.pic0ComicLeft.TabStop = False
        '
        'pic0ComicRight
        '
        resources.ApplyResources(Me.pic0ComicRight, "pic0ComicRight")
        Me.pic0ComicRight.Name = "pic0ComicRight"
        Me.pic0ComicRight.TabStop = False
        '
        'pic0ArrowLeft2
        '
        Me.pic0ArrowLeft2.Image = My.Resources.Resources.Pfeil_links_2
        resources.ApplyResources(Me.pic0ArrowLeft2, "pic0ArrowLeft2")
        Me.pic0ArrowLeft2.Name = "pic0ArrowLeft2"
        Me.pic0ArrowLeft2.TabStop = False
        '
        'lbl0ConnectDescription
        '
        resources.ApplyResources(Me.lbl0ConnectDescription, "lbl0ConnectDescription")
        Me.lbl0ConnectDescription.Name = "lbl0ConnectDescription"
        '
        'lbl0InstallDescription
        '
        resources.ApplyResources(Me.lbl0InstallDescription, "lbl0InstallDescription")
        Me.lbl0InstallDescription.Name = "lbl0InstallDescription"
        '
        'pic0ArrowRight1
        '
        Me.pic0ArrowRight1.Image = My.Resources.Resources.Pfeil_l
        resources.ApplyResources(Me.pic0ArrowRight1, "pic0ArrowRight1")
        Me.pic0ArrowRight1.Name = "pic0ArrowRight1"
        Me.pic0ArrowRight1.TabStop = False
        '
        'pic0ArrowLeft1
        '
        Me.pic0ArrowLeft1.Image = My.Resources.Resources.Pfeil_r1
        resources.ApplyResources(Me.pic0ArrowLeft1, "pic0ArrowLeft1")
        Me.pic0ArrowLeft1.Name = "pic0ArrowLeft1"
        Me.pic0ArrowLeft1.TabStop = False
        '
        'btn0ConnectDatabase
        '
        Me.btn0ConnectDatabase.AllowFocus = False
        Me.btn0ConnectDatabase.Appearance.Font = CType(resources.GetObject("btn0ConnectDatabase.Appearance.Font"), System.Drawing.Font)
        Me.btn0ConnectDatabase.Appearance.GradientMode = CType(resources.GetObject("btn0ConnectDatabase.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.btn0ConnectDatabase.Appearance.Options.UseFont = True
        Me.btn0ConnectDatabase.ImageOptions.Image = My.Resources.Resources.DatabaseSearch21
        Me.btn0ConnectDatabase.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.btn0ConnectDatabase, "btn0ConnectDatabase")
        Me.btn0ConnectDatabase.Name = "btn0ConnectDatabase"
        '
        'btn0InstallDatabase
        '
        Me.btn0InstallDatabase.AllowFocus = False
        Me.btn0InstallDatabase.Appearance.Font = CType(resources.GetObject("btn0InstallDatabase.Appearance.Font"), System.Drawing.Font)
        Me.btn0InstallDatabase.Appearance.GradientMode = CType(resources.GetObject("btn0InstallDatabase.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.btn0InstallDatabase.Appearance.Options.UseFont = True
        Me.btn0InstallDatabase.ImageOptions.Image = My.Resources.Resources.DatabaseNew11
        Me.btn0InstallDatabase.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.btn0InstallDatabase, "btn0InstallDatabase")
        Me.btn0InstallDatabase.Name = "btn0InstallDatabase"
        '
        'lbl0Select
        '
        resources.ApplyResources(Me.lbl0Select, "lbl0Select")
        Me.lbl0Select.Name = "lbl0Select"
        '
        'btn1ExportSettings
        '
        Me.btn1ExportSettings.Image = My.Resources.Resources.Save1
        resources.ApplyResources(Me.btn1ExportSettings, "btn1ExportSettings")
        Me.btn1ExportSettings.Name = "btn1ExportSettings"
        Me.btn1ExportSettings.UseVisualStyleBackColor = True
        '
        'btn1ConnectLinkFile
        '
        Me.btn1ConnectLinkFile.Image = My.Resources.Resources.DatabaseSearch2
        resources.ApplyResources(Me.btn1ConnectLinkFile, "btn1ConnectLinkFile")
        Me.btn1ConnectLinkFile.Name = "btn1ConnectLinkFile"
        Me.btn1ConnectLinkFile.UseVisualStyleBackColor = True
        '
        'cmpn1Export
        '
        Me.cmpn1Export.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn1Export, "cmpn1Export")
        Me.cmpn1Export.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn1Export.Name = "cmpn1Export"
        Me.cmpn1Export.RightOffset = 80
        '
        'cmpn1ConnectLinkFile
        '
        Me.cmpn1ConnectLinkFile.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn1ConnectLinkFile, "cmpn1ConnectLinkFile")
        Me.cmpn1ConnectLinkFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn1ConnectLinkFile.Name = "cmpn1ConnectLinkFile"
        Me.cmpn1ConnectLinkFile.RightOffset = 80
        '
        'btn1CustomDatabase
        '
        Me.btn1CustomDatabase.Image = My.Resources.Resources.DatabaseEdit1
        resources.ApplyResources(Me.btn1CustomDatabase, "btn1CustomDatabase")
        Me.btn1CustomDatabase.Name = "btn1CustomDatabase"
        Me.btn1CustomDatabase.UseVisualStyleBackColor = True
        '
        'cmpn1Import
        '
        Me.cmpn1Import.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn1Import, "cmpn1Import")
        Me.cmpn1Import.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn1Import.Name = "cmpn1Import"
        Me.cmpn1Import.RightOffset = 80
        '
        'lbl1ConnectLinkDescription
        '
        resources.ApplyResources(Me.lbl1ConnectLinkDescription, "lbl1ConnectLinkDescription")
        Me.lbl1ConnectLinkDescription.Name = "lbl1ConnectLinkDescription"
        '
        'pan1NewDb
        '
        Me.pan1NewDb.Controls.Add(Me.lbl1DefaultText)
        Me.pan1NewDb.Controls.Add(Me.btn1SetupLocalDatabase)
        Me.pan1NewDb.Controls.Add(Me.cmpn1DefaultInstall)
        resources.ApplyResources(Me.pan1NewDb, "pan1NewDb")
        Me.pan1NewDb.Name = "pan1NewDb"
        '
        'lbl1DefaultText
        '
        resources.ApplyResources(Me.lbl1DefaultText, "lbl1DefaultText")
        Me.lbl1DefaultText.Name = "lbl1DefaultText"
        '
        'btn1SetupLocalDatabase
        '
        Me.btn1SetupLocalDatabase.Image = My.Resources.Resources.DatabaseNew1
        resources.ApplyResources(Me.btn1SetupLocalDatabase, "btn1SetupLocalDatabase")
        Me.btn1SetupLocalDatabase.Name = "btn1SetupLocalDatabase"
        Me.btn1SetupLocalDatabase.UseVisualStyleBackColor = True
        '
        'cmpn1DefaultInstall
        '
        Me.cmpn1DefaultInstall.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn1DefaultInstall, "cmpn1DefaultInstall")
        Me.cmpn1DefaultInstall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn1DefaultInstall.Name = "cmpn1DefaultInstall"
        Me.cmpn1DefaultInstall.RightOffset = 80
        '
        'pan1RepairDb
        '
        Me.pan1RepairDb.Controls.Add(Me.pic11LocalDbInstalled)
        Me.pan1RepairDb.Controls.Add(Me.cmpn1UseLocalDb)
        Me.pan1RepairDb.Controls.Add(Me.btn11UseLocalDb)
        Me.pan1RepairDb.Controls.Add(Me.cmpn1LocalDbInstalled)
        resources.ApplyResources(Me.pan1RepairDb, "pan1RepairDb")
        Me.pan1RepairDb.Name = "pan1RepairDb"
        '
        'pic11LocalDbInstalled
        '
        Me.pic11LocalDbInstalled.Image = My.Resources.Resources.ok1
        resources.ApplyResources(Me.pic11LocalDbInstalled, "pic11LocalDbInstalled")
        Me.pic11LocalDbInstalled.Name = "pic11LocalDbInstalled"
        Me.pic11LocalDbInstalled.TabStop = False
        '
        'cmpn1UseLocalDb
        '
        Me.cmpn1UseLocalDb.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn1UseLocalDb, "cmpn1UseLocalDb")
        Me.cmpn1UseLocalDb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn1UseLocalDb.Name = "cmpn1UseLocalDb"
        Me.cmpn1UseLocalDb.RightOffset = 80
        '
        'btn11UseLocalDb
        '
        Me.btn11UseLocalDb.Image = My.Resources.Resources.DatabaseEdit
        resources.ApplyResources(Me.btn11UseLocalDb, "btn11UseLocalDb")
        Me.btn11UseLocalDb.Name = "btn11UseLocalDb"
        Me.btn11UseLocalDb.UseVisualStyleBackColor = True
        '
        'cmpn1LocalDbInstalled
        '
        Me.cmpn1LocalDbInstalled.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn1LocalDbInstalled, "cmpn1LocalDbInstalled")
        Me.cmpn1LocalDbInstalled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn1LocalDbInstalled.Name = "cmpn1LocalDbInstalled"
        Me.cmpn1LocalDbInstalled.RightOffset = 80
        '
        'pan1Welcome
        '
        Me.pan1Welcome.Controls.Add(Me.pan1RepairDb)
        Me.pan1Welcome.Controls.Add(Me.pan1NewDb)
        Me.pan1Welcome.Controls.Add(Me.lbl1ConnectLinkDescription)
        Me.pan1Welcome.Controls.Add(Me.cmpn1Import)
        Me.pan1Welcome.Controls.Add(Me.btn1CustomDatabase)
        Me.pan1Welcome.Controls.Add(Me.cmpn1ConnectLinkFile)
        Me.pan1Welcome.Controls.Add(Me.cmpn1Export)
        Me.pan1Welcome.Controls.Add(Me.btn1ConnectLinkFile)
        Me.pan1Welcome.Controls.Add(Me.btn1ExportSettings)
        resources.ApplyResources(Me.pan1Welcome, "pan1Welcome")
        Me.pan1Welcome.Name = "pan1Welcome"
        '
        'pan13ServiceOptions
        '
        Me.pan13ServiceOptions.Controls.Add(Me.btn13CheckLocal)
        Me.pan13ServiceOptions.Controls.Add(Me.txt13LocalPort)
        Me.pan13ServiceOptions.Controls.Add(Me.lbl13LocalPortTitle)
        Me.pan13ServiceOptions.Controls.Add(Me.lbl13UninstallWarning)
        Me.pan13ServiceOptions.Controls.Add(Me.lbl13LocalServiceDescription)
        Me.pan13ServiceOptions.Controls.Add(Me.txt13RemotePort)
        Me.pan13ServiceOptions.Controls.Add(Me.lbl13RemotePortTitle)
        Me.pan13ServiceOptions.Controls.Add(Me.btn13CheckRemote)
        Me.pan13ServiceOptions.Controls.Add(Me.txt13RemoteServer)
        Me.pan13ServiceOptions.Controls.Add(Me.lbl13RemoteServerTitle)
        Me.pan13ServiceOptions.Controls.Add(Me.opt13RemoteService)
        Me.pan13ServiceOptions.Controls.Add(Me.opt13LocalService)
        resources.ApplyResources(Me.pan13ServiceOptions, "pan13ServiceOptions")
        Me.pan13ServiceOptions.Name = "pan13ServiceOptions"
        '
        'btn13CheckLocal
        '
        resources.ApplyResources(Me.btn13CheckLocal, "btn13CheckLocal")
        Me.btn13CheckLocal.Name = "btn13CheckLocal"
        Me.btn13CheckLocal.UseVisualStyleBackColor = True
        '
        'txt13LocalPort
        '
        resources.ApplyResources(Me.txt13LocalPort, "txt13LocalPort")
        Me.txt13LocalPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.txt13LocalPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txt13LocalPort.Name = "txt13LocalPort"
        Me.txt13LocalPort.Value = New Decimal(New Integer() {9710, 0, 0, 0})
        '
        'lbl13LocalPortTitle
        '
        resources.ApplyResources(Me.lbl13LocalPortTitle, "lbl13LocalPortTitle")
        Me.lbl13LocalPortTitle.Name = "lbl13LocalPortTitle"
        '
        'lbl13UninstallWarning
        '
        resources.ApplyResources(Me.lbl13UninstallWarning, "lbl13UninstallWarning")
        Me.lbl13UninstallWarning.Name = "lbl13UninstallWarning"
        '
        'lbl13LocalServiceDescription
        '
        resources.ApplyResources(Me.lbl13LocalServiceDescription, "lbl13LocalServiceDescription")
        Me.lbl13LocalServiceDescription.Name = "lbl13LocalServiceDescription"
        '
        'txt13RemotePort
        '
        resources.ApplyResources(Me.txt13RemotePort, "txt13RemotePort")
        Me.txt13RemotePort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.txt13RemotePort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txt13RemotePort.Name = "txt13RemotePort"
        Me.txt13RemotePort.Value = New Decimal(New Integer() {9710, 0, 0, 0})
        '
        'lbl13RemotePortTitle
        '
        resources.ApplyResources(Me.lbl13RemotePortTitle, "lbl13RemotePortTitle")
        Me.lbl13RemotePortTitle.Name = "lbl13RemotePortTitle"
        '
        'btn13CheckRemote
        '
        resources.ApplyResources(Me.btn13CheckRemote, "btn13CheckRemote")
        Me.btn13CheckRemote.Name = "btn13CheckRemote"
        Me.btn13CheckRemote.UseVisualStyleBackColor = True
        '
        'txt13RemoteServer
        '
        resources.ApplyResources(Me.txt13RemoteServer, "txt13RemoteServer")
        Me.txt13RemoteServer.Name = "txt13RemoteServer"
        Me.txt13RemoteServer.Properties.MaxLength = 60
        '
        'lbl13RemoteServerTitle
        '
        resources.ApplyResources(Me.lbl13RemoteServerTitle, "lbl13RemoteServerTitle")
        Me.lbl13RemoteServerTitle.Name = "lbl13RemoteServerTitle"
        '
        'opt13RemoteService
        '
        resources.ApplyResources(Me.opt13RemoteService, "opt13RemoteService")
        Me.opt13RemoteService.Name = "opt13RemoteService"
        Me.opt13RemoteService.TabStop = True
        Me.opt13RemoteService.UseVisualStyleBackColor = True
        '
        'opt13LocalService
        '
        resources.ApplyResources(Me.opt13LocalService, "opt13LocalService")
        Me.opt13LocalService.Name = "opt13LocalService"
        Me.opt13LocalService.TabStop = True
        Me.opt13LocalService.UseVisualStyleBackColor = True
        '
        'pan15NewServiceUpdate
        '
        Me.pan15NewServiceUpdate.Controls.Add(Me.lbl15Warning)
        Me.pan15NewServiceUpdate.Controls.Add(Me.lbl15IPValue)
        Me.pan15NewServiceUpdate.Controls.Add(Me.lbl15ComputerValue)
        Me.pan15NewServiceUpdate.Controls.Add(Me.lbl15IPTitle)
        Me.pan15NewServiceUpdate.Controls.Add(Me.lbl15ComputerTitle)
        Me.pan15NewServiceUpdate.Controls.Add(Me.btn15ExitUpdate)
        Me.pan15NewServiceUpdate.Controls.Add(Me.pic15Warning)
        Me.pan15NewServiceUpdate.Controls.Add(Me.pic15ArrowRight2)
        Me.pan15NewServiceUpdate.Controls.Add(Me.lbl15ExitTitle)
        Me.pan15NewServiceUpdate.Controls.Add(Me.pic15Db)
        Me.pan15NewServiceUpdate.Controls.Add(Me.lbl15ExitDescription)
        Me.pan15NewServiceUpdate.Controls.Add(Me.pic15ComicLeft)
        Me.pan15NewServiceUpdate.Controls.Add(Me.pic15ComicRight)
        resources.ApplyResources(Me.pan15NewServiceUpdate, "pan15NewServiceUpdate")
        Me.pan15NewServiceUpdate.Name = "pan15NewServiceUpdate"
        '
        'lbl15Warning
        '
        resources.ApplyResources(Me.lbl15Warning, "lbl15Warning")
        Me.lbl15Warning.Name = "lbl15Warning"
        '
        'lbl15IPValue
        '
        resources.ApplyResources(Me.lbl15IPValue, "lbl15IPValue")
        Me.lbl15IPValue.Name = "lbl15IPValue"
        '
        'lbl15ComputerValue
        '
        resources.ApplyResources(Me.lbl15ComputerValue, "lbl15ComputerValue")
        Me.lbl15ComputerValue.Name = "lbl15ComputerValue"
        '
        'lbl15IPTitle
        '
        resources.ApplyResources(Me.lbl15IPTitle, "lbl15IPTitle")
        Me.lbl15IPTitle.Name = "lbl15IPTitle"
        '
        'lbl15ComputerTitle
        '
        resources.ApplyResources(Me.lbl15ComputerTitle, "lbl15ComputerTitle")
        Me.lbl15ComputerTitle.Name = "lbl15ComputerTitle"
        '
        'btn15ExitUpdate
        '
        Me.btn15ExitUpdate.Image = My.Resources.Resources.NavigateForward
        resources.ApplyResources(Me.btn15ExitUpdate, "btn15ExitUpdate")
        Me.btn15ExitUpdate.Name = "btn15ExitUpdate"
        Me.btn15ExitUpdate.UseVisualStyleBackColor = True
        '
        'pic15Warning
        '
        Me.pic15Warning.Image = My.Resources.Resources.Remember1
        resources.ApplyResources(Me.pic15Warning, "pic15Warning")
        Me.pic15Warning.Name = "pic15Warning"
        Me.pic15Warning.TabStop = False
        '
        'pic15ArrowRight2
        '
        Me.pic15ArrowRight2.Image = My.Resources.Resources.Pfeil_links
        resources.ApplyResources(Me.pic15ArrowRight2, "pic15ArrowRight2")
        Me.pic15ArrowRight2.Name = "pic15ArrowRight2"
        Me.pic15ArrowRight2.TabStop = False
        '
        'lbl15ExitTitle
        '
        resources.ApplyResources(Me.lbl15ExitTitle, "lbl15ExitTitle")
        Me.lbl15ExitTitle.Name = "lbl15ExitTitle"
        '
        'pic15Db
        '
        Me.pic15Db.Image = My.Resources.Resources.DatabaseService64x64
        resources.ApplyResources(Me.pic15Db, "pic15Db")
        Me.pic15Db.Name = "pic15Db"
        Me.pic15Db.TabStop = False
        '
        'lbl15ExitDescription
        '
        resources.ApplyResources(Me.lbl15ExitDescription, "lbl15ExitDescription")
        Me.lbl15ExitDescription.Name = "lbl15ExitDescription"
        '
        'pic15ComicLeft
        '
        resources.ApplyResources(Me.pic15ComicLeft, "pic15ComicLeft")
        Me.pic15ComicLeft.Name = "pic15ComicLeft"
        Me.pic15ComicLeft.TabStop = False
        '
        'pic15ComicRight
        '
        resources.ApplyResources(Me.pic15ComicRight, "pic15ComicRight")
        Me.pic15ComicRight.Name = "pic15ComicRight"
        Me.pic15ComicRight.TabStop = False
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pan6SuccessMessage)
        Me.Controls.Add(Me.pan10InstallLocalDbProgress)
        Me.Controls.Add(Me.pan9InstallLocalDb)
        Me.Controls.Add(Me.pan5ConnectOtherDb)
        Me.Controls.Add(Me.pan4ConnectGarneliaDb)
        Me.Controls.Add(Me.pan1Welcome)
        Me.Controls.Add(Me.pan13ServiceOptions)
        Me.Controls.Add(Me.pan3Export)
        Me.Controls.Add(Me.pan2CustomDatabase)
        Me.Controls.Add(Me.pan15NewServiceUpdate)
        Me.Controls.Add(Me.pan0InstallType)
        Me.Controls.Add(Me.panBottom)
        Me.Controls.Add(Me.panTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.panTop.ResumeLayout(False)
        Me.panTop.PerformLayout()
        CType(Me.picGarneliaLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan2CustomDatabase.ResumeLayout(False)
        Me.pan2CustomDatabase.PerformLayout()
        Me.panBottom.ResumeLayout(False)
        Me.cmpn0ExpertMode.ResumeLayout(False)
        Me.cmpn0ExpertMode.PerformLayout()
        Me.cmpnCancel.ResumeLayout(False)
        Me.cmpnCancel.PerformLayout()
        Me.cmpnOk.ResumeLayout(False)
        Me.cmpnOk.PerformLayout()
        Me.pan4ConnectGarneliaDb.ResumeLayout(False)
        Me.pan4ConnectGarneliaDb.PerformLayout()
        CType(Me.txt4Server.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan5ConnectOtherDb.ResumeLayout(False)
        Me.pan5ConnectOtherDb.PerformLayout()
        CType(Me.txt5Database.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt5Password.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt5Username.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt5InstanceName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt5Servername.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan3Export.ResumeLayout(False)
        Me.pan3Export.PerformLayout()
        CType(Me.pic3Export, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan6SuccessMessage.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chk6ShowNewFunctions.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chk6CheckUpdatesOnStartup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chk6MinimizeStart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chk6Autostart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan9InstallLocalDb.ResumeLayout(False)
        Me.pan9InstallLocalDb.PerformLayout()
        Me.pan10InstallLocalDbProgress.ResumeLayout(False)
        Me.pan10InstallLocalDbProgress.PerformLayout()
        CType(Me.pic10Scan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan0InstallType.ResumeLayout(False)
        Me.pan0InstallType.PerformLayout()
        CType(Me.pic0ArrowRight2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic0Db, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic0ComicLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic0ComicRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic0ArrowLeft2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic0ArrowRight1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic0ArrowLeft1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan1NewDb.ResumeLayout(False)
        Me.pan1RepairDb.ResumeLayout(False)
        CType(Me.pic11LocalDbInstalled, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan1Welcome.ResumeLayout(False)
        Me.pan13ServiceOptions.ResumeLayout(False)
        Me.pan13ServiceOptions.PerformLayout()
        CType(Me.txt13LocalPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt13RemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt13RemoteServer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan15NewServiceUpdate.ResumeLayout(False)
        Me.pan15NewServiceUpdate.PerformLayout()
        CType(Me.pic15Warning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic15ArrowRight2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic15Db, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic15ComicLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic15ComicRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
