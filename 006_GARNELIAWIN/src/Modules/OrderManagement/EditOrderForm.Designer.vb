Namespace Modules.OrderManagement
Partial Class EditOrderForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditOrderForm))
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.cmpnStart = New Softwork.Controls.SWCmPn()
        Me.btnStartOrder = New System.Windows.Forms.Button()
        Me.panOk = New Softwork.Controls.SWCmPn()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblTargetSetupTimeUnit = New DevExpress.XtraEditors.LabelControl()
        Me.txtRuntime = New DevExpress.XtraEditors.TextEdit()
        Me.lblTargetRuntime = New DevExpress.XtraEditors.LabelControl()
        Me.cboTargetSetupTime = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblFactor = New DevExpress.XtraEditors.LabelControl()
        Me.lblTargetSetupTime = New DevExpress.XtraEditors.LabelControl()
        Me.lblTimePerSignalUnit = New DevExpress.XtraEditors.LabelControl()
        Me.lblAmount = New DevExpress.XtraEditors.LabelControl()
        Me.lblAmountUnit = New DevExpress.XtraEditors.LabelControl()
        Me.lblTimePerSignal = New DevExpress.XtraEditors.LabelControl()
        Me.lblFactorUnit = New DevExpress.XtraEditors.LabelControl()
        Me.txtAmount = New DevExpress.XtraEditors.SpinEdit()
        Me.txtTimePerSignal = New DevExpress.XtraEditors.SpinEdit()
        Me.txtFactor = New DevExpress.XtraEditors.SpinEdit()
        Me.lblRealSetupTimeUnit = New DevExpress.XtraEditors.LabelControl()
        Me.lblCorretionAmount = New DevExpress.XtraEditors.LabelControl()
        Me.txtCorrectionAmount = New DevExpress.XtraEditors.SpinEdit()
        Me.cboRealSetupTime = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblRealSetupTime = New DevExpress.XtraEditors.LabelControl()
        Me.lblCorretionAmountUnit = New DevExpress.XtraEditors.LabelControl()
        Me.grpOrder = New System.Windows.Forms.GroupBox()
        Me.lblType = New DevExpress.XtraEditors.LabelControl()
        Me.TypeRadioGroup = New System.Windows.Forms.Panel()
        Me.OrderRadioButton = New System.Windows.Forms.RadioButton()
        Me.OrderTemplateRadioButton = New System.Windows.Forms.RadioButton()
        Me.AutoStopTimeAtLabel = New DevExpress.XtraEditors.LabelControl()
        Me.AutoStopTargetAmountCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.RealCorrectionCaptionLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.AutoStopTimeCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.AutoStopTimeSpinEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.AutoStopTimeDays = New DevExpress.XtraEditors.SpinEdit()
        Me.EndCaptionLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.RequirementsCaptionLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.txtOrderNumber = New DevExpress.XtraEditors.TextEdit()
        Me.lblOrderNumber = New DevExpress.XtraEditors.LabelControl()
        Me.txtReference = New DevExpress.XtraEditors.TextEdit()
        Me.lblDescription = New DevExpress.XtraEditors.LabelControl()
        Me.lblReference = New DevExpress.XtraEditors.LabelControl()
        Me.lblSlave = New DevExpress.XtraEditors.LabelControl()
        Me.txtDescription = New DevExpress.XtraEditors.TextEdit()
        Me.cboSlave = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.StartTimeLabel = New DevExpress.XtraEditors.LabelControl()
        Me.txtStartTime = New DevExpress.XtraEditors.TimeEdit()
        Me.chkSunday = New DevExpress.XtraEditors.CheckEdit()
        Me.chkSaturday = New DevExpress.XtraEditors.CheckEdit()
        Me.chkFriday = New DevExpress.XtraEditors.CheckEdit()
        Me.chkThursday = New DevExpress.XtraEditors.CheckEdit()
        Me.chkWednesday = New DevExpress.XtraEditors.CheckEdit()
        Me.chkTuesday = New DevExpress.XtraEditors.CheckEdit()
        Me.chkMonday = New DevExpress.XtraEditors.CheckEdit()
        Me.dateEndSchedule = New DevExpress.XtraEditors.DateEdit()
        Me.dateBeginSchedule = New DevExpress.XtraEditors.DateEdit()
        Me.lblOrder = New DevExpress.XtraEditors.LabelControl()
        Me.optRepeatUntilCount = New DevExpress.XtraEditors.CheckEdit()
        Me.lblFrom = New DevExpress.XtraEditors.LabelControl()
        Me.optRepeatUntilEndless = New DevExpress.XtraEditors.CheckEdit()
        Me.optRepeatUntilDate = New DevExpress.XtraEditors.CheckEdit()
        Me.txtRepeatUntilCount = New DevExpress.XtraEditors.SpinEdit()
        Me.OrderTemplateOptionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.SeparatorControl3 = New DevExpress.XtraEditors.SeparatorControl()
        Me.SeparatorControl2 = New DevExpress.XtraEditors.SeparatorControl()
        Me.lblActiveDays = New DevExpress.XtraEditors.LabelControl()
        Me.chkOrderSeriesActive = New DevExpress.XtraEditors.CheckEdit()
        Me.panBottom.SuspendLayout()
        Me.cmpnStart.SuspendLayout()
        Me.panOk.SuspendLayout()
        Me.panCancel.SuspendLayout()
        CType(Me.txtRuntime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboTargetSetupTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTimePerSignal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFactor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrectionAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboRealSetupTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOrder.SuspendLayout()
        Me.TypeRadioGroup.SuspendLayout()
        CType(Me.AutoStopTargetAmountCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoStopTimeCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoStopTimeSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoStopTimeDays.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReference.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboSlave.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStartTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSunday.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSaturday.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFriday.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkThursday.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkWednesday.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTuesday.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMonday.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateEndSchedule.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateEndSchedule.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateBeginSchedule.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateBeginSchedule.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optRepeatUntilCount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optRepeatUntilEndless.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optRepeatUntilDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRepeatUntilCount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OrderTemplateOptionsGroupBox.SuspendLayout()
        CType(Me.SeparatorControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOrderSeriesActive.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.cmpnStart)
        Me.panBottom.Controls.Add(Me.panOk)
        Me.panBottom.Controls.Add(Me.panCancel)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = False
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        '
        'cmpnStart
        '
        resources.ApplyResources(Me.cmpnStart, "cmpnStart")
        Me.cmpnStart.BackColor = System.Drawing.Color.Transparent
        Me.cmpnStart.Controls.Add(Me.btnStartOrder)
        Me.cmpnStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnStart.Name = "cmpnStart"
        Me.cmpnStart.RightOffset = 24
        '
        'btnStartOrder
        '
        Me.btnStartOrder.Image = My.Resources.Resources.play_blue22x22
        resources.ApplyResources(Me.btnStartOrder, "btnStartOrder")
        Me.btnStartOrder.Name = "btnStartOrder"
        Me.btnStartOrder.UseVisualStyleBackColor = True
        '
        'panOk
        '
        resources.ApplyResources(Me.panOk, "panOk")
        Me.panOk.BackColor = System.Drawing.Color.Transparent
        Me.panOk.Controls.Add(Me.btnOk)
        Me.panOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panOk.Name = "panOk"
        Me.panOk.RightOffset = 24
        '
        'btnOk
        '
        Me.btnOk.Image = My.Resources.Resources.Ok32x32
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'panCancel
        '
        Me.panCancel.BackColor = System.Drawing.Color.Transparent
        Me.panCancel.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.panCancel, "panCancel")
        Me.panCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panCancel.Name = "panCancel"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.cancel22xp
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblTargetSetupTimeUnit
        '
        resources.ApplyResources(Me.lblTargetSetupTimeUnit, "lblTargetSetupTimeUnit")
        Me.lblTargetSetupTimeUnit.Name = "lblTargetSetupTimeUnit"
        '
        'txtRuntime
        '
        resources.ApplyResources(Me.txtRuntime, "txtRuntime")
        Me.txtRuntime.Name = "txtRuntime"
        Me.txtRuntime.Properties.Appearance.Options.UseTextOptions = True
        Me.txtRuntime.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtRuntime.Properties.Mask.EditMask = resources.GetString("txtRuntime.Properties.Mask.EditMask")
        Me.txtRuntime.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtRuntime.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtRuntime.Properties.ReadOnly = True
        Me.txtRuntime.TabStop = False
        '
        'lblTargetRuntime
        '
        resources.ApplyResources(Me.lblTargetRuntime, "lblTargetRuntime")
        Me.lblTargetRuntime.Name = "lblTargetRuntime"
        '
        'cboTargetSetupTime
        '
        resources.ApplyResources(Me.cboTargetSetupTime, "cboTargetSetupTime")
        Me.cboTargetSetupTime.Name = "cboTargetSetupTime"
        Me.cboTargetSetupTime.Properties.Appearance.Options.UseTextOptions = True
        Me.cboTargetSetupTime.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.cboTargetSetupTime.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboTargetSetupTime.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        '
        'lblFactor
        '
        resources.ApplyResources(Me.lblFactor, "lblFactor")
        Me.lblFactor.Name = "lblFactor"
        '
        'lblTargetSetupTime
        '
        resources.ApplyResources(Me.lblTargetSetupTime, "lblTargetSetupTime")
        Me.lblTargetSetupTime.Name = "lblTargetSetupTime"
        '
        'lblTimePerSignalUnit
        '
        resources.ApplyResources(Me.lblTimePerSignalUnit, "lblTimePerSignalUnit")
        Me.lblTimePerSignalUnit.Name = "lblTimePerSignalUnit"
        '
        'lblAmount
        '
        resources.ApplyResources(Me.lblAmount, "lblAmount")
        Me.lblAmount.Name = "lblAmount"
        '
        'lblAmountUnit
        '
        resources.ApplyResources(Me.lblAmountUnit, "lblAmountUnit")
        Me.lblAmountUnit.Name = "lblAmountUnit"
        '
        'lblTimePerSignal
        '
        resources.ApplyResources(Me.lblTimePerSignal, "lblTimePerSignal")
        Me.lblTimePerSignal.Name = "lblTimePerSignal"
        '
        'lblFactorUnit
        '
        resources.ApplyResources(Me.lblFactorUnit, "lblFactorUnit")
        Me.lblFactorUnit.Name = "lblFactorUnit"
        '
        'txtAmount
        '
        resources.ApplyResources(Me.txtAmount, "txtAmount")
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Properties.AllowMouseWheel = False
        Me.txtAmount.Properties.Appearance.Options.UseTextOptions = True
        Me.txtAmount.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtAmount.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtAmount.Properties.IsFloatValue = False
        Me.txtAmount.Properties.Mask.EditMask = resources.GetString("txtAmount.Properties.Mask.EditMask")
        Me.txtAmount.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtAmount.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtAmount.Properties.MaxLength = 8
        '
        'txtTimePerSignal
        '
        resources.ApplyResources(Me.txtTimePerSignal, "txtTimePerSignal")
        Me.txtTimePerSignal.Name = "txtTimePerSignal"
        Me.txtTimePerSignal.Properties.AllowMouseWheel = False
        Me.txtTimePerSignal.Properties.Appearance.Options.UseTextOptions = True
        Me.txtTimePerSignal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtTimePerSignal.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtTimePerSignal.Properties.Mask.EditMask = resources.GetString("txtTimePerSignal.Properties.Mask.EditMask")
        Me.txtTimePerSignal.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtTimePerSignal.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtTimePerSignal.Properties.MaxLength = 8
        '
        'txtFactor
        '
        resources.ApplyResources(Me.txtFactor, "txtFactor")
        Me.txtFactor.Name = "txtFactor"
        Me.txtFactor.Properties.Appearance.Options.UseTextOptions = True
        Me.txtFactor.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtFactor.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtFactor.Properties.Mask.EditMask = resources.GetString("txtFactor.Properties.Mask.EditMask")
        Me.txtFactor.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtFactor.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtFactor.Properties.MaxLength = 8
        '
        'lblRealSetupTimeUnit
        '
        resources.ApplyResources(Me.lblRealSetupTimeUnit, "lblRealSetupTimeUnit")
        Me.lblRealSetupTimeUnit.Name = "lblRealSetupTimeUnit"
        '
        'lblCorretionAmount
        '
        resources.ApplyResources(Me.lblCorretionAmount, "lblCorretionAmount")
        Me.lblCorretionAmount.Name = "lblCorretionAmount"
        '
        'txtCorrectionAmount
        '
        resources.ApplyResources(Me.txtCorrectionAmount, "txtCorrectionAmount")
        Me.txtCorrectionAmount.Name = "txtCorrectionAmount"
        Me.txtCorrectionAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtCorrectionAmount.Properties.Mask.EditMask = resources.GetString("txtCorrectionAmount.Properties.Mask.EditMask")
        Me.txtCorrectionAmount.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtCorrectionAmount.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtCorrectionAmount.Properties.MaxLength = 8
        '
        'cboRealSetupTime
        '
        resources.ApplyResources(Me.cboRealSetupTime, "cboRealSetupTime")
        Me.cboRealSetupTime.Name = "cboRealSetupTime"
        Me.cboRealSetupTime.Properties.Appearance.Options.UseTextOptions = True
        Me.cboRealSetupTime.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.cboRealSetupTime.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboRealSetupTime.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        '
        'lblRealSetupTime
        '
        resources.ApplyResources(Me.lblRealSetupTime, "lblRealSetupTime")
        Me.lblRealSetupTime.Name = "lblRealSetupTime"
        '
        'lblCorretionAmountUnit
        '
        resources.ApplyResources(Me.lblCorretionAmountUnit, "lblCorretionAmountUnit")
        Me.lblCorretionAmountUnit.Name = "lblCorretionAmountUnit"
        '
        'grpOrder
        '
        Me.grpOrder.Controls.Add(Me.lblType)
        Me.grpOrder.Controls.Add(Me.TypeRadioGroup)
        Me.grpOrder.Controls.Add(Me.AutoStopTimeAtLabel)
        Me.grpOrder.Controls.Add(Me.AutoStopTargetAmountCheck)
        Me.grpOrder.Controls.Add(Me.RealCorrectionCaptionLabelControl)
        Me.grpOrder.Controls.Add(Me.lblRealSetupTimeUnit)
        Me.grpOrder.Controls.Add(Me.AutoStopTimeCheck)
        Me.grpOrder.Controls.Add(Me.lblTargetSetupTimeUnit)
        Me.grpOrder.Controls.Add(Me.AutoStopTimeSpinEdit)
        Me.grpOrder.Controls.Add(Me.AutoStopTimeDays)
        Me.grpOrder.Controls.Add(Me.lblCorretionAmount)
        Me.grpOrder.Controls.Add(Me.lblCorretionAmountUnit)
        Me.grpOrder.Controls.Add(Me.txtRuntime)
        Me.grpOrder.Controls.Add(Me.lblRealSetupTime)
        Me.grpOrder.Controls.Add(Me.cboRealSetupTime)
        Me.grpOrder.Controls.Add(Me.lblTargetRuntime)
        Me.grpOrder.Controls.Add(Me.txtCorrectionAmount)
        Me.grpOrder.Controls.Add(Me.EndCaptionLabelControl)
        Me.grpOrder.Controls.Add(Me.cboTargetSetupTime)
        Me.grpOrder.Controls.Add(Me.RequirementsCaptionLabelControl)
        Me.grpOrder.Controls.Add(Me.lblFactor)
        Me.grpOrder.Controls.Add(Me.lblTargetSetupTime)
        Me.grpOrder.Controls.Add(Me.txtOrderNumber)
        Me.grpOrder.Controls.Add(Me.lblTimePerSignalUnit)
        Me.grpOrder.Controls.Add(Me.lblOrderNumber)
        Me.grpOrder.Controls.Add(Me.lblAmount)
        Me.grpOrder.Controls.Add(Me.lblAmountUnit)
        Me.grpOrder.Controls.Add(Me.txtReference)
        Me.grpOrder.Controls.Add(Me.lblTimePerSignal)
        Me.grpOrder.Controls.Add(Me.lblDescription)
        Me.grpOrder.Controls.Add(Me.lblFactorUnit)
        Me.grpOrder.Controls.Add(Me.lblReference)
        Me.grpOrder.Controls.Add(Me.txtAmount)
        Me.grpOrder.Controls.Add(Me.txtTimePerSignal)
        Me.grpOrder.Controls.Add(Me.lblSlave)
        Me.grpOrder.Controls.Add(Me.txtFactor)
        Me.grpOrder.Controls.Add(Me.txtDescription)
        Me.grpOrder.Controls.Add(Me.cboSlave)
        resources.ApplyResources(Me.grpOrder, "grpOrder")
        Me.grpOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpOrder.Name = "grpOrder"
        Me.grpOrder.TabStop = False
        '
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.Name = "lblType"
        '
        'TypeRadioGroup
        '
        Me.TypeRadioGroup.Controls.Add(Me.OrderRadioButton)
        Me.TypeRadioGroup.Controls.Add(Me.OrderTemplateRadioButton)
        resources.ApplyResources(Me.TypeRadioGroup, "TypeRadioGroup")
        Me.TypeRadioGroup.Name = "TypeRadioGroup"
        '
        'OrderRadioButton
        '
        resources.ApplyResources(Me.OrderRadioButton, "OrderRadioButton")
        Me.OrderRadioButton.Name = "OrderRadioButton"
        Me.OrderRadioButton.UseVisualStyleBackColor = True
        '
        'OrderTemplateRadioButton
        '
        resources.ApplyResources(Me.OrderTemplateRadioButton, "OrderTemplateRadioButton")
        Me.OrderTemplateRadioButton.Name = "OrderTemplateRadioButton"
        Me.OrderTemplateRadioButton.UseVisualStyleBackColor = True
        '
        'AutoStopTimeAtLabel
        '
        resources.ApplyResources(Me.AutoStopTimeAtLabel, "AutoStopTimeAtLabel")
        Me.AutoStopTimeAtLabel.Name = "AutoStopTimeAtLabel"
        '
        'AutoStopTargetAmountCheck
        '
        resources.ApplyResources(Me.AutoStopTargetAmountCheck, "AutoStopTargetAmountCheck")
        Me.AutoStopTargetAmountCheck.Name = "AutoStopTargetAmountCheck"
        Me.AutoStopTargetAmountCheck.Properties.Caption = resources.GetString("AutoStopTargetAmountCheck.Properties.Caption")
        '
        'RealCorrectionCaptionLabelControl
        '
        Me.RealCorrectionCaptionLabelControl.Appearance.Font = CType(resources.GetObject("RealCorrectionCaptionLabelControl.Appearance.Font"), System.Drawing.Font)
        Me.RealCorrectionCaptionLabelControl.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.RealCorrectionCaptionLabelControl, "RealCorrectionCaptionLabelControl")
        Me.RealCorrectionCaptionLabelControl.LineVisible = True
        Me.RealCorrectionCaptionLabelControl.Name = "RealCorrectionCaptionLabelControl"
        '
        'AutoStopTimeCheck
        '
        resources.ApplyResources(Me.AutoStopTimeCheck, "AutoStopTimeCheck")
        Me.AutoStopTimeCheck.Name = "AutoStopTimeCheck"
        Me.AutoStopTimeCheck.Properties.Caption = resources.GetString("AutoStopTimeCheck.Properties.Caption")
        '
        'AutoStopTimeSpinEdit
        '
        resources.ApplyResources(Me.AutoStopTimeSpinEdit, "AutoStopTimeSpinEdit")
        Me.AutoStopTimeSpinEdit.Name = "AutoStopTimeSpinEdit"
        Me.AutoStopTimeSpinEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.AutoStopTimeSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.AutoStopTimeSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AutoStopTimeSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.AutoStopTimeSpinEdit.Properties.Mask.EditMask = resources.GetString("AutoStopTimeSpinEdit.Properties.Mask.EditMask")
        '
        'AutoStopTimeDays
        '
        resources.ApplyResources(Me.AutoStopTimeDays, "AutoStopTimeDays")
        Me.AutoStopTimeDays.Name = "AutoStopTimeDays"
        Me.AutoStopTimeDays.Properties.AllowMouseWheel = False
        Me.AutoStopTimeDays.Properties.Appearance.Options.UseTextOptions = True
        Me.AutoStopTimeDays.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AutoStopTimeDays.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.AutoStopTimeDays.Properties.IsFloatValue = False
        Me.AutoStopTimeDays.Properties.Mask.EditMask = resources.GetString("AutoStopTimeDays.Properties.Mask.EditMask")
        Me.AutoStopTimeDays.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("AutoStopTimeDays.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.AutoStopTimeDays.Properties.MaxLength = 8
        Me.AutoStopTimeDays.Properties.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.AutoStopTimeDays.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EndCaptionLabelControl
        '
        Me.EndCaptionLabelControl.Appearance.Font = CType(resources.GetObject("EndCaptionLabelControl.Appearance.Font"), System.Drawing.Font)
        Me.EndCaptionLabelControl.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.EndCaptionLabelControl, "EndCaptionLabelControl")
        Me.EndCaptionLabelControl.LineVisible = True
        Me.EndCaptionLabelControl.Name = "EndCaptionLabelControl"
        '
        'RequirementsCaptionLabelControl
        '
        Me.RequirementsCaptionLabelControl.Appearance.Font = CType(resources.GetObject("RequirementsCaptionLabelControl.Appearance.Font"), System.Drawing.Font)
        Me.RequirementsCaptionLabelControl.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.RequirementsCaptionLabelControl, "RequirementsCaptionLabelControl")
        Me.RequirementsCaptionLabelControl.LineVisible = True
        Me.RequirementsCaptionLabelControl.Name = "RequirementsCaptionLabelControl"
        '
        'txtOrderNumber
        '
        resources.ApplyResources(Me.txtOrderNumber, "txtOrderNumber")
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Properties.ReadOnly = True
        '
        'lblOrderNumber
        '
        resources.ApplyResources(Me.lblOrderNumber, "lblOrderNumber")
        Me.lblOrderNumber.Name = "lblOrderNumber"
        '
        'txtReference
        '
        resources.ApplyResources(Me.txtReference, "txtReference")
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Properties.MaxLength = 60
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'lblReference
        '
        resources.ApplyResources(Me.lblReference, "lblReference")
        Me.lblReference.Name = "lblReference"
        '
        'lblSlave
        '
        resources.ApplyResources(Me.lblSlave, "lblSlave")
        Me.lblSlave.Name = "lblSlave"
        '
        'txtDescription
        '
        resources.ApplyResources(Me.txtDescription, "txtDescription")
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Properties.MaxLength = 250
        '
        'cboSlave
        '
        resources.ApplyResources(Me.cboSlave, "cboSlave")
        Me.cboSlave.Name = "cboSlave"
        Me.cboSlave.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboSlave.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboSlave.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'StartTimeLabel
        '
        resources.ApplyResources(Me.StartTimeLabel, "StartTimeLabel")
        Me.StartTimeLabel.Name = "StartTimeLabel"
        '
        'txtStartTime
        '
        resources.ApplyResources(Me.txtStartTime, "txtStartTime")
        Me.txtStartTime.Name = "txtStartTime"
        Me.txtStartTime.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtStartTime.Properties.Appearance.Options.UseTextOptions = True
        Me.txtStartTime.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtStartTime.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtStartTime.Properties.Mask.EditMask = resources.GetString("txtStartTime.Properties.Mask.EditMask")
        '
        'chkSunday
        '
        resources.ApplyResources(Me.chkSunday, "chkSunday")
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Properties.Caption = resources.GetString("chkSunday.Properties.Caption")
        '
        'chkSaturday
        '
        resources.ApplyResources(Me.chkSaturday, "chkSaturday")
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Properties.Caption = resources.GetString("chkSaturday.Properties.Caption")
        '
        'chkFriday
        '
        resources.ApplyResources(Me.chkFriday, "chkFriday")
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Properties.Caption = resources.GetString("chkFriday.Properties.Caption")
        '
        'chkThursday
        '
        resources.ApplyResources(Me.chkThursday, "chkThursday")
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.Properties.Caption = resources.GetString("chkThursday.Properties.Caption")
        '
        'chkWednesday
        '
        resources.ApplyResources(Me.chkWednesday, "chkWednesday")
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.Properties.Caption = resources.GetString("chkWednesday.Properties.Caption")
        '
        'chkTuesday
        '
        resources.ApplyResources(Me.chkTuesday, "chkTuesday")
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Properties.Caption = resources.GetString("chkTuesday.Properties.Caption")
        '
        'chkMonday
        '
        resources.ApplyResources(Me.chkMonday, "chkMonday")
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Properties.Caption = resources.GetString("chkMonday.Properties.Caption")
        '
        'dateEndSchedule
        '
        resources.ApplyResources(Me.dateEndSchedule, "dateEndSchedule")
        Me.dateEndSchedule.Name = "dateEndSchedule"
        Me.dateEndSchedule.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.dateEndSchedule.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dateEndSchedule.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dateEndSchedule.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'dateBeginSchedule
        '
        resources.ApplyResources(Me.dateBeginSchedule, "dateBeginSchedule")
        Me.dateBeginSchedule.Name = "dateBeginSchedule"
        Me.dateBeginSchedule.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.dateBeginSchedule.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dateBeginSchedule.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dateBeginSchedule.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'lblOrder
        '
        resources.ApplyResources(Me.lblOrder, "lblOrder")
        Me.lblOrder.Name = "lblOrder"
        '
        'optRepeatUntilCount
        '
        resources.ApplyResources(Me.optRepeatUntilCount, "optRepeatUntilCount")
        Me.optRepeatUntilCount.Name = "optRepeatUntilCount"
        Me.optRepeatUntilCount.Properties.Caption = resources.GetString("optRepeatUntilCount.Properties.Caption")
        Me.optRepeatUntilCount.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.optRepeatUntilCount.Properties.RadioGroupIndex = 2
        Me.optRepeatUntilCount.TabStop = False
        '
        'lblFrom
        '
        resources.ApplyResources(Me.lblFrom, "lblFrom")
        Me.lblFrom.Name = "lblFrom"
        '
        'optRepeatUntilEndless
        '
        resources.ApplyResources(Me.optRepeatUntilEndless, "optRepeatUntilEndless")
        Me.optRepeatUntilEndless.Name = "optRepeatUntilEndless"
        Me.optRepeatUntilEndless.Properties.Caption = resources.GetString("optRepeatUntilEndless.Properties.Caption")
        Me.optRepeatUntilEndless.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.optRepeatUntilEndless.Properties.RadioGroupIndex = 2
        '
        'optRepeatUntilDate
        '
        resources.ApplyResources(Me.optRepeatUntilDate, "optRepeatUntilDate")
        Me.optRepeatUntilDate.Name = "optRepeatUntilDate"
        Me.optRepeatUntilDate.Properties.Caption = resources.GetString("optRepeatUntilDate.Properties.Caption")
        Me.optRepeatUntilDate.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.optRepeatUntilDate.Properties.RadioGroupIndex = 2
        Me.optRepeatUntilDate.TabStop = False
        '
        'txtRepeatUntilCount
        '
        resources.ApplyResources(Me.txtRepeatUntilCount, "txtRepeatUntilCount")
        Me.txtRepeatUntilCount.Name = "txtRepeatUntilCount"
        Me.txtRepeatUntilCount.Properties.AllowMouseWheel = False
        Me.txtRepeatUntilCount.Properties.Appearance.Options.UseTextOptions = True
        Me.txtRepeatUntilCount.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtRepeatUntilCount.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtRepeatUntilCount.Properties.Mask.EditMask = resources.GetString("txtRepeatUntilCount.Properties.Mask.EditMask")
        Me.txtRepeatUntilCount.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtRepeatUntilCount.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        '
        'OrderTemplateOptionsGroupBox
        '
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.SeparatorControl3)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.SeparatorControl2)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.dateEndSchedule)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.StartTimeLabel)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.txtStartTime)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.chkSunday)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.dateBeginSchedule)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.lblOrder)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.optRepeatUntilCount)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.chkSaturday)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.lblFrom)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.lblActiveDays)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.optRepeatUntilEndless)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.chkFriday)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.optRepeatUntilDate)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.chkOrderSeriesActive)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.txtRepeatUntilCount)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.chkThursday)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.chkMonday)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.chkWednesday)
        Me.OrderTemplateOptionsGroupBox.Controls.Add(Me.chkTuesday)
        resources.ApplyResources(Me.OrderTemplateOptionsGroupBox, "OrderTemplateOptionsGroupBox")
        Me.OrderTemplateOptionsGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OrderTemplateOptionsGroupBox.Name = "OrderTemplateOptionsGroupBox"
        Me.OrderTemplateOptionsGroupBox.TabStop = False
        '
        'SeparatorControl3
        '
        Me.SeparatorControl3.AutoSizeMode = True
        resources.ApplyResources(Me.SeparatorControl3, "SeparatorControl3")
        Me.SeparatorControl3.Name = "SeparatorControl3"
        Me.SeparatorControl3.TabStop = False
        '
        'SeparatorControl2
        '
        Me.SeparatorControl2.AutoSizeMode = True
        resources.ApplyResources(Me.SeparatorControl2, "SeparatorControl2")
        Me.SeparatorControl2.Name = "SeparatorControl2"
        Me.SeparatorControl2.TabStop = False
        '
        'lblActiveDays
        '
        resources.ApplyResources(Me.lblActiveDays, "lblActiveDays")
        Me.lblActiveDays.Name = "lblActiveDays"
        '
        'chkOrderSeriesActive
        '
        resources.ApplyResources(Me.chkOrderSeriesActive, "chkOrderSeriesActive")
        Me.chkOrderSeriesActive.Name = "chkOrderSeriesActive"
        Me.chkOrderSeriesActive.Properties.Caption = resources.GetString("chkOrderSeriesActive.Properties.Caption")
        Me.chkOrderSeriesActive.Properties.GlyphAlignment = CType(resources.GetObject("chkOrderSeriesActive.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        '
        'EditOrderForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.panBottom)
        Me.Controls.Add(Me.OrderTemplateOptionsGroupBox)
        Me.Controls.Add(Me.grpOrder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditOrderForm"
        Me.ShowInTaskbar = False
        Me.panBottom.ResumeLayout(False)
        Me.cmpnStart.ResumeLayout(False)
        Me.cmpnStart.PerformLayout()
        Me.panOk.ResumeLayout(False)
        Me.panOk.PerformLayout()
        Me.panCancel.ResumeLayout(False)
        Me.panCancel.PerformLayout()
        CType(Me.txtRuntime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTargetSetupTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTimePerSignal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFactor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrectionAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboRealSetupTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOrder.ResumeLayout(False)
        Me.grpOrder.PerformLayout()
        Me.TypeRadioGroup.ResumeLayout(False)
        Me.TypeRadioGroup.PerformLayout()
        CType(Me.AutoStopTargetAmountCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoStopTimeCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoStopTimeSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoStopTimeDays.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReference.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboSlave.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStartTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSunday.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSaturday.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFriday.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkThursday.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWednesday.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTuesday.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMonday.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateEndSchedule.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateEndSchedule.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateBeginSchedule.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateBeginSchedule.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optRepeatUntilCount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optRepeatUntilEndless.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optRepeatUntilDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRepeatUntilCount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OrderTemplateOptionsGroupBox.ResumeLayout(False)
        Me.OrderTemplateOptionsGroupBox.PerformLayout()
        CType(Me.SeparatorControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOrderSeriesActive.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents panOk As Softwork.Controls.SWCmPn
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents cmpnStart As Softwork.Controls.SWCmPn
    Friend WithEvents btnStartOrder As System.Windows.Forms.Button
    Friend WithEvents txtRuntime As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblTargetRuntime As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCorretionAmount As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCorrectionAmount As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents cboTargetSetupTime As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblFactor As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTargetSetupTime As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTimePerSignalUnit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboRealSetupTime As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblAmount As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblRealSetupTime As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAmountUnit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTimePerSignal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFactorUnit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCorretionAmountUnit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grpOrder As System.Windows.Forms.GroupBox
    Friend WithEvents txtOrderNumber As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblOrderNumber As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtReference As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblDescription As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblReference As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSlave As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDescription As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cboSlave As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblRealSetupTimeUnit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTargetSetupTimeUnit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dateEndSchedule As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dateBeginSchedule As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblOrder As DevExpress.XtraEditors.LabelControl
    Friend WithEvents optRepeatUntilCount As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblFrom As DevExpress.XtraEditors.LabelControl
    Friend WithEvents optRepeatUntilEndless As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents optRepeatUntilDate As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSunday As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSaturday As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkFriday As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkThursday As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkWednesday As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkTuesday As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkMonday As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtStartTime As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents txtAmount As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtTimePerSignal As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtRepeatUntilCount As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtFactor As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents StartTimeLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents AutoStopTimeDays As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents AutoStopTimeCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents AutoStopTimeSpinEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents AutoStopTargetAmountCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents OrderTemplateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents OrderRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TypeRadioGroup As System.Windows.Forms.Panel
    Friend WithEvents AutoStopTimeAtLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RealCorrectionCaptionLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents EndCaptionLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RequirementsCaptionLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents OrderTemplateOptionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents lblActiveDays As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblType As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SeparatorControl2 As DevExpress.XtraEditors.SeparatorControl
    Friend WithEvents SeparatorControl3 As DevExpress.XtraEditors.SeparatorControl
    Friend WithEvents chkOrderSeriesActive As DevExpress.XtraEditors.CheckEdit

End Class
End Namespace
