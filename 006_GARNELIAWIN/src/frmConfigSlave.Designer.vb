<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigSlave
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigSlave))
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.cmpnClose = New Softwork.Controls.SWCmPn()
        Me.grpClose = New System.Windows.Forms.Button()
        Me.cmpnNext = New Softwork.Controls.SWCmPn()
        Me.grpOk = New System.Windows.Forms.Button()
        Me.SlaveConfig = New GARNELIA.WIN.SlaveConfig()
        Me.panBottom.SuspendLayout()
        Me.cmpnClose.SuspendLayout()
        Me.cmpnNext.SuspendLayout()
        Me.SuspendLayout()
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
        Me.grpClose.Image = Global.GARNELIA.WIN.My.Resources.Resources.cancel22xp
        resources.ApplyResources(Me.grpClose, "grpClose")
        Me.grpClose.Name = "grpClose"
        '
        'cmpnNext
        '
        resources.ApplyResources(Me.cmpnNext, "cmpnNext")
        Me.cmpnNext.BackColor = System.Drawing.Color.Transparent
        Me.cmpnNext.Controls.Add(Me.grpOk)
        Me.cmpnNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnNext.Name = "cmpnNext"
        Me.cmpnNext.RightOffset = 24
        '
        'grpOk
        '
        Me.grpOk.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.grpOk.Image = Global.GARNELIA.WIN.My.Resources.Resources.Ok32x32
        resources.ApplyResources(Me.grpOk, "grpOk")
        Me.grpOk.Name = "grpOk"
        '
        'SlaveConfig
        '
        Me.SlaveConfig.CounterSlave = False
        resources.ApplyResources(Me.SlaveConfig, "SlaveConfig")
        Me.SlaveConfig.MasterId = CType(0, Long)
        Me.SlaveConfig.Name = "SlaveConfig"
        Me.SlaveConfig.ProductivenessModule = False
        Me.SlaveConfig.SetupMode = False
        Me.SlaveConfig.ShowDesignTab = True
        '
        'frmConfigSlave
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.grpClose
        Me.Controls.Add(Me.panBottom)
        Me.Controls.Add(Me.SlaveConfig)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigSlave"
        Me.ShowInTaskbar = False
        Me.panBottom.ResumeLayout(False)
        Me.cmpnClose.ResumeLayout(False)
        Me.cmpnClose.PerformLayout()
        Me.cmpnNext.ResumeLayout(False)
        Me.cmpnNext.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SlaveConfig As GARNELIA.WIN.SlaveConfig
    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents cmpnClose As Softwork.Controls.SWCmPn
    Friend WithEvents grpClose As System.Windows.Forms.Button
    Friend WithEvents cmpnNext As Softwork.Controls.SWCmPn
    Friend WithEvents grpOk As System.Windows.Forms.Button
End Class
