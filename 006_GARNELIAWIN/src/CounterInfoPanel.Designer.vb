<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CounterInfoPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CounterInfoPanel))
        Me.prgState = New DevExpress.XtraEditors.ProgressBarControl()
        Me.ttNotify = New System.Windows.Forms.ToolTip(Me.components)
        Me.picReset = New System.Windows.Forms.PictureBox()
        Me.picOrder = New System.Windows.Forms.PictureBox()
        Me.txtOrderNumber = New GARNELIA.WIN.DxTextEdit()
        Me.txtRealAmount = New GARNELIA.WIN.DxTextEdit()
        CType(Me.prgState.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picReset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRealAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'prgState
        '
        resources.ApplyResources(Me.prgState, "prgState")
        Me.prgState.Name = "prgState"
        Me.prgState.Properties.Appearance.BackColor = CType(resources.GetObject("prgState.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.prgState.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.prgState.Properties.Appearance.ForeColor2 = System.Drawing.Color.Black
        Me.prgState.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.prgState.Properties.DisplayFormat.FormatString = "#,0\%"
        Me.prgState.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.prgState.Properties.EndColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.prgState.Properties.LookAndFeel.SkinName = "VS2010"
        Me.prgState.Properties.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.prgState.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.prgState.Properties.PercentView = False
        Me.prgState.Properties.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Broken
        Me.prgState.Properties.ShowTitle = True
        Me.prgState.Properties.StartColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'ttNotify
        '
        Me.ttNotify.AutoPopDelay = 99999
        Me.ttNotify.InitialDelay = 500
        Me.ttNotify.IsBalloon = True
        Me.ttNotify.ReshowDelay = 100
        Me.ttNotify.UseAnimation = False
        Me.ttNotify.UseFading = False
        '
        'picReset
        '
        Me.picReset.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picReset.Image = My.Resources.Resources.repeat24x24
        resources.ApplyResources(Me.picReset, "picReset")
        Me.picReset.Name = "picReset"
        Me.picReset.TabStop = False
        '
        'picOrder
        '
        Me.picOrder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picOrder.Image = My.Resources.Resources.picOrderImage
        resources.ApplyResources(Me.picOrder, "picOrder")
        Me.picOrder.Name = "picOrder"
        Me.picOrder.TabStop = False
        '
        'txtOrderNumber
        '
        resources.ApplyResources(Me.txtOrderNumber, "txtOrderNumber")
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Properties.Appearance.BackColor = System.Drawing.Color.Azure
        Me.txtOrderNumber.Properties.Appearance.Options.UseBackColor = True
        Me.txtOrderNumber.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.txtOrderNumber.Properties.ReadOnly = True
        Me.txtOrderNumber.TabStop = False
        '
        'txtRealAmount
        '
        Me.txtRealAmount.CausesValidation = False
        resources.ApplyResources(Me.txtRealAmount, "txtRealAmount")
        Me.txtRealAmount.Name = "txtRealAmount"
        Me.txtRealAmount.Properties.AllowFocused = False
        Me.txtRealAmount.Properties.AllowMouseWheel = False
        Me.txtRealAmount.Properties.Appearance.BackColor = System.Drawing.Color.Azure
        Me.txtRealAmount.Properties.Appearance.Font = CType(resources.GetObject("txtRealAmount.Properties.Appearance.Font"), System.Drawing.Font)
        Me.txtRealAmount.Properties.Appearance.Options.UseBackColor = True
        Me.txtRealAmount.Properties.Appearance.Options.UseFont = True
        Me.txtRealAmount.Properties.Appearance.Options.UseTextOptions = True
        Me.txtRealAmount.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtRealAmount.Properties.AppearanceReadOnly.BackColor = System.Drawing.Color.Azure
        Me.txtRealAmount.Properties.AppearanceReadOnly.Font = CType(resources.GetObject("txtRealAmount.Properties.AppearanceReadOnly.Font"), System.Drawing.Font)
        Me.txtRealAmount.Properties.AppearanceReadOnly.Options.UseBackColor = True
        Me.txtRealAmount.Properties.AppearanceReadOnly.Options.UseFont = True
        Me.txtRealAmount.Properties.AppearanceReadOnly.Options.UseTextOptions = True
        Me.txtRealAmount.Properties.AppearanceReadOnly.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtRealAmount.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.txtRealAmount.Properties.ReadOnly = True
        Me.txtRealAmount.TabStop = False
        '
        'CounterInfoPanel
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Azure
        Me.Controls.Add(Me.txtRealAmount)
        Me.Controls.Add(Me.picReset)
        Me.Controls.Add(Me.picOrder)
        Me.Controls.Add(Me.txtOrderNumber)
        Me.Controls.Add(Me.prgState)
        Me.Name = "CounterInfoPanel"
        CType(Me.prgState.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picReset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRealAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents prgState As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents txtOrderNumber As DxTextEdit
    Friend WithEvents picOrder As System.Windows.Forms.PictureBox
    Friend WithEvents ttNotify As System.Windows.Forms.ToolTip
    Friend WithEvents picReset As System.Windows.Forms.PictureBox
    Friend WithEvents txtRealAmount As DxTextEdit
End Class
