<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigBackground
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigBackground))
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.cmpnAccept = New Softwork.Controls.SWCmPn()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.cmpnClose = New Softwork.Controls.SWCmPn()
        Me.grpClose = New System.Windows.Forms.Button()
        Me.cmpnOk = New Softwork.Controls.SWCmPn()
        Me.grpOk = New System.Windows.Forms.Button()
        Me.btnSearchBackgroundFile = New System.Windows.Forms.Button()
        Me.txtBackgroundFile = New System.Windows.Forms.TextBox()
        Me.optCustomBackground = New System.Windows.Forms.RadioButton()
        Me.optNoBackground = New System.Windows.Forms.RadioButton()
        Me.lblBackgroundTitle = New Softwork.Controls.SWLbl()
        Me.grpSettings = New System.Windows.Forms.GroupBox()
        Me.panSize = New System.Windows.Forms.Panel()
        Me.lblSizeLabel = New Softwork.Controls.SWLbl()
        Me.txtSizeCustom = New System.Windows.Forms.NumericUpDown()
        Me.optSize100 = New System.Windows.Forms.RadioButton()
        Me.lblSizeCustomUnit = New Softwork.Controls.SWLbl()
        Me.optSizeCustom = New System.Windows.Forms.RadioButton()
        Me.panBottom.SuspendLayout()
        Me.cmpnAccept.SuspendLayout()
        Me.cmpnClose.SuspendLayout()
        Me.cmpnOk.SuspendLayout()
        Me.grpSettings.SuspendLayout()
        Me.panSize.SuspendLayout()
        CType(Me.txtSizeCustom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.cmpnAccept)
        Me.panBottom.Controls.Add(Me.cmpnClose)
        Me.panBottom.Controls.Add(Me.cmpnOk)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = False
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        '
        'cmpnAccept
        '
        resources.ApplyResources(Me.cmpnAccept, "cmpnAccept")
        Me.cmpnAccept.BackColor = System.Drawing.Color.Transparent
        Me.cmpnAccept.Controls.Add(Me.btnAccept)
        Me.cmpnAccept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnAccept.Name = "cmpnAccept"
        '
        'btnAccept
        '
        Me.btnAccept.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAccept.Image = My.Resources.Resources.SearchNReplace
        resources.ApplyResources(Me.btnAccept, "btnAccept")
        Me.btnAccept.Name = "btnAccept"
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
        Me.grpClose.Image = My.Resources.Resources.cancel22xp
        resources.ApplyResources(Me.grpClose, "grpClose")
        Me.grpClose.Name = "grpClose"
        '
        'cmpnOk
        '
        resources.ApplyResources(Me.cmpnOk, "cmpnOk")
        Me.cmpnOk.BackColor = System.Drawing.Color.Transparent
        Me.cmpnOk.Controls.Add(Me.grpOk)
        Me.cmpnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpnOk.Name = "cmpnOk"
        Me.cmpnOk.RightOffset = 24
        '
        'grpOk
        '
        Me.grpOk.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.grpOk.Image = My.Resources.Resources.Ok32x32
        resources.ApplyResources(Me.grpOk, "grpOk")
        Me.grpOk.Name = "grpOk"
        '
        'btnSearchBackgroundFile
        '
        resources.ApplyResources(Me.btnSearchBackgroundFile, "btnSearchBackgroundFile")
        Me.btnSearchBackgroundFile.Name = "btnSearchBackgroundFile"
        Me.btnSearchBackgroundFile.UseVisualStyleBackColor = True
        '
        'txtBackgroundFile
        '
        resources.ApplyResources(Me.txtBackgroundFile, "txtBackgroundFile")
        Me.txtBackgroundFile.Name = "txtBackgroundFile"
        '
        'optCustomBackground
        '
        resources.ApplyResources(Me.optCustomBackground, "optCustomBackground")
        Me.optCustomBackground.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCustomBackground.Name = "optCustomBackground"
        Me.optCustomBackground.UseVisualStyleBackColor = True
        '
        'optNoBackground
        '
        resources.ApplyResources(Me.optNoBackground, "optNoBackground")
        Me.optNoBackground.Checked = True
        Me.optNoBackground.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNoBackground.Name = "optNoBackground"
        Me.optNoBackground.TabStop = True
        Me.optNoBackground.UseVisualStyleBackColor = True
        '
        'lblBackgroundTitle
        '
        resources.ApplyResources(Me.lblBackgroundTitle, "lblBackgroundTitle")
        Me.lblBackgroundTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackgroundTitle.Name = "lblBackgroundTitle"
        '
        'grpSettings
        '
        Me.grpSettings.Controls.Add(Me.panSize)
        Me.grpSettings.Controls.Add(Me.lblBackgroundTitle)
        Me.grpSettings.Controls.Add(Me.optNoBackground)
        Me.grpSettings.Controls.Add(Me.btnSearchBackgroundFile)
        Me.grpSettings.Controls.Add(Me.optCustomBackground)
        Me.grpSettings.Controls.Add(Me.txtBackgroundFile)
        resources.ApplyResources(Me.grpSettings, "grpSettings")
        Me.grpSettings.Name = "grpSettings"
        Me.grpSettings.TabStop = False
        '
        'panSize
        '
        Me.panSize.Controls.Add(Me.lblSizeLabel)
        Me.panSize.Controls.Add(Me.txtSizeCustom)
        Me.panSize.Controls.Add(Me.optSize100)
        Me.panSize.Controls.Add(Me.lblSizeCustomUnit)
        Me.panSize.Controls.Add(Me.optSizeCustom)
        resources.ApplyResources(Me.panSize, "panSize")
        Me.panSize.Name = "panSize"
        '
        'lblSizeLabel
        '
        resources.ApplyResources(Me.lblSizeLabel, "lblSizeLabel")
        Me.lblSizeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSizeLabel.Name = "lblSizeLabel"
        '
        'txtSizeCustom
        '
        Me.txtSizeCustom.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        resources.ApplyResources(Me.txtSizeCustom, "txtSizeCustom")
        Me.txtSizeCustom.Name = "txtSizeCustom"
        Me.txtSizeCustom.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'optSize100
        '
        resources.ApplyResources(Me.optSize100, "optSize100")
        Me.optSize100.Checked = True
        Me.optSize100.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSize100.Name = "optSize100"
        Me.optSize100.TabStop = True
        Me.optSize100.UseVisualStyleBackColor = True
        '
        'lblSizeCustomUnit
        '
        resources.ApplyResources(Me.lblSizeCustomUnit, "lblSizeCustomUnit")
        Me.lblSizeCustomUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSizeCustomUnit.Name = "lblSizeCustomUnit"
        '
        'optSizeCustom
        '
        resources.ApplyResources(Me.optSizeCustom, "optSizeCustom")
        Me.optSizeCustom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSizeCustom.Name = "optSizeCustom"
        Me.optSizeCustom.UseVisualStyleBackColor = True
        '
        'frmConfigBackground
        '
        Me.AcceptButton = Me.grpOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.grpClose
        Me.Controls.Add(Me.grpSettings)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigBackground"
        Me.ShowInTaskbar = False
        Me.panBottom.ResumeLayout(False)
        Me.cmpnAccept.ResumeLayout(False)
        Me.cmpnAccept.PerformLayout()
        Me.cmpnClose.ResumeLayout(False)
        Me.cmpnClose.PerformLayout()
        Me.cmpnOk.ResumeLayout(False)
        Me.cmpnOk.PerformLayout()
        Me.grpSettings.ResumeLayout(False)
        Me.grpSettings.PerformLayout()
        Me.panSize.ResumeLayout(False)
        Me.panSize.PerformLayout()
        CType(Me.txtSizeCustom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents cmpnClose As Softwork.Controls.SWCmPn
    Friend WithEvents grpClose As System.Windows.Forms.Button
    Friend WithEvents cmpnOk As Softwork.Controls.SWCmPn
    Friend WithEvents grpOk As System.Windows.Forms.Button
    Friend WithEvents btnSearchBackgroundFile As System.Windows.Forms.Button
    Friend WithEvents txtBackgroundFile As System.Windows.Forms.TextBox
    Friend WithEvents optCustomBackground As System.Windows.Forms.RadioButton
    Friend WithEvents optNoBackground As System.Windows.Forms.RadioButton
    Friend WithEvents lblBackgroundTitle As Softwork.Controls.SWLbl
    Friend WithEvents grpSettings As System.Windows.Forms.GroupBox
    Friend WithEvents lblSizeCustomUnit As Softwork.Controls.SWLbl
    Friend WithEvents txtSizeCustom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSizeLabel As Softwork.Controls.SWLbl
    Friend WithEvents optSize100 As System.Windows.Forms.RadioButton
    Friend WithEvents optSizeCustom As System.Windows.Forms.RadioButton
    Friend WithEvents panSize As Panel
    Friend WithEvents cmpnAccept As Softwork.Controls.SWCmPn
    Friend WithEvents btnAccept As Button
End Class
