Namespace Modules.OrderManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVDuplicateForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CSVDuplicateForm))
        Me.lblDuplicateMessage = New Softwork.Controls.SWLbl()
        Me.dlgOpenOrder = New System.Windows.Forms.OpenFileDialog()
        Me.bgImport = New System.ComponentModel.BackgroundWorker()
        Me.bgCheck = New System.ComponentModel.BackgroundWorker()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.panOk = New Softwork.Controls.SWCmPn()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.chkRepeat = New System.Windows.Forms.CheckBox()
        Me.lblMoreEntries = New Softwork.Controls.SWLbl()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBottom.SuspendLayout()
        Me.panCancel.SuspendLayout()
        Me.panOk.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDuplicateMessage
        '
        Me.lblDuplicateMessage.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblDuplicateMessage, "lblDuplicateMessage")
        Me.lblDuplicateMessage.Name = "lblDuplicateMessage"
        '
        'dlgOpenOrder
        '
        Me.dlgOpenOrder.FileName = "OpenFileDialog1"
        '
        'bgImport
        '
        Me.bgImport.WorkerReportsProgress = True
        Me.bgImport.WorkerSupportsCancellation = True
        '
        'bgCheck
        '
        Me.bgCheck.WorkerReportsProgress = True
        Me.bgCheck.WorkerSupportsCancellation = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.GARNELIA.WIN.My.Resources.Resources.Remember
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.panCancel)
        Me.panBottom.Controls.Add(Me.panOk)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = False
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        '
        'panCancel
        '
        Me.panCancel.BackColor = System.Drawing.Color.Transparent
        Me.panCancel.Controls.Add(Me.btnNo)
        resources.ApplyResources(Me.panCancel, "panCancel")
        Me.panCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panCancel.Name = "panCancel"
        '
        'btnNo
        '
        Me.btnNo.Image = Global.GARNELIA.WIN.My.Resources.Resources.cancel22xp
        resources.ApplyResources(Me.btnNo, "btnNo")
        Me.btnNo.Name = "btnNo"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'panOk
        '
        resources.ApplyResources(Me.panOk, "panOk")
        Me.panOk.BackColor = System.Drawing.Color.Transparent
        Me.panOk.Controls.Add(Me.btnYes)
        Me.panOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panOk.Name = "panOk"
        Me.panOk.RightOffset = 24
        '
        'btnYes
        '
        Me.btnYes.Image = Global.GARNELIA.WIN.My.Resources.Resources.Ok32x32
        resources.ApplyResources(Me.btnYes, "btnYes")
        Me.btnYes.Name = "btnYes"
        Me.btnYes.UseVisualStyleBackColor = True
        '
        'chkRepeat
        '
        resources.ApplyResources(Me.chkRepeat, "chkRepeat")
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.UseVisualStyleBackColor = True
        '
        'lblMoreEntries
        '
        Me.lblMoreEntries.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblMoreEntries, "lblMoreEntries")
        Me.lblMoreEntries.Name = "lblMoreEntries"
        '
        'frmCSVDuplicate
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblMoreEntries)
        Me.Controls.Add(Me.chkRepeat)
        Me.Controls.Add(Me.panBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblDuplicateMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCSVDuplicate"
        Me.ShowInTaskbar = False
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBottom.ResumeLayout(False)
        Me.panCancel.ResumeLayout(False)
        Me.panCancel.PerformLayout()
        Me.panOk.ResumeLayout(False)
        Me.panOk.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDuplicateMessage As Softwork.Controls.SWLbl
    Friend WithEvents dlgOpenOrder As Windows.Forms.OpenFileDialog
    Friend WithEvents bgImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgCheck As System.ComponentModel.BackgroundWorker
    Friend WithEvents PictureBox1 As Windows.Forms.PictureBox
    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents btnNo As Windows.Forms.Button
    Friend WithEvents panOk As Softwork.Controls.SWCmPn
    Friend WithEvents btnYes As Windows.Forms.Button
    Friend WithEvents chkRepeat As Windows.Forms.CheckBox
    Friend WithEvents lblMoreEntries As Softwork.Controls.SWLbl
End Class
End Namespace
