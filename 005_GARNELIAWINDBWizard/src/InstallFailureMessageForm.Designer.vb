<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class InstallFailureMessageForm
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InstallFailureMessageForm))
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblLink = New System.Windows.Forms.LinkLabel()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.saveLogDialog = New System.Windows.Forms.SaveFileDialog()
        Me.panSaveLog = New System.Windows.Forms.Panel()
        Me.cmpn1Export = New Softwork.Controls.SWCmPn()
        Me.btnSaveLog = New System.Windows.Forms.Button()
        Me.btnDetails = New System.Windows.Forms.Button()
        Me.txtDetails = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSaveLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Name = "lblMessage"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.GARNELIA.WIN.DBWizard.My.Resources.Resources.Remember
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'lblLink
        '
        resources.ApplyResources(Me.lblLink, "lblLink")
        Me.lblLink.Name = "lblLink"
        Me.lblLink.TabStop = True
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'saveLogDialog
        '
        resources.ApplyResources(Me.saveLogDialog, "saveLogDialog")
        '
        'panSaveLog
        '
        Me.panSaveLog.Controls.Add(Me.cmpn1Export)
        Me.panSaveLog.Controls.Add(Me.btnSaveLog)
        resources.ApplyResources(Me.panSaveLog, "panSaveLog")
        Me.panSaveLog.Name = "panSaveLog"
        '
        'cmpn1Export
        '
        Me.cmpn1Export.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmpn1Export, "cmpn1Export")
        Me.cmpn1Export.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpn1Export.Name = "cmpn1Export"
        Me.cmpn1Export.RightOffset = 80
        '
        'btnSaveLog
        '
        Me.btnSaveLog.Image = Global.GARNELIA.WIN.DBWizard.My.Resources.Resources.Save1
        resources.ApplyResources(Me.btnSaveLog, "btnSaveLog")
        Me.btnSaveLog.Name = "btnSaveLog"
        Me.btnSaveLog.UseVisualStyleBackColor = True
        '
        'btnDetails
        '
        resources.ApplyResources(Me.btnDetails, "btnDetails")
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.UseVisualStyleBackColor = True
        '
        'txtDetails
        '
        resources.ApplyResources(Me.txtDetails, "txtDetails")
        Me.txtDetails.Name = "txtDetails"
        Me.txtDetails.ReadOnly = True
        '
        'InstallFailureMessageForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtDetails)
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.panSaveLog)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblLink)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InstallFailureMessageForm"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSaveLog.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblLink As System.Windows.Forms.LinkLabel
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents saveLogDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents panSaveLog As System.Windows.Forms.Panel
    Friend WithEvents cmpn1Export As Softwork.Controls.SWCmPn
    Friend WithEvents btnSaveLog As System.Windows.Forms.Button
    Friend WithEvents btnDetails As System.Windows.Forms.Button
    Friend WithEvents txtDetails As System.Windows.Forms.TextBox
End Class
