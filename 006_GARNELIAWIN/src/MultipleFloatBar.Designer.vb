Imports DevExpress.XtraEditors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MultipleFloatBar
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MultipleFloatBar))
        Me.ttState = New System.Windows.Forms.ToolTip(Me.components)
        Me.vsbScroll = New DevExpress.XtraEditors.VScrollBar()
        Me.SuspendLayout()
        '
        'ttState
        '
        Me.ttState.AutoPopDelay = 99999
        Me.ttState.InitialDelay = 500
        Me.ttState.ReshowDelay = 100
        Me.ttState.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ttState.UseAnimation = False
        Me.ttState.UseFading = False
        '
        'vsbScroll
        '
        resources.ApplyResources(Me.vsbScroll, "vsbScroll")
        Me.vsbScroll.Name = "vsbScroll"
        '
        'MultipleFloatBar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.vsbScroll)
        Me.Name = "MultipleFloatBar"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ttState As ToolTip
    Friend WithEvents vsbScroll As VScrollBar
End Class
