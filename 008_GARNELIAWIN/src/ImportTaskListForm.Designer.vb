<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ImportTaskListForm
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
        Me.lblImportFilename = New DevExpress.XtraEditors.LabelControl()
        Me.txtFilename = New DevExpress.XtraEditors.ButtonEdit()
        Me.chkReplaceTasks = New DevExpress.XtraEditors.CheckEdit()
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
        'lblImportFilename
        '
        Me.lblImportFilename.Location = New System.Drawing.Point(12, 15)
        Me.lblImportFilename.Name = "lblImportFilename"
        Me.lblImportFilename.Size = New System.Drawing.Size(456, 16)
        Me.lblImportFilename.Text = "Datei, aus der die Aufgaben importiert werden:"
        '
        'txtFilename
        '
        Me.txtFilename.Location = New System.Drawing.Point(12, 34)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtFilename.Size = New System.Drawing.Size(456, 22)
        '
        'chkReplaceTasks
        '
        Me.chkReplaceTasks.Location = New System.Drawing.Point(12, 64)
        Me.chkReplaceTasks.Name = "chkReplaceTasks"
        Me.chkReplaceTasks.Properties.Caption = "Vorhandene Aufgaben vorher entfernen"
        Me.chkReplaceTasks.Size = New System.Drawing.Size(456, 20)
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.panOK)
        Me.panBottom.Controls.Add(Me.panCancel)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottom.LeftVisible = False
        Me.panBottom.Location = New System.Drawing.Point(0, 96)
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
        Me.panOK.Text = "Ok"
        Me.panOK.TextBottom = "Importieren"
        '
        'cmdOK
        '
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
        Me.panCancel.Text = "Schließen"
        Me.panCancel.TextBottom = "Abbrechen"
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
        'ImportTaskListForm
        '
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(480, 144)
        Me.Controls.Add(Me.lblImportFilename)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.chkReplaceTasks)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportTaskListForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Aufgabenliste importieren"
        Me.panBottom.ResumeLayout(False)
        Me.panOK.ResumeLayout(False)
        Me.panCancel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblImportFilename As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtFilename As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents chkReplaceTasks As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents panOK As Softwork.Controls.SWCmPn
    Friend WithEvents cmdOK As Button
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents cmdCancel As Button
End Class
