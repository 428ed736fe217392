<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.tmrUnload = New System.Windows.Forms.Timer(Me.components)
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.AppNameLabel = New DevExpress.XtraEditors.LabelControl()
        Me.BetaWarningLabel = New DevExpress.XtraEditors.LabelControl()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblVersion.Name = "lblVersion"
        '
        'tmrUnload
        '
        Me.tmrUnload.Enabled = True
        Me.tmrUnload.Interval = 5000
        '
        'lblCopyright
        '
        resources.ApplyResources(Me.lblCopyright, "lblCopyright")
        Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyright.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCopyright.Name = "lblCopyright"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = My.Resources.Resources.Garnelia_Logo_RGB_161px
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'AppNameLabel
        '
        resources.ApplyResources(Me.AppNameLabel, "AppNameLabel")
        Me.AppNameLabel.Appearance.Font = CType(resources.GetObject("AppNameLabel.Appearance.Font"), System.Drawing.Font)
        Me.AppNameLabel.Appearance.Options.UseFont = True
        Me.AppNameLabel.Appearance.Options.UseTextOptions = True
        Me.AppNameLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AppNameLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.AppNameLabel.Name = "AppNameLabel"
        '
        'BetaWarningLabel
        '
        Me.BetaWarningLabel.Appearance.BackColor = CType(resources.GetObject("BetaWarning.Appearance.BackColor"), System.Drawing.Color)
        Me.BetaWarningLabel.Appearance.Font = CType(resources.GetObject("BetaWarning.Appearance.Font"), System.Drawing.Font)
        Me.BetaWarningLabel.Appearance.ForeColor = CType(resources.GetObject("BetaWarning.Appearance.ForeColor"), System.Drawing.Color)
        Me.BetaWarningLabel.Appearance.Options.UseBackColor = True
        Me.BetaWarningLabel.Appearance.Options.UseFont = True
        Me.BetaWarningLabel.Appearance.Options.UseForeColor = True
        Me.BetaWarningLabel.Appearance.Options.UseTextOptions = True
        Me.BetaWarningLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.BetaWarningLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        resources.ApplyResources(Me.BetaWarningLabel, "BetaWarningLabel")
        Me.BetaWarningLabel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.BetaWarningLabel.Name = "BetaWarningLabel"
        '
        'frmSplash
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.WinSplash
        Me.ControlBox = False
        Me.Controls.Add(Me.BetaWarningLabel)
        Me.Controls.Add(Me.AppNameLabel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblVersion)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVersion As Label
    Friend WithEvents tmrUnload As Timer
    Friend WithEvents lblCopyright As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents AppNameLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BetaWarningLabel As DevExpress.XtraEditors.LabelControl
End Class
