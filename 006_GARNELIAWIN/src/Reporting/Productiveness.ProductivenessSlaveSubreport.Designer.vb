Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductivenessSlaveSubreport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport ersetzt den Löschvorgang.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (Not components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    '         Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    '         Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductivenessSlaveSubreport))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.TierStateImage = New GARNELIA.WIN.Reporting.Controls.XRTierStateImage()
        Me.ValueLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.NameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.TierStateImage, Me.ValueLabel, Me.NameLabel})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.Detail.Scripts.OnAfterPrint = "Detail_AfterPrint"
        Me.Detail.Scripts.OnBeforePrint = "Detail_BeforePrint"
        '
        'TierStateImage
        '
        Me.TierStateImage.Color = System.Drawing.Color.Red
        resources.ApplyResources(Me.TierStateImage, "TierStateImage")
        Me.TierStateImage.Name = "TierStateImage"
        Me.TierStateImage.State = GARNELIA.WIN.DTO.SlaveTierState.Undefined
        '
        'ValueLabel
        '
        Me.ValueLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "DisplayValue")})
        resources.ApplyResources(Me.ValueLabel, "ValueLabel")
        Me.ValueLabel.Name = "ValueLabel"
        Me.ValueLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ValueLabel.StylePriority.UseTextAlignment = False
        '
        'NameLabel
        '
        Me.NameLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Name")})
        resources.ApplyResources(Me.NameLabel, "NameLabel")
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.NameLabel.StylePriority.UseTextAlignment = False
        '
        'TopMargin
        '
        resources.ApplyResources(Me.TopMargin, "TopMargin")
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'BottomMargin
        '
        resources.ApplyResources(Me.BottomMargin, "BottomMargin")
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'BindingSource
        '
        Me.BindingSource.DataSource = GetType(GARNELIA.WIN.Reporting.ProductivenessDetailTierDataRow)
        '
        'ProductivenessSlaveSubreport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin})
        Me.DataSource = Me.BindingSource
        resources.ApplyResources(Me, "$this")
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.ScriptsSource = resources.GetString("$this.ScriptsSource")
        Me.Version = "13.2"
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ValueLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents NameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TierStateImage As GARNELIA.WIN.Reporting.Controls.XRTierStateImage
End Class
End Namespace
