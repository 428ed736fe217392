<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlPanel))
        Me.ttNotify = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrSetDisplayMode = New System.Windows.Forms.Timer(Me.components)
        Me.picSwitch1 = New System.Windows.Forms.PictureBox()
        Me.picCaption = New System.Windows.Forms.PictureBox()
        Me.picNotifyMail = New System.Windows.Forms.PictureBox()
        Me.picEdit = New System.Windows.Forms.PictureBox()
        Me.picNotifyPopup = New System.Windows.Forms.PictureBox()
        Me.picSwitch2 = New System.Windows.Forms.PictureBox()
        Me.picSwitch3 = New System.Windows.Forms.PictureBox()
        Me.picSwitch4 = New System.Windows.Forms.PictureBox()
        Me.tmrPendingSwitchCommand = New System.Windows.Forms.Timer(Me.components)
        Me.Tower = New GARNELIA.WIN.Controls.SignalTower()
        Me.CounterInfoPanel = New GARNELIA.WIN.CounterInfoPanel()
        CType(Me.picSwitch1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNotifyMail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNotifyPopup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSwitch2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSwitch3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSwitch4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'tmrSetDisplayMode
        '
        Me.tmrSetDisplayMode.Interval = 2500
        '
        'picSwitch1
        '
        Me.picSwitch1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSwitch1.Image = My.Resources.Resources.SWITCH_BUTTON_ON
        resources.ApplyResources(Me.picSwitch1, "picSwitch1")
        Me.picSwitch1.Name = "picSwitch1"
        Me.picSwitch1.TabStop = False
        '
        'picCaption
        '
        Me.picCaption.Image = My.Resources.Resources.CONTROL_CAPTION
        resources.ApplyResources(Me.picCaption, "picCaption")
        Me.picCaption.Name = "picCaption"
        Me.picCaption.TabStop = False
        '
        'picNotifyMail
        '
        resources.ApplyResources(Me.picNotifyMail, "picNotifyMail")
        Me.picNotifyMail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNotifyMail.Image = My.Resources.Resources.NOTIFY_MAIL_DISABLED
        Me.picNotifyMail.Name = "picNotifyMail"
        Me.picNotifyMail.TabStop = False
        '
        'picEdit
        '
        resources.ApplyResources(Me.picEdit, "picEdit")
        Me.picEdit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picEdit.Image = My.Resources.Resources.Edit_ControlPanel
        Me.picEdit.Name = "picEdit"
        Me.picEdit.TabStop = False
        '
        'picNotifyPopup
        '
        resources.ApplyResources(Me.picNotifyPopup, "picNotifyPopup")
        Me.picNotifyPopup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNotifyPopup.Image = My.Resources.Resources.BELL_DISABLED
        Me.picNotifyPopup.Name = "picNotifyPopup"
        Me.picNotifyPopup.TabStop = False
        '
        'picSwitch2
        '
        Me.picSwitch2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSwitch2.Image = My.Resources.Resources.SWITCH_BUTTON_ON
        resources.ApplyResources(Me.picSwitch2, "picSwitch2")
        Me.picSwitch2.Name = "picSwitch2"
        Me.picSwitch2.TabStop = False
        '
        'picSwitch3
        '
        Me.picSwitch3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSwitch3.Image = My.Resources.Resources.SWITCH_BUTTON_ON
        resources.ApplyResources(Me.picSwitch3, "picSwitch3")
        Me.picSwitch3.Name = "picSwitch3"
        Me.picSwitch3.TabStop = False
        '
        'picSwitch4
        '
        Me.picSwitch4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSwitch4.Image = My.Resources.Resources.SWITCH_BUTTON_ON
        resources.ApplyResources(Me.picSwitch4, "picSwitch4")
        Me.picSwitch4.Name = "picSwitch4"
        Me.picSwitch4.TabStop = False
        '
        'tmrPendingSwitchCommand
        '
        Me.tmrPendingSwitchCommand.Interval = 55
        '
        'Tower
        '
        Me.Tower.BackColor = System.Drawing.Color.Azure
        Me.Tower.BlinkHidden = False
        Me.Tower.DisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels
        Me.Tower.EnableHotState = True
        Me.Tower.ErrorState = False
        Me.Tower.HasState1 = False
        Me.Tower.HasState2 = False
        Me.Tower.HasState3 = False
        Me.Tower.HasState4 = False
        resources.ApplyResources(Me.Tower, "Tower")
        Me.Tower.Name = "Tower"
        Me.Tower.SlaveState1 = False
        Me.Tower.SlaveState1Blink = False
        Me.Tower.SlaveState2 = False
        Me.Tower.SlaveState2Blink = False
        Me.Tower.SlaveState3 = False
        Me.Tower.SlaveState3Blink = False
        Me.Tower.SlaveState4 = False
        Me.Tower.SlaveState4Blink = False
        Me.Tower.StateColor1 = 0
        Me.Tower.StateColor2 = 0
        Me.Tower.StateColor3 = 0
        Me.Tower.StateColor4 = 0
        '
        'CounterInfoPanel
        '
        Me.CounterInfoPanel.BackColor = System.Drawing.Color.Azure
        Me.CounterInfoPanel.CounterTextColor = System.Drawing.SystemColors.ControlText
        Me.CounterInfoPanel.CounterTextColorError = System.Drawing.Color.Red
        resources.ApplyResources(Me.CounterInfoPanel, "CounterInfoPanel")
        Me.CounterInfoPanel.Name = "CounterInfoPanel"
        Me.CounterInfoPanel.ShowJumpToButton = False
        Me.CounterInfoPanel.ShowOrderButton = True
        Me.CounterInfoPanel.SlaveStateErr = False
        '
        'ControlPanel
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Azure
        Me.Controls.Add(Me.picSwitch4)
        Me.Controls.Add(Me.picSwitch3)
        Me.Controls.Add(Me.picSwitch2)
        Me.Controls.Add(Me.picSwitch1)
        Me.Controls.Add(Me.picCaption)
        Me.Controls.Add(Me.picNotifyMail)
        Me.Controls.Add(Me.picEdit)
        Me.Controls.Add(Me.picNotifyPopup)
        Me.Controls.Add(Me.Tower)
        Me.Controls.Add(Me.CounterInfoPanel)
        Me.Name = "ControlPanel"
        CType(Me.picSwitch1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNotifyMail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNotifyPopup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSwitch2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSwitch3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSwitch4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Tower As GARNELIA.WIN.Controls.SignalTower
    Friend WithEvents picNotifyPopup As System.Windows.Forms.PictureBox
    Friend WithEvents ttNotify As System.Windows.Forms.ToolTip
    Friend WithEvents picEdit As System.Windows.Forms.PictureBox
    Friend WithEvents picNotifyMail As System.Windows.Forms.PictureBox
    Friend WithEvents picCaption As System.Windows.Forms.PictureBox
    Friend WithEvents tmrSetDisplayMode As System.Windows.Forms.Timer
    Private WithEvents CounterInfoPanel As CounterInfoPanel
    Friend WithEvents picSwitch1 As System.Windows.Forms.PictureBox
    Friend WithEvents picSwitch2 As System.Windows.Forms.PictureBox
    Friend WithEvents picSwitch3 As System.Windows.Forms.PictureBox
    Friend WithEvents picSwitch4 As System.Windows.Forms.PictureBox
    Friend WithEvents tmrPendingSwitchCommand As System.Windows.Forms.Timer

End Class
