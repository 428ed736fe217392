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
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblImportFilename
        '
        Me.lblImportFilename.Text = "Datei, aus der die Aufgaben importiert werden:"
        Me.lblImportFilename.Location = New System.Drawing.Point(12, 15)
        Me.lblImportFilename.Name = "lblImportFilename"
        Me.lblImportFilename.Size = New System.Drawing.Size(456, 16)
        '
        'txtFilename
        '
        Me.txtFilename.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtFilename.Location = New System.Drawing.Point(12, 34)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Size = New System.Drawing.Size(456, 22)
        '
        'chkReplaceTasks
        '
        Me.chkReplaceTasks.Properties.Caption = "Vorhandene Aufgaben vorher entfernen"
        Me.chkReplaceTasks.Location = New System.Drawing.Point(12, 64)
        Me.chkReplaceTasks.Name = "chkReplaceTasks"
        Me.chkReplaceTasks.Size = New System.Drawing.Size(456, 20)
        '
        'cmdOK
        '
        Me.cmdOK.Text = "Importieren"
        Me.cmdOK.Location = New System.Drawing.Point(262, 96)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(100, 28)
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Text = "Abbrechen"
        Me.cmdCancel.Location = New System.Drawing.Point(368, 96)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 28)
        '
        'ImportTaskListForm
        '
        Me.CancelButton = Me.cmdCancel
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Aufgabenliste importieren"
        Me.ClientSize = New System.Drawing.Size(480, 136)
        Me.Controls.Add(Me.lblImportFilename)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.chkReplaceTasks)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportTaskListForm"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblImportFilename As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtFilename As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents chkReplaceTasks As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
