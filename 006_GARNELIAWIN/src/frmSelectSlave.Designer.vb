<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectSlave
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectSlave))
        Me.broSlaves = New Softwork.Controls.SWBro()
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
        'broSlaves
        '
        Me.broSlaves.AlternateLineColor = True
        resources.ApplyResources(Me.broSlaves, "broSlaves")
        Me.broSlaves.FieldAlign = "0"
        Me.broSlaves.FieldX1 = "0"
        Me.broSlaves.FieldX2 = "250"
        Me.broSlaves.FieldY1 = "0"
        Me.broSlaves.FieldY2 = "14"
        Me.broSlaves.HeaderAligns = "0"
        Me.broSlaves.HeaderColVisible = "1"
        Me.broSlaves.HeaderTexts = "%slave%"
        Me.broSlaves.HeaderVisible = True
        Me.broSlaves.HeaderWidths = "250"
        Me.broSlaves.LeftOffset = 0
        Me.broSlaves.LineSpacing = 1
        Me.broSlaves.Name = "broSlaves"
        Me.broSlaves.SelectOnMouseMove = True
        Me.broSlaves.ShowEmptyRows = False
        Me.broSlaves.SimpleConfig = True
        Me.broSlaves.TopLineIndex = 0
        Me.broSlaves.TotalItemsCount = 0
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.panOK)
        Me.panBottom.Controls.Add(Me.panCancel)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = False
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        '
        'panOK
        '
        resources.ApplyResources(Me.panOK, "panOK")
        Me.panOK.BackColor = System.Drawing.Color.Transparent
        Me.panOK.Controls.Add(Me.cmdOK)
        Me.panOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panOK.Name = "panOK"
        Me.panOK.RightOffset = 24
        '
        'cmdOK
        '
        Me.cmdOK.Image = My.Resources.Resources.Ok32x32
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'panCancel
        '
        Me.panCancel.BackColor = System.Drawing.Color.Transparent
        Me.panCancel.Controls.Add(Me.cmdCancel)
        resources.ApplyResources(Me.panCancel, "panCancel")
        Me.panCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panCancel.Name = "panCancel"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = My.Resources.Resources.cancel22xp
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmSelectSlave
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.broSlaves)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectSlave"
        Me.ShowInTaskbar = False
        Me.panBottom.ResumeLayout(False)
        Me.panOK.ResumeLayout(False)
        Me.panOK.PerformLayout()
        Me.panCancel.ResumeLayout(False)
        Me.panCancel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents panOK As Softwork.Controls.SWCmPn
    Friend WithEvents cmdOK As Button
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents cmdCancel As Button
    Friend WithEvents broSlaves As Softwork.Controls.SWBro
End Class
