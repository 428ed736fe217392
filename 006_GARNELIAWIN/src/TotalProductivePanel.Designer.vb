<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TotalProductivePanel
    Inherits System.Windows.Forms.UserControl

    'UserControl-Überschreibungen löschen den Komponenten-Generator.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TotalProductivePanel))
        Me.lblPleaseReload = New DevExpress.XtraEditors.LabelControl()
        Me.picZoom = New System.Windows.Forms.PictureBox()
        Me.picCaption = New System.Windows.Forms.PictureBox()
        Me.lblInfoNoStatesConfigured = New DevExpress.XtraEditors.LabelControl()
        Me.lblNoData = New DevExpress.XtraEditors.LabelControl()
        Me.crtStatesLegend = New GARNELIA.WIN.ChartLegend()
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        CType(Me.picZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPleaseReload
        '
        resources.ApplyResources(Me.lblPleaseReload, "lblPleaseReload")
        Me.lblPleaseReload.Appearance.Options.UseTextOptions = True
        Me.lblPleaseReload.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblPleaseReload.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.lblPleaseReload.LineLocation = DevExpress.XtraEditors.LineLocation.Bottom
        Me.lblPleaseReload.Name = "lblPleaseReload"
        '
        'picZoom
        '
        resources.ApplyResources(Me.picZoom, "picZoom")
        Me.picZoom.Image = Global.GARNELIA.WIN.My.Resources.Resources.Search16x16
        Me.picZoom.Name = "picZoom"
        Me.picZoom.TabStop = False
        '
        'picCaption
        '
        resources.ApplyResources(Me.picCaption, "picCaption")
        Me.picCaption.Image = Global.GARNELIA.WIN.My.Resources.Resources.CONTROL_CAPTION
        Me.picCaption.Name = "picCaption"
        Me.picCaption.TabStop = False
        '
        'lblInfoNoStatesConfigured
        '
        resources.ApplyResources(Me.lblInfoNoStatesConfigured, "lblInfoNoStatesConfigured")
        Me.lblInfoNoStatesConfigured.Appearance.Options.UseTextOptions = True
        Me.lblInfoNoStatesConfigured.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblInfoNoStatesConfigured.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.lblInfoNoStatesConfigured.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblInfoNoStatesConfigured.LineLocation = DevExpress.XtraEditors.LineLocation.Bottom
        Me.lblInfoNoStatesConfigured.Name = "lblInfoNoStatesConfigured"
        '
        'lblNoData
        '
        resources.ApplyResources(Me.lblNoData, "lblNoData")
        Me.lblNoData.Appearance.Options.UseTextOptions = True
        Me.lblNoData.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblNoData.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.lblNoData.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblNoData.LineLocation = DevExpress.XtraEditors.LineLocation.Bottom
        Me.lblNoData.Name = "lblNoData"
        '
        'crtStatesLegend
        '
        Me.crtStatesLegend.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(219, Byte), Integer))
        resources.ApplyResources(Me.crtStatesLegend, "crtStatesLegend")
        Me.crtStatesLegend.LegendTitle = ""
        Me.crtStatesLegend.LegendTitleVisible = False
        Me.crtStatesLegend.MaxRowCount = 8
        Me.crtStatesLegend.Name = "crtStatesLegend"
        Me.crtStatesLegend.NeedRecalc = True
        Me.crtStatesLegend.ShowColumnLines = True
        Me.crtStatesLegend.ShowFullLegendText = False
        Me.crtStatesLegend.TabStop = False
        '
        'ChartControl
        '
        Me.ChartControl.Legend.Name = "Default Legend"
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.ChartControl.TabStop = False
        '
        'TotalProductivePanel
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblNoData)
        Me.Controls.Add(Me.ChartControl)
        Me.Controls.Add(Me.lblInfoNoStatesConfigured)
        Me.Controls.Add(Me.crtStatesLegend)
        Me.Controls.Add(Me.picZoom)
        Me.Controls.Add(Me.picCaption)
        Me.Controls.Add(Me.lblPleaseReload)
        Me.Name = "TotalProductivePanel"
        CType(Me.picZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents picCaption As PictureBox
    Friend WithEvents picZoom As PictureBox
    Friend WithEvents lblPleaseReload As DevExpress.XtraEditors.LabelControl
    Friend WithEvents crtStatesLegend As ChartLegend
    Friend WithEvents lblInfoNoStatesConfigured As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNoData As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ChartControl As DevExpress.XtraCharts.ChartControl
End Class
