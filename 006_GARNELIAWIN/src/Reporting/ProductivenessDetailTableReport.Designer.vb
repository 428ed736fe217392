Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductivenessDetailTableReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport designer
    Private components As System.ComponentModel.IContainer


    'NOTE: The following procedure is required by the XRDesigner
    'It can be modified using the XRDesigner
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductivenessDetailTableReport))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.SlaveNameTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.SubBandStates = New DevExpress.XtraReports.UI.SubBand()
        Me.SubBandNoSlaveStates = New DevExpress.XtraReports.UI.SubBand()
        Me.NoSlaveStatesLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.SubBandTimePerSignal = New DevExpress.XtraReports.UI.SubBand()
        Me.TimePerPiecesPanel = New DevExpress.XtraReports.UI.XRPanel()
        Me.RealTimePerSignalValueLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetTimePerSignalValueLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.RealTimePerSignalLegendLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetTimePerSignalLegendLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.TimePerSignalDividerLine = New DevExpress.XtraReports.UI.XRLine()
        Me.SubBandNoShiftSupport = New DevExpress.XtraReports.UI.SubBand()
        Me.NoShiftSupportMessageLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageHeaderBand = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.ShiftSelectionLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReportOptionsNoShiftLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.HeaderLine = New DevExpress.XtraReports.UI.XRLine()
        Me.ReportTitleLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.CompanyLogoPicture = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.PageFooterBand = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.FooterLine = New DevExpress.XtraReports.UI.XRLine()
        Me.PrintDateLabel = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.PageNumberLabel = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.CompanyNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.Title = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.FieldCaption = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.PageInfo = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.DataField = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.TopMarginBand = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMarginBand = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.SlaveStateSubreport = New DevExpress.XtraReports.UI.XRSubreport()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.SlaveNameTitle})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.MultiColumn.ColumnCount = 2
        Me.Detail.MultiColumn.Layout = DevExpress.XtraPrinting.ColumnLayout.AcrossThenDown
        Me.Detail.MultiColumn.Mode = DevExpress.XtraReports.UI.MultiColumnMode.UseColumnCount
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.Detail.Scripts.OnBeforePrint = "Detail_BeforePrint"
        Me.Detail.SubBands.AddRange(New DevExpress.XtraReports.UI.SubBand() {Me.SubBandStates, Me.SubBandNoSlaveStates, Me.SubBandTimePerSignal, Me.SubBandNoShiftSupport})
        '
        'SlaveNameTitle
        '
        resources.ApplyResources(Me.SlaveNameTitle, "SlaveNameTitle")
        Me.SlaveNameTitle.Name = "SlaveNameTitle"
        Me.SlaveNameTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveNameTitle.StylePriority.UseFont = False
        Me.SlaveNameTitle.StylePriority.UseTextAlignment = False
        '
        'SubBandStates
        '
        Me.SubBandStates.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.SlaveStateSubreport})
        resources.ApplyResources(Me.SubBandStates, "SubBandStates")
        Me.SubBandStates.Name = "SubBandStates"
        '
        'SubBandNoSlaveStates
        '
        Me.SubBandNoSlaveStates.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.NoSlaveStatesLabel})
        resources.ApplyResources(Me.SubBandNoSlaveStates, "SubBandNoSlaveStates")
        Me.SubBandNoSlaveStates.Name = "SubBandNoSlaveStates"
        '
        'NoSlaveStatesLabel
        '
        Me.NoSlaveStatesLabel.CanShrink = True
        resources.ApplyResources(Me.NoSlaveStatesLabel, "NoSlaveStatesLabel")
        Me.NoSlaveStatesLabel.Name = "NoSlaveStatesLabel"
        Me.NoSlaveStatesLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.NoSlaveStatesLabel.StylePriority.UseTextAlignment = False
        '
        'SubBandTimePerSignal
        '
        Me.SubBandTimePerSignal.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.TimePerPiecesPanel})
        resources.ApplyResources(Me.SubBandTimePerSignal, "SubBandTimePerSignal")
        Me.SubBandTimePerSignal.Name = "SubBandTimePerSignal"
        '
        'TimePerPiecesPanel
        '
        Me.TimePerPiecesPanel.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.RealTimePerSignalValueLabel, Me.TargetTimePerSignalValueLabel, Me.RealTimePerSignalLegendLabel, Me.TargetTimePerSignalLegendLabel, Me.TimePerSignalDividerLine})
        resources.ApplyResources(Me.TimePerPiecesPanel, "TimePerPiecesPanel")
        Me.TimePerPiecesPanel.Name = "TimePerPiecesPanel"
        '
        'RealTimePerSignalValueLabel
        '
        resources.ApplyResources(Me.RealTimePerSignalValueLabel, "RealTimePerSignalValueLabel")
        Me.RealTimePerSignalValueLabel.Name = "RealTimePerSignalValueLabel"
        Me.RealTimePerSignalValueLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealTimePerSignalValueLabel.StylePriority.UseTextAlignment = False
        '
        'TargetTimePerSignalValueLabel
        '
        resources.ApplyResources(Me.TargetTimePerSignalValueLabel, "TargetTimePerSignalValueLabel")
        Me.TargetTimePerSignalValueLabel.Name = "TargetTimePerSignalValueLabel"
        Me.TargetTimePerSignalValueLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetTimePerSignalValueLabel.StylePriority.UseTextAlignment = False
        '
        'RealTimePerSignalLegendLabel
        '
        resources.ApplyResources(Me.RealTimePerSignalLegendLabel, "RealTimePerSignalLegendLabel")
        Me.RealTimePerSignalLegendLabel.Name = "RealTimePerSignalLegendLabel"
        Me.RealTimePerSignalLegendLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealTimePerSignalLegendLabel.StylePriority.UseTextAlignment = False
        '
        'TargetTimePerSignalLegendLabel
        '
        resources.ApplyResources(Me.TargetTimePerSignalLegendLabel, "TargetTimePerSignalLegendLabel")
        Me.TargetTimePerSignalLegendLabel.Name = "TargetTimePerSignalLegendLabel"
        Me.TargetTimePerSignalLegendLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetTimePerSignalLegendLabel.StylePriority.UseTextAlignment = False
        '
        'TimePerSignalDividerLine
        '
        resources.ApplyResources(Me.TimePerSignalDividerLine, "TimePerSignalDividerLine")
        Me.TimePerSignalDividerLine.LineStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TimePerSignalDividerLine.Name = "TimePerSignalDividerLine"
        '
        'SubBandNoShiftSupport
        '
        Me.SubBandNoShiftSupport.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.NoShiftSupportMessageLabel})
        resources.ApplyResources(Me.SubBandNoShiftSupport, "SubBandNoShiftSupport")
        Me.SubBandNoShiftSupport.Name = "SubBandNoShiftSupport"
        '
        'NoShiftSupportMessageLabel
        '
        Me.NoShiftSupportMessageLabel.CanGrow = False
        resources.ApplyResources(Me.NoShiftSupportMessageLabel, "NoShiftSupportMessageLabel")
        Me.NoShiftSupportMessageLabel.Multiline = True
        Me.NoShiftSupportMessageLabel.Name = "NoShiftSupportMessageLabel"
        Me.NoShiftSupportMessageLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.NoShiftSupportMessageLabel.StylePriority.UseFont = False
        Me.NoShiftSupportMessageLabel.StylePriority.UseTextAlignment = False
        '
        'PageHeaderBand
        '
        Me.PageHeaderBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.ShiftSelectionLabel, Me.ReportOptionsNoShiftLabel, Me.HeaderLine, Me.ReportTitleLabel, Me.CompanyLogoPicture})
        resources.ApplyResources(Me.PageHeaderBand, "PageHeaderBand")
        Me.PageHeaderBand.Name = "PageHeaderBand"
        '
        'ShiftSelectionLabel
        '
        Me.ShiftSelectionLabel.CanGrow = False
        resources.ApplyResources(Me.ShiftSelectionLabel, "ShiftSelectionLabel")
        Me.ShiftSelectionLabel.Name = "ShiftSelectionLabel"
        Me.ShiftSelectionLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ShiftSelectionLabel.StylePriority.UseFont = False
        Me.ShiftSelectionLabel.StylePriority.UseTextAlignment = False
        Me.ShiftSelectionLabel.WordWrap = False
        '
        'ReportOptionsNoShiftLabel
        '
        resources.ApplyResources(Me.ReportOptionsNoShiftLabel, "ReportOptionsNoShiftLabel")
        Me.ReportOptionsNoShiftLabel.Name = "ReportOptionsNoShiftLabel"
        Me.ReportOptionsNoShiftLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ReportOptionsNoShiftLabel.StylePriority.UseFont = False
        Me.ReportOptionsNoShiftLabel.StylePriority.UseTextAlignment = False
        '
        'HeaderLine
        '
        resources.ApplyResources(Me.HeaderLine, "HeaderLine")
        Me.HeaderLine.Name = "HeaderLine"
        '
        'ReportTitleLabel
        '
        resources.ApplyResources(Me.ReportTitleLabel, "ReportTitleLabel")
        Me.ReportTitleLabel.Name = "ReportTitleLabel"
        Me.ReportTitleLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ReportTitleLabel.StyleName = "Title"
        Me.ReportTitleLabel.StylePriority.UseFont = False
        Me.ReportTitleLabel.StylePriority.UseForeColor = False
        Me.ReportTitleLabel.StylePriority.UseTextAlignment = False
        '
        'CompanyLogoPicture
        '
        resources.ApplyResources(Me.CompanyLogoPicture, "CompanyLogoPicture")
        Me.CompanyLogoPicture.ImageSource = New DevExpress.XtraPrinting.Drawing.ImageSource("img", resources.GetString("CompanyLogoPicture.ImageSource"))
        Me.CompanyLogoPicture.Name = "CompanyLogoPicture"
        Me.CompanyLogoPicture.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.CompanyLogoPicture.Scripts.OnAfterPrint = "CompanyLogo_AfterPrint"
        Me.CompanyLogoPicture.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        Me.CompanyLogoPicture.StylePriority.UsePadding = False
        '
        'PageFooterBand
        '
        Me.PageFooterBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.FooterLine, Me.PrintDateLabel, Me.PageNumberLabel, Me.CompanyNameLabel})
        resources.ApplyResources(Me.PageFooterBand, "PageFooterBand")
        Me.PageFooterBand.Name = "PageFooterBand"
        '
        'FooterLine
        '
        resources.ApplyResources(Me.FooterLine, "FooterLine")
        Me.FooterLine.Name = "FooterLine"
        '
        'PrintDateLabel
        '
        resources.ApplyResources(Me.PrintDateLabel, "PrintDateLabel")
        Me.PrintDateLabel.Name = "PrintDateLabel"
        Me.PrintDateLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.PrintDateLabel.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.PrintDateLabel.StyleName = "PageInfo"
        Me.PrintDateLabel.StylePriority.UseFont = False
        Me.PrintDateLabel.StylePriority.UseForeColor = False
        '
        'PageNumberLabel
        '
        resources.ApplyResources(Me.PageNumberLabel, "PageNumberLabel")
        Me.PageNumberLabel.Name = "PageNumberLabel"
        Me.PageNumberLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.PageNumberLabel.StyleName = "PageInfo"
        Me.PageNumberLabel.StylePriority.UseFont = False
        Me.PageNumberLabel.StylePriority.UseForeColor = False
        '
        'CompanyNameLabel
        '
        resources.ApplyResources(Me.CompanyNameLabel, "CompanyNameLabel")
        Me.CompanyNameLabel.Name = "CompanyNameLabel"
        Me.CompanyNameLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.CompanyNameLabel.StyleName = "Title"
        Me.CompanyNameLabel.StylePriority.UseFont = False
        Me.CompanyNameLabel.StylePriority.UseForeColor = False
        Me.CompanyNameLabel.StylePriority.UseTextAlignment = False
        '
        'Title
        '
        Me.Title.BackColor = System.Drawing.Color.Transparent
        Me.Title.BorderColor = System.Drawing.Color.Black
        Me.Title.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.Title.BorderWidth = 1.0!
        Me.Title.Font = New System.Drawing.Font("Times New Roman", 20.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Title.ForeColor = System.Drawing.Color.Navy
        Me.Title.Name = "Title"
        '
        'FieldCaption
        '
        Me.FieldCaption.BackColor = System.Drawing.Color.Transparent
        Me.FieldCaption.BorderColor = System.Drawing.Color.Black
        Me.FieldCaption.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.FieldCaption.BorderWidth = 1.0!
        Me.FieldCaption.Font = New System.Drawing.Font("Times New Roman", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.FieldCaption.ForeColor = System.Drawing.Color.Navy
        Me.FieldCaption.Name = "FieldCaption"
        '
        'PageInfo
        '
        Me.PageInfo.BackColor = System.Drawing.Color.Transparent
        Me.PageInfo.BorderColor = System.Drawing.Color.Black
        Me.PageInfo.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.PageInfo.BorderWidth = 1.0!
        Me.PageInfo.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.PageInfo.ForeColor = System.Drawing.Color.Navy
        Me.PageInfo.Name = "PageInfo"
        '
        'DataField
        '
        Me.DataField.BackColor = System.Drawing.Color.Transparent
        Me.DataField.BorderColor = System.Drawing.Color.Black
        Me.DataField.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.DataField.BorderWidth = 1.0!
        Me.DataField.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.DataField.ForeColor = System.Drawing.Color.Black
        Me.DataField.Name = "DataField"
        Me.DataField.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        '
        'TopMarginBand
        '
        resources.ApplyResources(Me.TopMarginBand, "TopMarginBand")
        Me.TopMarginBand.Name = "TopMarginBand"
        '
        'BottomMarginBand
        '
        resources.ApplyResources(Me.BottomMarginBand, "BottomMarginBand")
        Me.BottomMarginBand.Name = "BottomMarginBand"
        '
        'SlaveStateSubreport
        '
        Me.SlaveStateSubreport.CanShrink = True
        resources.ApplyResources(Me.SlaveStateSubreport, "SlaveStateSubreport")
        Me.SlaveStateSubreport.Name = "SlaveStateSubreport"
        Me.SlaveStateSubreport.ReportSource = New GARNELIA.WIN.Reporting.ProductivenessSlaveSubreport()
        '
        'BindingSource
        '
        Me.BindingSource.DataSource = GetType(GARNELIA.WIN.Reporting.ProductivenessDetailDataRow)
        '
        'ProductivenessDetailTableReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeaderBand, Me.PageFooterBand, Me.TopMarginBand, Me.BottomMarginBand})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.BindingSource})
        Me.DataSource = Me.BindingSource
        resources.ApplyResources(Me, "$this")
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Me.Title, Me.FieldCaption, Me.PageInfo, Me.DataField})
        Me.Version = "18.2"
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeaderBand As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooterBand As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents PrintDateLabel As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents PageNumberLabel As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents Title As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents FieldCaption As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents PageInfo As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents DataField As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents TopMarginBand As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMarginBand As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents CompanyNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents HeaderLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents SlaveNameTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CompanyLogoPicture As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents ReportTitleLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SlaveStateSubreport As DevExpress.XtraReports.UI.XRSubreport
    Friend WithEvents BindingSource As Global.System.Windows.Forms.BindingSource
    Friend WithEvents FooterLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents ReportOptionsNoShiftLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ShiftSelectionLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TimePerSignalDividerLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents TargetTimePerSignalLegendLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetTimePerSignalValueLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealTimePerSignalValueLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealTimePerSignalLegendLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TimePerPiecesPanel As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents NoShiftSupportMessageLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SubBandStates As DevExpress.XtraReports.UI.SubBand
    Friend WithEvents SubBandNoSlaveStates As DevExpress.XtraReports.UI.SubBand
    Friend WithEvents SubBandTimePerSignal As DevExpress.XtraReports.UI.SubBand
    Friend WithEvents SubBandNoShiftSupport As DevExpress.XtraReports.UI.SubBand
    Friend WithEvents NoSlaveStatesLabel As DevExpress.XtraReports.UI.XRLabel
End Class
End Namespace
