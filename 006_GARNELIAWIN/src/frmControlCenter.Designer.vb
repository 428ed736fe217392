<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControlCenter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControlCenter))
        Me.panBackgroundImage = New System.Windows.Forms.PictureBox()
        Me.mnuContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContextAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContextNotifyPopup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextNotifyMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContextChooseBackground = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextDeleteBackground = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContextReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.panContent = New System.Windows.Forms.Panel()
        Me.picGARNELIALogo = New System.Windows.Forms.PictureBox()
        Me.HScrollBar = New System.Windows.Forms.HScrollBar()
        Me.VScrollBar = New System.Windows.Forms.VScrollBar()
        Me.panScrollBox = New System.Windows.Forms.Panel()
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.picClose = New System.Windows.Forms.PictureBox()
        CType(Me.panBackgroundImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuContext.SuspendLayout()
        Me.panContent.SuspendLayout()
        CType(Me.picGARNELIALogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panBackgroundImage
        '
        resources.ApplyResources(Me.panBackgroundImage, "panBackgroundImage")
        Me.panBackgroundImage.Name = "panBackgroundImage"
        Me.panBackgroundImage.TabStop = False
        '
        'mnuContext
        '
        Me.mnuContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContextAdd, Me.mnuContextConfig, Me.mnuContextRemove, Me.ToolStripMenuItem2, Me.mnuContextNotifyPopup, Me.mnuContextNotifyMail, Me.ToolStripMenuItem1, Me.mnuContextChooseBackground, Me.mnuContextDeleteBackground, Me.ToolStripMenuItem4, Me.mnuContextReset})
        Me.mnuContext.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.mnuContext, "mnuContext")
        '
        'mnuContextAdd
        '
        Me.mnuContextAdd.Name = "mnuContextAdd"
        resources.ApplyResources(Me.mnuContextAdd, "mnuContextAdd")
        '
        'mnuContextConfig
        '
        Me.mnuContextConfig.Name = "mnuContextConfig"
        resources.ApplyResources(Me.mnuContextConfig, "mnuContextConfig")
        '
        'mnuContextRemove
        '
        Me.mnuContextRemove.Name = "mnuContextRemove"
        resources.ApplyResources(Me.mnuContextRemove, "mnuContextRemove")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'mnuContextNotifyPopup
        '
        Me.mnuContextNotifyPopup.Name = "mnuContextNotifyPopup"
        resources.ApplyResources(Me.mnuContextNotifyPopup, "mnuContextNotifyPopup")
        '
        'mnuContextNotifyMail
        '
        Me.mnuContextNotifyMail.Name = "mnuContextNotifyMail"
        resources.ApplyResources(Me.mnuContextNotifyMail, "mnuContextNotifyMail")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'mnuContextChooseBackground
        '
        Me.mnuContextChooseBackground.Name = "mnuContextChooseBackground"
        resources.ApplyResources(Me.mnuContextChooseBackground, "mnuContextChooseBackground")
        '
        'mnuContextDeleteBackground
        '
        Me.mnuContextDeleteBackground.Name = "mnuContextDeleteBackground"
        resources.ApplyResources(Me.mnuContextDeleteBackground, "mnuContextDeleteBackground")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'mnuContextReset
        '
        Me.mnuContextReset.Name = "mnuContextReset"
        resources.ApplyResources(Me.mnuContextReset, "mnuContextReset")
        '
        'panContent
        '
        resources.ApplyResources(Me.panContent, "panContent")
        Me.panContent.Controls.Add(Me.panBackgroundImage)
        Me.panContent.Name = "panContent"
        '
        'picGARNELIALogo
        '
        resources.ApplyResources(Me.picGARNELIALogo, "picGARNELIALogo")
        Me.picGARNELIALogo.Image = My.Resources.Resources.GARNELIA_LOGO_FULLSCREEN
        Me.picGARNELIALogo.Name = "picGARNELIALogo"
        Me.picGARNELIALogo.TabStop = False
        '
        'HScrollBar
        '
        resources.ApplyResources(Me.HScrollBar, "HScrollBar")
        Me.HScrollBar.Name = "HScrollBar"
        '
        'VScrollBar
        '
        resources.ApplyResources(Me.VScrollBar, "VScrollBar")
        Me.VScrollBar.Name = "VScrollBar"
        '
        'panScrollBox
        '
        resources.ApplyResources(Me.panScrollBox, "panScrollBox")
        Me.panScrollBox.Name = "panScrollBox"
        '
        'tmrBlink
        '
        Me.tmrBlink.Enabled = True
        Me.tmrBlink.Interval = 333
        '
        'picClose
        '
        resources.ApplyResources(Me.picClose, "picClose")
        Me.picClose.Image = My.Resources.Resources.Exit22
        Me.picClose.Name = "picClose"
        Me.picClose.TabStop = False
        '
        'frmControlCenter
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.picClose)
        Me.Controls.Add(Me.panScrollBox)
        Me.Controls.Add(Me.VScrollBar)
        Me.Controls.Add(Me.picGARNELIALogo)
        Me.Controls.Add(Me.HScrollBar)
        Me.Controls.Add(Me.panContent)
        Me.KeyPreview = True
        Me.Name = "frmControlCenter"
        Me.ShowInTaskbar = False
        CType(Me.panBackgroundImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuContext.ResumeLayout(False)
        Me.panContent.ResumeLayout(False)
        CType(Me.picGARNELIALogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuContextAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents panBackgroundImage As System.Windows.Forms.PictureBox
    Friend WithEvents panContent As System.Windows.Forms.Panel
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContextChooseBackground As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextDeleteBackground As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollBar As System.Windows.Forms.VScrollBar
    Friend WithEvents panScrollBox As System.Windows.Forms.Panel
    Friend WithEvents tmrBlink As Timer
    Friend WithEvents picClose As PictureBox
    Friend WithEvents picGARNELIALogo As PictureBox
    Friend WithEvents mnuContextNotifyPopup As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnuContextNotifyMail As ToolStripMenuItem
End Class
