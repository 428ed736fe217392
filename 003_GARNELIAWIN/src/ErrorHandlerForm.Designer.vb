<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ErrorHandlerForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ErrorHandlerForm))
        Me.TitlePanel = New System.Windows.Forms.Panel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ExceptionLabel = New System.Windows.Forms.Label()
        Me.ctxOpenFile = New System.Windows.Forms.ContextMenuStrip()
        Me.DetailButton = New System.Windows.Forms.Button()
        Me.MessageText = New System.Windows.Forms.TextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.TitlePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TitlePanel
        '
        resources.ApplyResources(Me.TitlePanel, "TitlePanel")
        Me.TitlePanel.BackColor = System.Drawing.Color.White
        Me.TitlePanel.Controls.Add(Me.TitleLabel)
        Me.TitlePanel.Name = "TitlePanel"
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.Name = "TitleLabel"
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, "CloseButton")
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ExceptionLabel
        '
        resources.ApplyResources(Me.ExceptionLabel, "ExceptionLabel")
        Me.ExceptionLabel.Name = "ExceptionLabel"
        '
        'ctxOpenFile
        '
        Me.ctxOpenFile.Name = "ctxOpenFile"
        Me.ctxOpenFile.ShowImageMargin = False
        resources.ApplyResources(Me.ctxOpenFile, "ctxOpenFile")
        '
        'DetailButton
        '
        resources.ApplyResources(Me.DetailButton, "DetailButton")
        Me.DetailButton.Name = "DetailButton"
        Me.DetailButton.UseVisualStyleBackColor = True
        '
        'MessageText
        '
        Me.MessageText.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.MessageText, "MessageText")
        Me.MessageText.Name = "MessageText"
        Me.MessageText.ReadOnly = True
        '
        'SaveButton
        '
        resources.ApplyResources(Me.SaveButton, "SaveButton")
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'dlgSave
        '
        resources.ApplyResources(Me.dlgSave, "dlgSave")
        Me.dlgSave.RestoreDirectory = True
        '
        'ErrorHandlerForm
        '
        Me.AcceptButton = Me.CloseButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DetailButton)
        Me.Controls.Add(Me.MessageText)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.TitlePanel)
        Me.Controls.Add(Me.ExceptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ErrorHandlerForm"
        Me.TitlePanel.ResumeLayout(False)
        Me.TitlePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitlePanel As System.Windows.Forms.Panel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As Button
    Friend WithEvents ExceptionLabel As System.Windows.Forms.Label
    Friend WithEvents ctxOpenFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DetailButton As System.Windows.Forms.Button
    Friend WithEvents MessageText As System.Windows.Forms.TextBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
End Class
