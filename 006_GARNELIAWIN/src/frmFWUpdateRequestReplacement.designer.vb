<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFWUpdateRequestReplacement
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFWUpdateRequestReplacement))
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.cmpnStart = New Softwork.Controls.SWCmPn()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lnkWebsite = New System.Windows.Forms.LinkLabel()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panBottom.SuspendLayout()
        Me.cmpnStart.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.cmpnStart)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = False
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        '
        'cmpnStart
        '
        Me.cmpnStart.BackColor = System.Drawing.Color.Transparent
        Me.cmpnStart.Controls.Add(Me.btnClose)
        resources.ApplyResources(Me.cmpnStart, "cmpnStart")
        Me.cmpnStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnStart.Name = "cmpnStart"
        Me.cmpnStart.RightOffset = 24
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.Image = My.Resources.Resources.exit22xp
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        '
        'lnkWebsite
        '
        resources.ApplyResources(Me.lnkWebsite, "lnkWebsite")
        Me.lnkWebsite.Name = "lnkWebsite"
        Me.lnkWebsite.TabStop = True
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.IconBoxClosedEdit48x48shadow
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'frmFWUpdateRequestReplacement
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lnkWebsite)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFWUpdateRequestReplacement"
        Me.ShowInTaskbar = False
        Me.panBottom.ResumeLayout(False)
        Me.cmpnStart.ResumeLayout(False)
        Me.cmpnStart.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents cmpnStart As Softwork.Controls.SWCmPn
    Friend WithEvents btnClose As Global.System.Windows.Forms.Button
    Friend WithEvents lnkWebsite As Global.System.Windows.Forms.LinkLabel
    Friend WithEvents lblDescription As Global.System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As Global.System.Windows.Forms.PictureBox
End Class
