<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmNotifySlavePopupSettings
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNotifySlavePopupSettings))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.panOK = New Softwork.Controls.SWCmPn()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.grpNotifyStage = New System.Windows.Forms.GroupBox()
        Me.TierTitleLabel = New DevExpress.XtraEditors.LabelControl()
        Me.TimeoutLabel = New DevExpress.XtraEditors.LabelControl()
        Me.picTimeoutInfo = New System.Windows.Forms.PictureBox()
        Me.Tier1Combo = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.lblTimeoutUnit = New System.Windows.Forms.Label()
        Me.Tier2Combo = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.Tier3Combo = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.txtTimeout = New System.Windows.Forms.NumericUpDown()
        Me.Tier4Combo = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.Tier1Label = New DevExpress.XtraEditors.LabelControl()
        Me.Tier2Label = New DevExpress.XtraEditors.LabelControl()
        Me.Tier3Label = New DevExpress.XtraEditors.LabelControl()
        Me.Tier4Label = New DevExpress.XtraEditors.LabelControl()
        Me.SignalTower = New WIN.Controls.SignalTower()
        Me.ttTimeout = New System.Windows.Forms.ToolTip(Me.components)
        Me.panBottom.SuspendLayout()
        Me.panOK.SuspendLayout()
        Me.panCancel.SuspendLayout()
        Me.grpNotifyStage.SuspendLayout()
        CType(Me.picTimeoutInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tier1Combo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tier2Combo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tier3Combo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tier4Combo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Name = "lblTitle"
        '
        'cmdOK
        '
        Me.cmdOK.Image = My.Resources.Ok32x32
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = My.Resources.cancel22xp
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
        'panCancel
        '
        Me.panCancel.BackColor = System.Drawing.Color.Transparent
        Me.panCancel.Controls.Add(Me.cmdCancel)
        resources.ApplyResources(Me.panCancel, "panCancel")
        Me.panCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panCancel.Name = "panCancel"
        '
        'grpNotifyStage
        '
        Me.grpNotifyStage.Controls.Add(Me.TierTitleLabel)
        Me.grpNotifyStage.Controls.Add(Me.TimeoutLabel)
        Me.grpNotifyStage.Controls.Add(Me.picTimeoutInfo)
        Me.grpNotifyStage.Controls.Add(Me.Tier1Combo)
        Me.grpNotifyStage.Controls.Add(Me.lblTimeoutUnit)
        Me.grpNotifyStage.Controls.Add(Me.Tier2Combo)
        Me.grpNotifyStage.Controls.Add(Me.Tier3Combo)
        Me.grpNotifyStage.Controls.Add(Me.txtTimeout)
        Me.grpNotifyStage.Controls.Add(Me.Tier4Combo)
        Me.grpNotifyStage.Controls.Add(Me.Tier1Label)
        Me.grpNotifyStage.Controls.Add(Me.Tier2Label)
        Me.grpNotifyStage.Controls.Add(Me.Tier3Label)
        Me.grpNotifyStage.Controls.Add(Me.Tier4Label)
        Me.grpNotifyStage.Controls.Add(Me.SignalTower)
        resources.ApplyResources(Me.grpNotifyStage, "grpNotifyStage")
        Me.grpNotifyStage.Name = "grpNotifyStage"
        Me.grpNotifyStage.TabStop = False
        '
        'TierTitleLabel
        '
        resources.ApplyResources(Me.TierTitleLabel, "TierTitleLabel")
        Me.TierTitleLabel.Name = "TierTitleLabel"
        '
        'TimeoutLabel
        '
        Me.TimeoutLabel.Appearance.Options.UseTextOptions = True
        Me.TimeoutLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.TimeoutLabel, "TimeoutLabel")
        Me.TimeoutLabel.Name = "TimeoutLabel"
        '
        'picTimeoutInfo
        '
        Me.picTimeoutInfo.Image = My.Resources.Help
        resources.ApplyResources(Me.picTimeoutInfo, "picTimeoutInfo")
        Me.picTimeoutInfo.Name = "picTimeoutInfo"
        Me.picTimeoutInfo.TabStop = False
        '
        'Tier1Combo
        '
        resources.ApplyResources(Me.Tier1Combo, "Tier1Combo")
        Me.Tier1Combo.Name = "Tier1Combo"
        Me.Tier1Combo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("Tier1Combo.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        '
        'lblTimeoutUnit
        '
        resources.ApplyResources(Me.lblTimeoutUnit, "lblTimeoutUnit")
        Me.lblTimeoutUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeoutUnit.Name = "lblTimeoutUnit"
        '
        'Tier2Combo
        '
        resources.ApplyResources(Me.Tier2Combo, "Tier2Combo")
        Me.Tier2Combo.Name = "Tier2Combo"
        Me.Tier2Combo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("Tier2Combo.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        '
        'Tier3Combo
        '
        resources.ApplyResources(Me.Tier3Combo, "Tier3Combo")
        Me.Tier3Combo.Name = "Tier3Combo"
        Me.Tier3Combo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("Tier3Combo.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        '
        'txtTimeout
        '
        resources.ApplyResources(Me.txtTimeout, "txtTimeout")
        Me.txtTimeout.Maximum = New Decimal(New Integer() {604800, 0, 0, 0})
        Me.txtTimeout.Name = "txtTimeout"
        Me.txtTimeout.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Tier4Combo
        '
        resources.ApplyResources(Me.Tier4Combo, "Tier4Combo")
        Me.Tier4Combo.Name = "Tier4Combo"
        Me.Tier4Combo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("Tier4Combo.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        '
        'Tier1Label
        '
        resources.ApplyResources(Me.Tier1Label, "Tier1Label")
        Me.Tier1Label.Name = "Tier1Label"
        '
        'Tier2Label
        '
        resources.ApplyResources(Me.Tier2Label, "Tier2Label")
        Me.Tier2Label.Name = "Tier2Label"
        '
        'Tier3Label
        '
        resources.ApplyResources(Me.Tier3Label, "Tier3Label")
        Me.Tier3Label.Name = "Tier3Label"
        '
        'Tier4Label
        '
        resources.ApplyResources(Me.Tier4Label, "Tier4Label")
        Me.Tier4Label.Name = "Tier4Label"
        '
        'SignalTower
        '
        Me.SignalTower.BackColor = System.Drawing.SystemColors.Control
        Me.SignalTower.BlinkHidden = False
        Me.SignalTower.DisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels
        Me.SignalTower.EnableHotState = True
        Me.SignalTower.ErrorState = False
        Me.SignalTower.HasState1 = False
        Me.SignalTower.HasState2 = False
        Me.SignalTower.HasState3 = False
        Me.SignalTower.HasState4 = False
        resources.ApplyResources(Me.SignalTower, "SignalTower")
        Me.SignalTower.Name = "SignalTower"
        Me.SignalTower.SlaveState1 = False
        Me.SignalTower.SlaveState1Blink = False
        Me.SignalTower.SlaveState2 = False
        Me.SignalTower.SlaveState2Blink = False
        Me.SignalTower.SlaveState3 = False
        Me.SignalTower.SlaveState3Blink = False
        Me.SignalTower.SlaveState4 = False
        Me.SignalTower.SlaveState4Blink = False
        Me.SignalTower.StateColor1 = 0
        Me.SignalTower.StateColor2 = 0
        Me.SignalTower.StateColor3 = 0
        Me.SignalTower.StateColor4 = 0
        '
        'ttTimeout
        '
        Me.ttTimeout.IsBalloon = True
        '
        'frmNotifySlavePopupSettings
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.grpNotifyStage)
        Me.Controls.Add(Me.panBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNotifySlavePopupSettings"
        Me.ShowInTaskbar = False
        Me.panBottom.ResumeLayout(False)
        Me.panOK.ResumeLayout(False)
        Me.panOK.PerformLayout()
        Me.panCancel.ResumeLayout(False)
        Me.panCancel.PerformLayout()
        Me.grpNotifyStage.ResumeLayout(False)
        Me.grpNotifyStage.PerformLayout()
        CType(Me.picTimeoutInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tier1Combo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tier2Combo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tier3Combo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tier4Combo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents panOK As Softwork.Controls.SWCmPn
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpNotifyStage As System.Windows.Forms.GroupBox
    Friend WithEvents SignalTower As WIN.Controls.SignalTower
    Friend WithEvents lblTimeoutUnit As System.Windows.Forms.Label
    Friend WithEvents txtTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents picTimeoutInfo As PictureBox
    Friend WithEvents ttTimeout As ToolTip
    Friend WithEvents Tier1Combo As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents Tier2Combo As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents Tier3Combo As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents Tier4Combo As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents Tier1Label As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Tier2Label As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Tier3Label As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Tier4Label As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TimeoutLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TierTitleLabel As DevExpress.XtraEditors.LabelControl
End Class
