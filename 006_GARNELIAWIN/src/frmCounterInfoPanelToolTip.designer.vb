Imports DevExpress.XtraEditors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCounterInfoPanelToolTip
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCounterInfoPanelToolTip))
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.HintLabel = New DevExpress.XtraEditors.LabelControl()
        Me.RemainingAmountTextBox = New GARNELIA.WIN.DxTextEdit()
        Me.RemainingGrossRuntimeTextBox = New GARNELIA.WIN.DxTextEdit()
        Me.lblRestTimeText = New DevExpress.XtraEditors.LabelControl()
        Me.RemainingNettoRuntimeTextBox = New GARNELIA.WIN.DxTextEdit()
        Me.lblRestTimeEst = New DevExpress.XtraEditors.LabelControl()
        Me.lblRestAmountText = New DevExpress.XtraEditors.LabelControl()
        Me.TargetAmountTextBox = New GARNELIA.WIN.DxTextEdit()
        Me.lblTotalAmount = New DevExpress.XtraEditors.LabelControl()
        Me.OrderNumberTextBox = New GARNELIA.WIN.DxTextEdit()
        Me.lblOrderNo = New DevExpress.XtraEditors.LabelControl()
        Me.GrossRemainingRuntimeEstimatedLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblRestAmountUnit = New DevExpress.XtraEditors.LabelControl()
        Me.GrossRemainingRuntimeLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblTotalAmountUnit = New DevExpress.XtraEditors.LabelControl()
        Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
        Me.AmountCorrectionTextBox = New GARNELIA.WIN.DxTextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.RemainingAmountTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemainingGrossRuntimeTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemainingNettoRuntimeTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetAmountTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrderNumberTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmountCorrectionTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        resources.ApplyResources(Me.SplitContainer, "SplitContainer")
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.SplitContainer.Panel1.Controls.Add(Me.HintLabel)
        resources.ApplyResources(Me.SplitContainer.Panel1, "SplitContainer.Panel1")
        Me.SplitContainer.Panel1.ForeColor = System.Drawing.Color.White
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.AmountCorrectionTextBox)
        Me.SplitContainer.Panel2.Controls.Add(Me.LabelControl1)
        Me.SplitContainer.Panel2.Controls.Add(Me.LabelControl2)
        Me.SplitContainer.Panel2.Controls.Add(Me.RemainingAmountTextBox)
        Me.SplitContainer.Panel2.Controls.Add(Me.RemainingGrossRuntimeTextBox)
        Me.SplitContainer.Panel2.Controls.Add(Me.lblRestTimeText)
        Me.SplitContainer.Panel2.Controls.Add(Me.RemainingNettoRuntimeTextBox)
        Me.SplitContainer.Panel2.Controls.Add(Me.lblRestTimeEst)
        Me.SplitContainer.Panel2.Controls.Add(Me.lblRestAmountText)
        Me.SplitContainer.Panel2.Controls.Add(Me.TargetAmountTextBox)
        Me.SplitContainer.Panel2.Controls.Add(Me.lblTotalAmount)
        Me.SplitContainer.Panel2.Controls.Add(Me.OrderNumberTextBox)
        Me.SplitContainer.Panel2.Controls.Add(Me.lblOrderNo)
        Me.SplitContainer.Panel2.Controls.Add(Me.GrossRemainingRuntimeEstimatedLabel)
        Me.SplitContainer.Panel2.Controls.Add(Me.lblRestAmountUnit)
        Me.SplitContainer.Panel2.Controls.Add(Me.GrossRemainingRuntimeLabel)
        Me.SplitContainer.Panel2.Controls.Add(Me.lblTotalAmountUnit)
        '
        'HintLabel
        '
        Me.HintLabel.Appearance.Font = CType(resources.GetObject("HintLabel.Appearance.Font"), System.Drawing.Font)
        Me.HintLabel.Appearance.Options.UseFont = True
        Me.HintLabel.Appearance.Options.UseTextOptions = True
        Me.HintLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HintLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        resources.ApplyResources(Me.HintLabel, "HintLabel")
        Me.HintLabel.Name = "HintLabel"
        '
        'RemainingAmountTextBox
        '
        resources.ApplyResources(Me.RemainingAmountTextBox, "RemainingAmountTextBox")
        Me.RemainingAmountTextBox.Name = "RemainingAmountTextBox"
        Me.RemainingAmountTextBox.Properties.Appearance.BackColor = System.Drawing.Color.Azure
        Me.RemainingAmountTextBox.Properties.Appearance.Font = CType(resources.GetObject("RemainingAmountTextBox.Properties.Appearance.Font"), System.Drawing.Font)
        Me.RemainingAmountTextBox.Properties.Appearance.Options.UseBackColor = True
        Me.RemainingAmountTextBox.Properties.Appearance.Options.UseFont = True
        Me.RemainingAmountTextBox.Properties.Appearance.Options.UseTextOptions = True
        Me.RemainingAmountTextBox.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RemainingAmountTextBox.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.RemainingAmountTextBox.Properties.ReadOnly = True
        Me.RemainingAmountTextBox.TabStop = False
        '
        'RemainingGrossRuntimeTextBox
        '
        resources.ApplyResources(Me.RemainingGrossRuntimeTextBox, "RemainingGrossRuntimeTextBox")
        Me.RemainingGrossRuntimeTextBox.Name = "RemainingGrossRuntimeTextBox"
        Me.RemainingGrossRuntimeTextBox.Properties.Appearance.BackColor = System.Drawing.Color.Azure
        Me.RemainingGrossRuntimeTextBox.Properties.Appearance.Options.UseBackColor = True
        Me.RemainingGrossRuntimeTextBox.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.RemainingGrossRuntimeTextBox.Properties.ReadOnly = True
        Me.RemainingGrossRuntimeTextBox.TabStop = False
        '
        'lblRestTimeText
        '
        resources.ApplyResources(Me.lblRestTimeText, "lblRestTimeText")
        Me.lblRestTimeText.Name = "lblRestTimeText"
        '
        'RemainingNettoRuntimeTextBox
        '
        resources.ApplyResources(Me.RemainingNettoRuntimeTextBox, "RemainingNettoRuntimeTextBox")
        Me.RemainingNettoRuntimeTextBox.Name = "RemainingNettoRuntimeTextBox"
        Me.RemainingNettoRuntimeTextBox.Properties.Appearance.BackColor = System.Drawing.Color.Azure
        Me.RemainingNettoRuntimeTextBox.Properties.Appearance.Options.UseBackColor = True
        Me.RemainingNettoRuntimeTextBox.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.RemainingNettoRuntimeTextBox.Properties.ReadOnly = True
        Me.RemainingNettoRuntimeTextBox.TabStop = False
        '
        'lblRestTimeEst
        '
        resources.ApplyResources(Me.lblRestTimeEst, "lblRestTimeEst")
        Me.lblRestTimeEst.Name = "lblRestTimeEst"
        '
        'lblRestAmountText
        '
        Me.lblRestAmountText.Appearance.Font = CType(resources.GetObject("lblRestAmountText.Appearance.Font"), System.Drawing.Font)
        Me.lblRestAmountText.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.lblRestAmountText, "lblRestAmountText")
        Me.lblRestAmountText.Name = "lblRestAmountText"
        '
        'TargetAmountTextBox
        '
        resources.ApplyResources(Me.TargetAmountTextBox, "TargetAmountTextBox")
        Me.TargetAmountTextBox.Name = "TargetAmountTextBox"
        Me.TargetAmountTextBox.Properties.Appearance.BackColor = System.Drawing.Color.Azure
        Me.TargetAmountTextBox.Properties.Appearance.Options.UseBackColor = True
        Me.TargetAmountTextBox.Properties.Appearance.Options.UseTextOptions = True
        Me.TargetAmountTextBox.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TargetAmountTextBox.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.TargetAmountTextBox.Properties.ReadOnly = True
        Me.TargetAmountTextBox.TabStop = False
        '
        'lblTotalAmount
        '
        resources.ApplyResources(Me.lblTotalAmount, "lblTotalAmount")
        Me.lblTotalAmount.Name = "lblTotalAmount"
        '
        'OrderNumberTextBox
        '
        resources.ApplyResources(Me.OrderNumberTextBox, "OrderNumberTextBox")
        Me.OrderNumberTextBox.Name = "OrderNumberTextBox"
        Me.OrderNumberTextBox.Properties.Appearance.BackColor = System.Drawing.Color.Azure
        Me.OrderNumberTextBox.Properties.Appearance.Options.UseBackColor = True
        Me.OrderNumberTextBox.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.OrderNumberTextBox.Properties.ReadOnly = True
        Me.OrderNumberTextBox.TabStop = False
        '
        'lblOrderNo
        '
        resources.ApplyResources(Me.lblOrderNo, "lblOrderNo")
        Me.lblOrderNo.Name = "lblOrderNo"
        '
        'GrossRemainingRuntimeEstimatedLabel
        '
        Me.GrossRemainingRuntimeEstimatedLabel.Appearance.Options.UseTextOptions = True
        Me.GrossRemainingRuntimeEstimatedLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.GrossRemainingRuntimeEstimatedLabel, "GrossRemainingRuntimeEstimatedLabel")
        Me.GrossRemainingRuntimeEstimatedLabel.Name = "GrossRemainingRuntimeEstimatedLabel"
        '
        'lblRestAmountUnit
        '
        Me.lblRestAmountUnit.Appearance.Font = CType(resources.GetObject("lblRestAmountUnit.Appearance.Font"), System.Drawing.Font)
        Me.lblRestAmountUnit.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.lblRestAmountUnit, "lblRestAmountUnit")
        Me.lblRestAmountUnit.Name = "lblRestAmountUnit"
        '
        'GrossRemainingRuntimeLabel
        '
        resources.ApplyResources(Me.GrossRemainingRuntimeLabel, "GrossRemainingRuntimeLabel")
        Me.GrossRemainingRuntimeLabel.Name = "GrossRemainingRuntimeLabel"
        '
        'lblTotalAmountUnit
        '
        resources.ApplyResources(Me.lblTotalAmountUnit, "lblTotalAmountUnit")
        Me.lblTotalAmountUnit.Name = "lblTotalAmountUnit"
        '
        'AmountCorrectionTextBox
        '
        resources.ApplyResources(Me.AmountCorrectionTextBox, "AmountCorrectionTextBox")
        Me.AmountCorrectionTextBox.Name = "AmountCorrectionTextBox"
        Me.AmountCorrectionTextBox.Properties.Appearance.BackColor = System.Drawing.Color.Azure
        Me.AmountCorrectionTextBox.Properties.Appearance.Options.UseBackColor = True
        Me.AmountCorrectionTextBox.Properties.Appearance.Options.UseTextOptions = True
        Me.AmountCorrectionTextBox.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AmountCorrectionTextBox.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.AmountCorrectionTextBox.Properties.ReadOnly = True
        Me.AmountCorrectionTextBox.TabStop = False
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'LabelControl2
        '
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'frmCounterInfoPanelToolTip
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Azure
        Me.Controls.Add(Me.SplitContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCounterInfoPanelToolTip"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.TopMost = True
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.Panel2.PerformLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.RemainingAmountTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemainingGrossRuntimeTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemainingNettoRuntimeTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetAmountTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderNumberTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmountCorrectionTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblRestTimeText As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblRestTimeEst As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblRestAmountText As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTotalAmount As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblOrderNo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblRestAmountUnit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTotalAmountUnit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GrossRemainingRuntimeLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GrossRemainingRuntimeEstimatedLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents OrderNumberTextBox As DxTextEdit
    Friend WithEvents TargetAmountTextBox As DxTextEdit
    Friend WithEvents RemainingAmountTextBox As DxTextEdit
    Friend WithEvents RemainingNettoRuntimeTextBox As DxTextEdit
    Friend WithEvents RemainingGrossRuntimeTextBox As DxTextEdit
    Friend WithEvents BehaviorManager1 As DevExpress.Utils.Behaviors.BehaviorManager
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents HintLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents AmountCorrectionTextBox As DxTextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
End Class
