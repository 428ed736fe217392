<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotifyPopupForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NotifyPopupForm))
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.panOK = New Softwork.Controls.SWCmPn()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblTimestamp = New System.Windows.Forms.Label()
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.ctlControlPanel = New GARNELIA.WIN.ControlPanel()
        Me.tmrCheckSlaves = New System.Windows.Forms.Timer(Me.components)
        Me.panBottom.SuspendLayout()
        Me.panOK.SuspendLayout()
        Me.panCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'panBottom
        '
        Me.panBottom.BackColor = System.Drawing.SystemColors.Control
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
        Me.cmdOK.Image = My.Resources.Resources.Ok32x32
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
        Me.cmdCancel.Image = My.Resources.Resources.exit22xp
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblTimestamp
        '
        resources.ApplyResources(Me.lblTimestamp, "lblTimestamp")
        Me.lblTimestamp.Name = "lblTimestamp"
        '
        'tmrBlink
        '
        Me.tmrBlink.Enabled = True
        Me.tmrBlink.Interval = 333
        '
        'ctlControlPanel
        '
        Me.ctlControlPanel.AllowDragMoving = True
        Me.ctlControlPanel.BackColor = System.Drawing.Color.Azure
        Me.ctlControlPanel.BlinkHidden = False
        Me.ctlControlPanel.CounterShowJumpToButton = False
        Me.ctlControlPanel.DeviceType = GARNELIA.WIN.DeviceTypeEnum.Slave
        Me.ctlControlPanel.DisplayMode = GARNELIA.WIN.SlaveDisplayMode.StandardSmallSizeTwoLevels
        Me.ctlControlPanel.EnableHotState = False
        resources.ApplyResources(Me.ctlControlPanel, "ctlControlPanel")
        Me.ctlControlPanel.Name = "ctlControlPanel"
        Me.ctlControlPanel.NotifyChange = False
        Me.ctlControlPanel.NotifyMail = False
        Me.ctlControlPanel.PositionCalculated = False
        Me.ctlControlPanel.ShowNotifyIcon = False
        Me.ctlControlPanel.SlaveId = 0
        Me.ctlControlPanel.SlaveName = Nothing
        Me.ctlControlPanel.SlaveState1 = False
        Me.ctlControlPanel.SlaveState1Blink = False
        Me.ctlControlPanel.SlaveState2 = False
        Me.ctlControlPanel.SlaveState2Blink = False
        Me.ctlControlPanel.SlaveState3 = False
        Me.ctlControlPanel.SlaveState3Blink = False
        Me.ctlControlPanel.SlaveState4 = False
        Me.ctlControlPanel.SlaveState4Blink = False
        Me.ctlControlPanel.SlaveStateErr = True
        Me.ctlControlPanel.TargetSwitchStateTier1 = GARNELIA.WIN.DTO.SlaveControlTierState.Unknown
        Me.ctlControlPanel.TargetSwitchStateTier2 = GARNELIA.WIN.DTO.SlaveControlTierState.Unknown
        Me.ctlControlPanel.TargetSwitchStateTier3 = GARNELIA.WIN.DTO.SlaveControlTierState.Unknown
        Me.ctlControlPanel.TargetSwitchStateTier4 = GARNELIA.WIN.DTO.SlaveControlTierState.Unknown
        '
        'tmrCheckSlaves
        '
        Me.tmrCheckSlaves.Enabled = True
        Me.tmrCheckSlaves.Interval = 250
        '
        'NotifyPopupForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.lblTimestamp)
        Me.Controls.Add(Me.ctlControlPanel)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NotifyPopupForm"
        Me.TopMost = True
        Me.panBottom.ResumeLayout(False)
        Me.panOK.ResumeLayout(False)
        Me.panOK.PerformLayout()
        Me.panCancel.ResumeLayout(False)
        Me.panCancel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents panOK As Softwork.Controls.SWCmPn
    Friend WithEvents cmdOK As Button
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents cmdCancel As Button
    Friend WithEvents ctlControlPanel As ControlPanel
    Friend WithEvents lblTimestamp As Label
    Friend WithEvents tmrBlink As Timer
    Friend WithEvents tmrCheckSlaves As Timer
End Class
