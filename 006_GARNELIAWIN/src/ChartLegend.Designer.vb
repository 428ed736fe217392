<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ChartLegend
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChartLegend))
        Me.lblLegendTitle = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblLegendTitle
        '
        resources.ApplyResources(Me.lblLegendTitle, "lblLegendTitle")
        Me.lblLegendTitle.BackColor = System.Drawing.Color.White
        Me.lblLegendTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLegendTitle.Name = "lblLegendTitle"
        '
        'ChartLegend
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.Controls.Add(Me.lblLegendTitle)
        Me.Name = "ChartLegend"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblLegendTitle As System.Windows.Forms.Label

End Class
