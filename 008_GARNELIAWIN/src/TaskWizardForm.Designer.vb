<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TaskWizardForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaskWizardForm))
        Dim StyleFormatCondition4 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Me.colSlaveHasSettings = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.panOK = New Softwork.Controls.SWCmPn()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.panel1Start = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.chk2TaskIsActive = New DevExpress.XtraEditors.CheckEdit()
        Me.txt2TaskDescription = New DevExpress.XtraEditors.MemoEdit()
        Me.txt2Taskname = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.panel2ExecuteAppData = New DevExpress.XtraEditors.PanelControl()
        Me.ParameterHelpMemo = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.txt3Parameter = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txt3Application = New DevExpress.XtraEditors.ButtonEdit()
        Me.chk3ApplicationWaitForExit = New DevExpress.XtraEditors.CheckEdit()
        Me.panel3SlaveAssignment = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.grp4OrderStates = New DevExpress.XtraEditors.GroupControl()
        Me.chk4CommitCounterValuePermanently = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txt4CounterValue = New DevExpress.XtraEditors.SpinEdit()
        Me.txt4OrderProgression = New DevExpress.XtraEditors.SpinEdit()
        Me.grp4SlaveStates = New DevExpress.XtraEditors.GroupControl()
        Me.lbl4SekTier1 = New DevExpress.XtraEditors.LabelControl()
        Me.lbl4SekTier2 = New DevExpress.XtraEditors.LabelControl()
        Me.lbl4SekTier3 = New DevExpress.XtraEditors.LabelControl()
        Me.lbl4SekTier4 = New DevExpress.XtraEditors.LabelControl()
        Me.lbl4DurationTier4 = New DevExpress.XtraEditors.LabelControl()
        Me.txt4DurationTier1 = New DevExpress.XtraEditors.SpinEdit()
        Me.txt4DurationTier2 = New DevExpress.XtraEditors.SpinEdit()
        Me.txt4DurationTier3 = New DevExpress.XtraEditors.SpinEdit()
        Me.txt4DurationTier4 = New DevExpress.XtraEditors.SpinEdit()
        Me.chk4RunOnTier4 = New DevExpress.XtraEditors.CheckEdit()
        Me.chk4RunOnTier2 = New DevExpress.XtraEditors.CheckEdit()
        Me.chk4RunOnTier3 = New DevExpress.XtraEditors.CheckEdit()
        Me.chk4RunOnTier1 = New DevExpress.XtraEditors.CheckEdit()
        Me.grid4SlaveSelection = New DevExpress.XtraGrid.GridControl()
        Me.viewSlaveList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colSlaveSettingsState = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSlaveName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.panel4AutostartCheck = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.chk5AddToAutostart = New DevExpress.XtraEditors.CheckEdit()
        Me.panHeader = New System.Windows.Forms.Panel()
        Me.panHeaderLine = New System.Windows.Forms.Panel()
        Me.panHeaderContent = New System.Windows.Forms.Panel()
        Me.lblHeader = New DevExpress.XtraEditors.LabelControl()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.panContent = New DevExpress.XtraEditors.PanelControl()
        Me.panBottom.SuspendLayout()
        Me.panOK.SuspendLayout()
        Me.panCancel.SuspendLayout()
        CType(Me.panel1Start, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel1Start.SuspendLayout()
        CType(Me.chk2TaskIsActive.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt2TaskDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt2Taskname.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panel2ExecuteAppData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel2ExecuteAppData.SuspendLayout()
        CType(Me.ParameterHelpMemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt3Parameter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt3Application.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk3ApplicationWaitForExit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panel3SlaveAssignment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel3SlaveAssignment.SuspendLayout()
        CType(Me.grp4OrderStates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp4OrderStates.SuspendLayout()
        CType(Me.chk4CommitCounterValuePermanently.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt4CounterValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt4OrderProgression.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grp4SlaveStates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp4SlaveStates.SuspendLayout()
        CType(Me.txt4DurationTier1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt4DurationTier2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt4DurationTier3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt4DurationTier4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk4RunOnTier4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk4RunOnTier2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk4RunOnTier3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk4RunOnTier1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid4SlaveSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewSlaveList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panel4AutostartCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel4AutostartCheck.SuspendLayout()
        CType(Me.chk5AddToAutostart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHeader.SuspendLayout()
        Me.panHeaderContent.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panContent.SuspendLayout()
        Me.SuspendLayout()
        '
        'colSlaveHasSettings
        '
        Me.colSlaveHasSettings.FieldName = "HasSettings"
        Me.colSlaveHasSettings.Name = "colSlaveHasSettings"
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
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'panel1Start
        '
        Me.panel1Start.Controls.Add(Me.LabelControl20)
        Me.panel1Start.Controls.Add(Me.LabelControl23)
        Me.panel1Start.Controls.Add(Me.chk2TaskIsActive)
        Me.panel1Start.Controls.Add(Me.txt2TaskDescription)
        Me.panel1Start.Controls.Add(Me.txt2Taskname)
        Me.panel1Start.Controls.Add(Me.LabelControl2)
        Me.panel1Start.Controls.Add(Me.LabelControl3)
        resources.ApplyResources(Me.panel1Start, "panel1Start")
        Me.panel1Start.Name = "panel1Start"
        '
        'LabelControl20
        '
        resources.ApplyResources(Me.LabelControl20, "LabelControl20")
        Me.LabelControl20.Name = "LabelControl20"
        '
        'LabelControl23
        '
        resources.ApplyResources(Me.LabelControl23, "LabelControl23")
        Me.LabelControl23.Name = "LabelControl23"
        '
        'chk2TaskIsActive
        '
        resources.ApplyResources(Me.chk2TaskIsActive, "chk2TaskIsActive")
        Me.chk2TaskIsActive.Name = "chk2TaskIsActive"
        Me.chk2TaskIsActive.Properties.Caption = resources.GetString("chk2TaskIsActive.Properties.Caption")
        '
        'txt2TaskDescription
        '
        resources.ApplyResources(Me.txt2TaskDescription, "txt2TaskDescription")
        Me.txt2TaskDescription.Name = "txt2TaskDescription"
        '
        'txt2Taskname
        '
        resources.ApplyResources(Me.txt2Taskname, "txt2Taskname")
        Me.txt2Taskname.Name = "txt2Taskname"
        '
        'LabelControl2
        '
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'LabelControl3
        '
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        '
        'panel2ExecuteAppData
        '
        Me.panel2ExecuteAppData.Controls.Add(Me.ParameterHelpMemo)
        Me.panel2ExecuteAppData.Controls.Add(Me.LabelControl1)
        Me.panel2ExecuteAppData.Controls.Add(Me.LabelControl22)
        Me.panel2ExecuteAppData.Controls.Add(Me.PictureEdit1)
        Me.panel2ExecuteAppData.Controls.Add(Me.txt3Parameter)
        Me.panel2ExecuteAppData.Controls.Add(Me.LabelControl5)
        Me.panel2ExecuteAppData.Controls.Add(Me.LabelControl4)
        Me.panel2ExecuteAppData.Controls.Add(Me.txt3Application)
        Me.panel2ExecuteAppData.Controls.Add(Me.chk3ApplicationWaitForExit)
        resources.ApplyResources(Me.panel2ExecuteAppData, "panel2ExecuteAppData")
        Me.panel2ExecuteAppData.Name = "panel2ExecuteAppData"
        '
        'ParameterHelpMemo
        '
        resources.ApplyResources(Me.ParameterHelpMemo, "ParameterHelpMemo")
        Me.ParameterHelpMemo.Name = "ParameterHelpMemo"
        Me.ParameterHelpMemo.Properties.Appearance.BackColor = CType(resources.GetObject("ParameterHelpMemo.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.ParameterHelpMemo.Properties.Appearance.Options.UseBackColor = True
        Me.ParameterHelpMemo.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ParameterHelpMemo.Properties.ReadOnly = True
        Me.ParameterHelpMemo.ShowToolTips = False
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.ShowToolTips = False
        '
        'LabelControl22
        '
        resources.ApplyResources(Me.LabelControl22, "LabelControl22")
        Me.LabelControl22.Name = "LabelControl22"
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = Global.GARNELIA.WIN.My.Resources.Resources.help_24x24
        resources.ApplyResources(Me.PictureEdit1, "PictureEdit1")
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.Appearance.BackColor = CType(resources.GetObject("PictureEdit1.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEdit1.ToolTipController = Me.ToolTipController1
        '
        'txt3Parameter
        '
        resources.ApplyResources(Me.txt3Parameter, "txt3Parameter")
        Me.txt3Parameter.Name = "txt3Parameter"
        '
        'LabelControl5
        '
        resources.ApplyResources(Me.LabelControl5, "LabelControl5")
        Me.LabelControl5.Name = "LabelControl5"
        '
        'LabelControl4
        '
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        '
        'txt3Application
        '
        resources.ApplyResources(Me.txt3Application, "txt3Application")
        Me.txt3Application.Name = "txt3Application"
        Me.txt3Application.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'chk3ApplicationWaitForExit
        '
        resources.ApplyResources(Me.chk3ApplicationWaitForExit, "chk3ApplicationWaitForExit")
        Me.chk3ApplicationWaitForExit.Name = "chk3ApplicationWaitForExit"
        Me.chk3ApplicationWaitForExit.Properties.Caption = resources.GetString("chk3ApplicationWaitForExit.Properties.Caption")
        '
        'panel3SlaveAssignment
        '
        Me.panel3SlaveAssignment.Controls.Add(Me.LabelControl21)
        Me.panel3SlaveAssignment.Controls.Add(Me.grp4OrderStates)
        Me.panel3SlaveAssignment.Controls.Add(Me.grp4SlaveStates)
        Me.panel3SlaveAssignment.Controls.Add(Me.grid4SlaveSelection)
        resources.ApplyResources(Me.panel3SlaveAssignment, "panel3SlaveAssignment")
        Me.panel3SlaveAssignment.Name = "panel3SlaveAssignment"
        '
        'LabelControl21
        '
        resources.ApplyResources(Me.LabelControl21, "LabelControl21")
        Me.LabelControl21.Name = "LabelControl21"
        '
        'grp4OrderStates
        '
        Me.grp4OrderStates.Controls.Add(Me.chk4CommitCounterValuePermanently)
        Me.grp4OrderStates.Controls.Add(Me.LabelControl15)
        Me.grp4OrderStates.Controls.Add(Me.LabelControl14)
        Me.grp4OrderStates.Controls.Add(Me.LabelControl8)
        Me.grp4OrderStates.Controls.Add(Me.LabelControl7)
        Me.grp4OrderStates.Controls.Add(Me.txt4CounterValue)
        Me.grp4OrderStates.Controls.Add(Me.txt4OrderProgression)
        resources.ApplyResources(Me.grp4OrderStates, "grp4OrderStates")
        Me.grp4OrderStates.Name = "grp4OrderStates"
        '
        'chk4CommitCounterValuePermanently
        '
        resources.ApplyResources(Me.chk4CommitCounterValuePermanently, "chk4CommitCounterValuePermanently")
        Me.chk4CommitCounterValuePermanently.Name = "chk4CommitCounterValuePermanently"
        Me.chk4CommitCounterValuePermanently.Properties.Caption = resources.GetString("chk4CommitCounterValuePermanently.Properties.Caption")
        '
        'LabelControl15
        '
        resources.ApplyResources(Me.LabelControl15, "LabelControl15")
        Me.LabelControl15.Name = "LabelControl15"
        '
        'LabelControl14
        '
        resources.ApplyResources(Me.LabelControl14, "LabelControl14")
        Me.LabelControl14.Name = "LabelControl14"
        '
        'LabelControl8
        '
        resources.ApplyResources(Me.LabelControl8, "LabelControl8")
        Me.LabelControl8.Name = "LabelControl8"
        '
        'LabelControl7
        '
        resources.ApplyResources(Me.LabelControl7, "LabelControl7")
        Me.LabelControl7.Name = "LabelControl7"
        '
        'txt4CounterValue
        '
        resources.ApplyResources(Me.txt4CounterValue, "txt4CounterValue")
        Me.txt4CounterValue.Name = "txt4CounterValue"
        DirectCast(Me.txt4CounterValue.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("txt4CounterValue.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.txt4CounterValue.Properties.IsFloatValue = False
        CType(Me.txt4CounterValue.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = resources.GetString("txt4CounterValue.Properties.Mask.EditMask")
        '
        'txt4OrderProgression
        '
        resources.ApplyResources(Me.txt4OrderProgression, "txt4OrderProgression")
        Me.txt4OrderProgression.Name = "txt4OrderProgression"
        DirectCast(Me.txt4OrderProgression.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("txt4OrderProgression.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.txt4OrderProgression.Properties.IsFloatValue = False
        CType(Me.txt4OrderProgression.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = resources.GetString("txt4OrderProgression.Properties.Mask.EditMask")
        CType(Me.txt4OrderProgression.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txt4OrderProgression.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        '
        'grp4SlaveStates
        '
        Me.grp4SlaveStates.Controls.Add(Me.lbl4SekTier1)
        Me.grp4SlaveStates.Controls.Add(Me.lbl4SekTier2)
        Me.grp4SlaveStates.Controls.Add(Me.lbl4SekTier3)
        Me.grp4SlaveStates.Controls.Add(Me.lbl4SekTier4)
        Me.grp4SlaveStates.Controls.Add(Me.lbl4DurationTier4)
        Me.grp4SlaveStates.Controls.Add(Me.txt4DurationTier1)
        Me.grp4SlaveStates.Controls.Add(Me.txt4DurationTier2)
        Me.grp4SlaveStates.Controls.Add(Me.txt4DurationTier3)
        Me.grp4SlaveStates.Controls.Add(Me.txt4DurationTier4)
        Me.grp4SlaveStates.Controls.Add(Me.chk4RunOnTier4)
        Me.grp4SlaveStates.Controls.Add(Me.chk4RunOnTier2)
        Me.grp4SlaveStates.Controls.Add(Me.chk4RunOnTier3)
        Me.grp4SlaveStates.Controls.Add(Me.chk4RunOnTier1)
        resources.ApplyResources(Me.grp4SlaveStates, "grp4SlaveStates")
        Me.grp4SlaveStates.Name = "grp4SlaveStates"
        '
        'lbl4SekTier1
        '
        resources.ApplyResources(Me.lbl4SekTier1, "lbl4SekTier1")
        Me.lbl4SekTier1.Name = "lbl4SekTier1"
        '
        'lbl4SekTier2
        '
        resources.ApplyResources(Me.lbl4SekTier2, "lbl4SekTier2")
        Me.lbl4SekTier2.Name = "lbl4SekTier2"
        '
        'lbl4SekTier3
        '
        resources.ApplyResources(Me.lbl4SekTier3, "lbl4SekTier3")
        Me.lbl4SekTier3.Name = "lbl4SekTier3"
        '
        'lbl4SekTier4
        '
        resources.ApplyResources(Me.lbl4SekTier4, "lbl4SekTier4")
        Me.lbl4SekTier4.Name = "lbl4SekTier4"
        '
        'lbl4DurationTier4
        '
        resources.ApplyResources(Me.lbl4DurationTier4, "lbl4DurationTier4")
        Me.lbl4DurationTier4.Name = "lbl4DurationTier4"
        '
        'txt4DurationTier1
        '
        resources.ApplyResources(Me.txt4DurationTier1, "txt4DurationTier1")
        Me.txt4DurationTier1.Name = "txt4DurationTier1"
        DirectCast(Me.txt4DurationTier1.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("txt4DurationTier1.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.txt4DurationTier1.Properties.IsFloatValue = False
        CType(Me.txt4DurationTier1.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = resources.GetString("txt4DurationTier1.Properties.Mask.EditMask")
        Me.txt4DurationTier1.Properties.MaxValue = New Decimal(New Integer() {604800, 0, 0, 0})
        '
        'txt4DurationTier2
        '
        resources.ApplyResources(Me.txt4DurationTier2, "txt4DurationTier2")
        Me.txt4DurationTier2.Name = "txt4DurationTier2"
        DirectCast(Me.txt4DurationTier2.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("txt4DurationTier2.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.txt4DurationTier2.Properties.IsFloatValue = False
        CType(Me.txt4DurationTier2.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = resources.GetString("txt4DurationTier2.Properties.Mask.EditMask")
        Me.txt4DurationTier2.Properties.MaxValue = New Decimal(New Integer() {604800, 0, 0, 0})
        '
        'txt4DurationTier3
        '
        resources.ApplyResources(Me.txt4DurationTier3, "txt4DurationTier3")
        Me.txt4DurationTier3.Name = "txt4DurationTier3"
        DirectCast(Me.txt4DurationTier3.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("txt4DurationTier3.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.txt4DurationTier3.Properties.IsFloatValue = False
        CType(Me.txt4DurationTier3.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = resources.GetString("txt4DurationTier3.Properties.Mask.EditMask")
        Me.txt4DurationTier3.Properties.MaxValue = New Decimal(New Integer() {604800, 0, 0, 0})
        '
        'txt4DurationTier4
        '
        resources.ApplyResources(Me.txt4DurationTier4, "txt4DurationTier4")
        Me.txt4DurationTier4.Name = "txt4DurationTier4"
        DirectCast(Me.txt4DurationTier4.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("txt4DurationTier4.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.txt4DurationTier4.Properties.IsFloatValue = False
        CType(Me.txt4DurationTier4.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = resources.GetString("txt4DurationTier4.Properties.Mask.EditMask")
        Me.txt4DurationTier4.Properties.MaxValue = New Decimal(New Integer() {604800, 0, 0, 0})
        '
        'chk4RunOnTier4
        '
        resources.ApplyResources(Me.chk4RunOnTier4, "chk4RunOnTier4")
        Me.chk4RunOnTier4.Name = "chk4RunOnTier4"
        Me.chk4RunOnTier4.Properties.Caption = resources.GetString("chk4RunOnTier4.Properties.Caption")
        '
        'chk4RunOnTier2
        '
        resources.ApplyResources(Me.chk4RunOnTier2, "chk4RunOnTier2")
        Me.chk4RunOnTier2.Name = "chk4RunOnTier2"
        Me.chk4RunOnTier2.Properties.Caption = resources.GetString("chk4RunOnTier2.Properties.Caption")
        '
        'chk4RunOnTier3
        '
        resources.ApplyResources(Me.chk4RunOnTier3, "chk4RunOnTier3")
        Me.chk4RunOnTier3.Name = "chk4RunOnTier3"
        Me.chk4RunOnTier3.Properties.Caption = resources.GetString("chk4RunOnTier3.Properties.Caption")
        '
        'chk4RunOnTier1
        '
        resources.ApplyResources(Me.chk4RunOnTier1, "chk4RunOnTier1")
        Me.chk4RunOnTier1.Name = "chk4RunOnTier1"
        Me.chk4RunOnTier1.Properties.Caption = resources.GetString("chk4RunOnTier1.Properties.Caption")
        '
        'grid4SlaveSelection
        '
        resources.ApplyResources(Me.grid4SlaveSelection, "grid4SlaveSelection")
        Me.grid4SlaveSelection.MainView = Me.viewSlaveList
        Me.grid4SlaveSelection.Name = "grid4SlaveSelection"
        Me.grid4SlaveSelection.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewSlaveList})
        '
        'viewSlaveList
        '
        Me.viewSlaveList.Appearance.FocusedRow.BackColor = CType(resources.GetObject("viewSlaveList.Appearance.FocusedRow.BackColor"), System.Drawing.Color)
        Me.viewSlaveList.Appearance.FocusedRow.ForeColor = CType(resources.GetObject("viewSlaveList.Appearance.FocusedRow.ForeColor"), System.Drawing.Color)
        Me.viewSlaveList.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewSlaveList.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewSlaveList.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colSlaveSettingsState, Me.colSlaveName, Me.colSlaveHasSettings})
        Me.viewSlaveList.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        StyleFormatCondition4.Appearance.ForeColor = CType(resources.GetObject("resource.ForeColor"), System.Drawing.Color)
        StyleFormatCondition4.Appearance.Options.UseForeColor = True
        StyleFormatCondition4.ApplyToRow = True
        StyleFormatCondition4.Column = Me.colSlaveHasSettings
        StyleFormatCondition4.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition4.Value1 = False
        Me.viewSlaveList.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition4})
        Me.viewSlaveList.GridControl = Me.grid4SlaveSelection
        Me.viewSlaveList.Name = "viewSlaveList"
        Me.viewSlaveList.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewSlaveList.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewSlaveList.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewSlaveList.OptionsBehavior.Editable = False
        Me.viewSlaveList.OptionsBehavior.ReadOnly = True
        Me.viewSlaveList.OptionsCustomization.AllowFilter = False
        Me.viewSlaveList.OptionsCustomization.AllowGroup = False
        Me.viewSlaveList.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewSlaveList.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewSlaveList.OptionsSelection.EnableAppearanceHideSelection = False
        Me.viewSlaveList.OptionsView.ShowGroupPanel = False
        '
        'colSlaveSettingsState
        '
        Me.colSlaveSettingsState.FieldName = "StateImage"
        Me.colSlaveSettingsState.Name = "colSlaveSettingsState"
        Me.colSlaveSettingsState.OptionsColumn.ShowCaption = False
        resources.ApplyResources(Me.colSlaveSettingsState, "colSlaveSettingsState")
        '
        'colSlaveName
        '
        resources.ApplyResources(Me.colSlaveName, "colSlaveName")
        Me.colSlaveName.FieldName = "SlaveName"
        Me.colSlaveName.Name = "colSlaveName"
        '
        'panel4AutostartCheck
        '
        Me.panel4AutostartCheck.Controls.Add(Me.LabelControl9)
        Me.panel4AutostartCheck.Controls.Add(Me.chk5AddToAutostart)
        resources.ApplyResources(Me.panel4AutostartCheck, "panel4AutostartCheck")
        Me.panel4AutostartCheck.Name = "panel4AutostartCheck"
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.Options.UseTextOptions = True
        Me.LabelControl9.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        resources.ApplyResources(Me.LabelControl9, "LabelControl9")
        Me.LabelControl9.Name = "LabelControl9"
        '
        'chk5AddToAutostart
        '
        resources.ApplyResources(Me.chk5AddToAutostart, "chk5AddToAutostart")
        Me.chk5AddToAutostart.Name = "chk5AddToAutostart"
        Me.chk5AddToAutostart.Properties.Caption = resources.GetString("chk5AddToAutostart.Properties.Caption")
        '
        'panHeader
        '
        Me.panHeader.BackColor = System.Drawing.Color.White
        Me.panHeader.Controls.Add(Me.panHeaderLine)
        Me.panHeader.Controls.Add(Me.panHeaderContent)
        resources.ApplyResources(Me.panHeader, "panHeader")
        Me.panHeader.Name = "panHeader"
        '
        'panHeaderLine
        '
        Me.panHeaderLine.BackColor = System.Drawing.Color.DimGray
        resources.ApplyResources(Me.panHeaderLine, "panHeaderLine")
        Me.panHeaderLine.Name = "panHeaderLine"
        '
        'panHeaderContent
        '
        Me.panHeaderContent.Controls.Add(Me.lblHeader)
        Me.panHeaderContent.Controls.Add(Me.PictureBox3)
        resources.ApplyResources(Me.panHeaderContent, "panHeaderContent")
        Me.panHeaderContent.Name = "panHeaderContent"
        '
        'lblHeader
        '
        Me.lblHeader.Appearance.Font = CType(resources.GetObject("lblHeader.Appearance.Font"), System.Drawing.Font)
        Me.lblHeader.Appearance.Options.UseFont = True
        Me.lblHeader.Appearance.Options.UseTextOptions = True
        Me.lblHeader.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblHeader.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        resources.ApplyResources(Me.lblHeader, "lblHeader")
        Me.lblHeader.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblHeader.Name = "lblHeader"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Image = Global.GARNELIA.WIN.My.Resources.Resources.WINtoApplication
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'panContent
        '
        Me.panContent.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panContent.Controls.Add(Me.panel2ExecuteAppData)
        Me.panContent.Controls.Add(Me.panel4AutostartCheck)
        Me.panContent.Controls.Add(Me.panel3SlaveAssignment)
        Me.panContent.Controls.Add(Me.panel1Start)
        resources.ApplyResources(Me.panContent, "panContent")
        Me.panContent.Name = "panContent"
        '
        'TaskWizardForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panContent)
        Me.Controls.Add(Me.panHeader)
        Me.Controls.Add(Me.panBottom)
        Me.KeyPreview = True
        Me.Name = "TaskWizardForm"
        Me.ShowInTaskbar = False
        Me.panBottom.ResumeLayout(False)
        Me.panOK.ResumeLayout(False)
        Me.panOK.PerformLayout()
        Me.panCancel.ResumeLayout(False)
        Me.panCancel.PerformLayout()
        CType(Me.panel1Start, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel1Start.ResumeLayout(False)
        Me.panel1Start.PerformLayout()
        CType(Me.chk2TaskIsActive.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt2TaskDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt2Taskname.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panel2ExecuteAppData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel2ExecuteAppData.ResumeLayout(False)
        Me.panel2ExecuteAppData.PerformLayout()
        CType(Me.ParameterHelpMemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt3Parameter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt3Application.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk3ApplicationWaitForExit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panel3SlaveAssignment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel3SlaveAssignment.ResumeLayout(False)
        Me.panel3SlaveAssignment.PerformLayout()
        CType(Me.grp4OrderStates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp4OrderStates.ResumeLayout(False)
        Me.grp4OrderStates.PerformLayout()
        CType(Me.chk4CommitCounterValuePermanently.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt4CounterValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt4OrderProgression.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grp4SlaveStates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp4SlaveStates.ResumeLayout(False)
        Me.grp4SlaveStates.PerformLayout()
        CType(Me.txt4DurationTier1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt4DurationTier2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt4DurationTier3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt4DurationTier4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk4RunOnTier4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk4RunOnTier2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk4RunOnTier3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk4RunOnTier1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid4SlaveSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewSlaveList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panel4AutostartCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel4AutostartCheck.ResumeLayout(False)
        CType(Me.chk5AddToAutostart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHeader.ResumeLayout(False)
        Me.panHeaderContent.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panContent.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents panOK As Softwork.Controls.SWCmPn
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents panel1Start As DevExpress.XtraEditors.PanelControl
    Friend WithEvents panel2ExecuteAppData As DevExpress.XtraEditors.PanelControl
    Friend WithEvents panel3SlaveAssignment As DevExpress.XtraEditors.PanelControl
    Friend WithEvents panel4AutostartCheck As DevExpress.XtraEditors.PanelControl
    Friend WithEvents chk2TaskIsActive As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txt2TaskDescription As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txt2Taskname As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txt3Parameter As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txt3Application As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents chk3ApplicationWaitForExit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents grp4OrderStates As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl15 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txt4CounterValue As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txt4OrderProgression As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents grp4SlaveStates As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lbl4DurationTier4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txt4DurationTier1 As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txt4DurationTier2 As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txt4DurationTier3 As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txt4DurationTier4 As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents chk4RunOnTier4 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chk4RunOnTier2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chk4RunOnTier3 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chk4RunOnTier1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents grid4SlaveSelection As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewSlaveList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chk5AddToAutostart As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lbl4SekTier1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl4SekTier2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl4SekTier3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl4SekTier4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents colSlaveName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents LabelControl20 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl21 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl22 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl23 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents colSlaveHasSettings As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ParameterHelpMemo As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents panHeader As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As DevExpress.XtraEditors.LabelControl
    Friend WithEvents panContent As DevExpress.XtraEditors.PanelControl
    Friend WithEvents panHeaderLine As System.Windows.Forms.Panel
    Friend WithEvents panHeaderContent As System.Windows.Forms.Panel
    Friend WithEvents colSlaveSettingsState As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents chk4CommitCounterValuePermanently As DevExpress.XtraEditors.CheckEdit
End Class
