<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ServiceExceptionForm
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblMessage = New DevExpress.XtraEditors.LabelControl()
        Me.txtDetails = New DevExpress.XtraEditors.MemoEdit()
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.panOK = New Softwork.Controls.SWCmPn()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.panBottom.SuspendLayout()
        Me.panOK.SuspendLayout()
        Me.panCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(12, 12)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(456, 36)
        '
        'txtDetails
        '
        Me.txtDetails.Location = New System.Drawing.Point(12, 54)
        Me.txtDetails.Name = "txtDetails"
        Me.txtDetails.Properties.ReadOnly = True
        Me.txtDetails.Size = New System.Drawing.Size(456, 80)
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.panOK)
        Me.panBottom.Controls.Add(Me.panCancel)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottom.LeftVisible = False
        Me.panBottom.Location = New System.Drawing.Point(0, 144)
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        Me.panBottom.Size = New System.Drawing.Size(480, 48)
        '
        'panOK
        '
        Me.panOK.Controls.Add(Me.cmdOK)
        Me.panOK.Location = New System.Drawing.Point(330, 1)
        Me.panOK.Name = "panOK"
        Me.panOK.Size = New System.Drawing.Size(150, 46)
        Me.panOK.Text = "Wiederholen"
        Me.panOK.TextBottom = "Neu verbinden"
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdOK.Image = My.Resources.Resources.ok_22x22
        Me.cmdOK.Location = New System.Drawing.Point(4, 6)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(34, 34)
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'panCancel
        '
        Me.panCancel.Controls.Add(Me.cmdCancel)
        Me.panCancel.Location = New System.Drawing.Point(15, 1)
        Me.panCancel.Name = "panCancel"
        Me.panCancel.Size = New System.Drawing.Size(150, 46)
        Me.panCancel.Text = "Abbrechen"
        Me.panCancel.TextBottom = "Nicht verbinden"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = My.Resources.Resources.cancel_22x22
        Me.cmdCancel.Location = New System.Drawing.Point(4, 6)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(34, 34)
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'ServiceExceptionForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(480, 192)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtDetails)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ServiceExceptionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verbindungsfehler"
        Me.TopMost = True
        Me.panBottom.ResumeLayout(False)
        Me.panOK.ResumeLayout(False)
        Me.panCancel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblMessage As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDetails As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents panOK As Softwork.Controls.SWCmPn
    Friend WithEvents cmdOK As Button
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents cmdCancel As Button
End Class
