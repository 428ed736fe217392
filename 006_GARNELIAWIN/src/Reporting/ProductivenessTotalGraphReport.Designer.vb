Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductivenessTotalGraphReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductivenessTotalGraphReport))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.TotalProductivityDividerLine = New DevExpress.XtraReports.UI.XRLine()
        Me.SlaveNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.SubBandSlaveData = New DevExpress.XtraReports.UI.SubBand()
        Me.ProductiveChart = New DevExpress.XtraReports.UI.XRChart()
        Me.UndefinedStateImage = New GARNELIA.WIN.Reporting.Controls.XRProductivityStateImage()
        Me.TotalUndefinedLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.UnproductiveStateImage = New GARNELIA.WIN.Reporting.Controls.XRProductivityStateImage()
        Me.TotalUnproductiveLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.ProductiveStateImage = New GARNELIA.WIN.Reporting.Controls.XRProductivityStateImage()
        Me.TotalProductiveLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.SubBandSlaveNoShiftSupportAnnotation = New DevExpress.XtraReports.UI.SubBand()
        Me.SlaveAnnotationNoShiftSupportLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.SubBandSlaveNoProductivityConfiguredAnnotation = New DevExpress.XtraReports.UI.SubBand()
        Me.SlaveAnnotationNoProductivityStatesLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.SubBandPlaceholder = New DevExpress.XtraReports.UI.SubBand()
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.ProductiveChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.TotalProductivityDividerLine, Me.SlaveNameLabel})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.MultiColumn.Layout = DevExpress.XtraPrinting.ColumnLayout.AcrossThenDown
        Me.Detail.MultiColumn.Mode = DevExpress.XtraReports.UI.MultiColumnMode.UseColumnCount
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.Detail.Scripts.OnBeforePrint = "Detail_BeforePrint"
        Me.Detail.SubBands.AddRange(New DevExpress.XtraReports.UI.SubBand() {Me.SubBandSlaveData, Me.SubBandSlaveNoShiftSupportAnnotation, Me.SubBandSlaveNoProductivityConfiguredAnnotation, Me.SubBandPlaceholder})
        '
        'TotalProductivityDividerLine
        '
        resources.ApplyResources(Me.TotalProductivityDividerLine, "TotalProductivityDividerLine")
        Me.TotalProductivityDividerLine.LineStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TotalProductivityDividerLine.Name = "TotalProductivityDividerLine"
        '
        'SlaveNameLabel
        '
        resources.ApplyResources(Me.SlaveNameLabel, "SlaveNameLabel")
        Me.SlaveNameLabel.Name = "SlaveNameLabel"
        Me.SlaveNameLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveNameLabel.StylePriority.UseFont = False
        Me.SlaveNameLabel.StylePriority.UseTextAlignment = False
        '
        'SubBandSlaveData
        '
        Me.SubBandSlaveData.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.ProductiveChart, Me.UndefinedStateImage, Me.TotalUndefinedLabel, Me.UnproductiveStateImage, Me.TotalUnproductiveLabel, Me.ProductiveStateImage, Me.TotalProductiveLabel, Me.XrLabel2, Me.XrLabel1, Me.XrLabel5})
        resources.ApplyResources(Me.SubBandSlaveData, "SubBandSlaveData")
        Me.SubBandSlaveData.Name = "SubBandSlaveData"
        '
        'ProductiveChart
        '
        resources.ApplyResources(Me.ProductiveChart, "ProductiveChart")
        Me.ProductiveChart.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.ProductiveChart.Legend.Name = "Default Legend"
        Me.ProductiveChart.Name = "ProductiveChart"
        Me.ProductiveChart.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.ProductiveChart.SeriesTemplate.ColorDataMember = "ProductivityChartItems.Color.Name"
        '
        'UndefinedStateImage
        '
        resources.ApplyResources(Me.UndefinedStateImage, "UndefinedStateImage")
        Me.UndefinedStateImage.Name = "UndefinedStateImage"
        Me.UndefinedStateImage.State = GARNELIA.WIN.ProductiveState.Undefined
        '
        'TotalUndefinedLabel
        '
        resources.ApplyResources(Me.TotalUndefinedLabel, "TotalUndefinedLabel")
        Me.TotalUndefinedLabel.Name = "TotalUndefinedLabel"
        Me.TotalUndefinedLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TotalUndefinedLabel.StylePriority.UseFont = False
        Me.TotalUndefinedLabel.StylePriority.UseTextAlignment = False
        '
        'UnproductiveStateImage
        '
        resources.ApplyResources(Me.UnproductiveStateImage, "UnproductiveStateImage")
        Me.UnproductiveStateImage.Name = "UnproductiveStateImage"
        Me.UnproductiveStateImage.State = GARNELIA.WIN.ProductiveState.Unproductive
        '
        'TotalUnproductiveLabel
        '
        resources.ApplyResources(Me.TotalUnproductiveLabel, "TotalUnproductiveLabel")
        Me.TotalUnproductiveLabel.Name = "TotalUnproductiveLabel"
        Me.TotalUnproductiveLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TotalUnproductiveLabel.StylePriority.UseFont = False
        Me.TotalUnproductiveLabel.StylePriority.UseTextAlignment = False
        '
        'ProductiveStateImage
        '
        resources.ApplyResources(Me.ProductiveStateImage, "ProductiveStateImage")
        Me.ProductiveStateImage.Name = "ProductiveStateImage"
        Me.ProductiveStateImage.State = GARNELIA.WIN.ProductiveState.Productive
        '
        'TotalProductiveLabel
        '
        resources.ApplyResources(Me.TotalProductiveLabel, "TotalProductiveLabel")
        Me.TotalProductiveLabel.Name = "TotalProductiveLabel"
        Me.TotalProductiveLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TotalProductiveLabel.StylePriority.UseFont = False
        Me.TotalProductiveLabel.StylePriority.UseTextAlignment = False
        '
        'XrLabel2
        '
        resources.ApplyResources(Me.XrLabel2, "XrLabel2")
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        '
        'XrLabel1
        '
        resources.ApplyResources(Me.XrLabel1, "XrLabel1")
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        '
        'XrLabel5
        '
        resources.ApplyResources(Me.XrLabel5, "XrLabel5")
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel5.StylePriority.UseTextAlignment = False
        '
        'SubBandSlaveNoShiftSupportAnnotation
        '
        Me.SubBandSlaveNoShiftSupportAnnotation.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.SlaveAnnotationNoShiftSupportLabel})
        resources.ApplyResources(Me.SubBandSlaveNoShiftSupportAnnotation, "SubBandSlaveNoShiftSupportAnnotation")
        Me.SubBandSlaveNoShiftSupportAnnotation.Name = "SubBandSlaveNoShiftSupportAnnotation"
        '
        'SlaveAnnotationNoShiftSupportLabel
        '
        Me.SlaveAnnotationNoShiftSupportLabel.CanGrow = False
        Me.SlaveAnnotationNoShiftSupportLabel.CanShrink = True
        resources.ApplyResources(Me.SlaveAnnotationNoShiftSupportLabel, "SlaveAnnotationNoShiftSupportLabel")
        Me.SlaveAnnotationNoShiftSupportLabel.Multiline = True
        Me.SlaveAnnotationNoShiftSupportLabel.Name = "SlaveAnnotationNoShiftSupportLabel"
        Me.SlaveAnnotationNoShiftSupportLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveAnnotationNoShiftSupportLabel.StylePriority.UseFont = False
        Me.SlaveAnnotationNoShiftSupportLabel.StylePriority.UseTextAlignment = False
        '
        'SubBandSlaveNoProductivityConfiguredAnnotation
        '
        Me.SubBandSlaveNoProductivityConfiguredAnnotation.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.SlaveAnnotationNoProductivityStatesLabel})
        resources.ApplyResources(Me.SubBandSlaveNoProductivityConfiguredAnnotation, "SubBandSlaveNoProductivityConfiguredAnnotation")
        Me.SubBandSlaveNoProductivityConfiguredAnnotation.Name = "SubBandSlaveNoProductivityConfiguredAnnotation"
        '
        'SlaveAnnotationNoProductivityStatesLabel
        '
        Me.SlaveAnnotationNoProductivityStatesLabel.CanGrow = False
        Me.SlaveAnnotationNoProductivityStatesLabel.CanShrink = True
        resources.ApplyResources(Me.SlaveAnnotationNoProductivityStatesLabel, "SlaveAnnotationNoProductivityStatesLabel")
        Me.SlaveAnnotationNoProductivityStatesLabel.Multiline = True
        Me.SlaveAnnotationNoProductivityStatesLabel.Name = "SlaveAnnotationNoProductivityStatesLabel"
        Me.SlaveAnnotationNoProductivityStatesLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveAnnotationNoProductivityStatesLabel.StylePriority.UseFont = False
        Me.SlaveAnnotationNoProductivityStatesLabel.StylePriority.UseTextAlignment = False
        '
        'SubBandPlaceholder
        '
        Me.SubBandPlaceholder.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel3})
        resources.ApplyResources(Me.SubBandPlaceholder, "SubBandPlaceholder")
        Me.SubBandPlaceholder.Name = "SubBandPlaceholder"
        '
        'XrLabel3
        '
        resources.ApplyResources(Me.XrLabel3, "XrLabel3")
        Me.XrLabel3.Multiline = True
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel3.StylePriority.UseFont = False
        Me.XrLabel3.StylePriority.UseTextAlignment = False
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
        'BindingSource
        '
        Me.BindingSource.DataSource = GetType(GARNELIA.WIN.Reporting.ProductivenessDetailDataRow)
        '
        'ProductivenessTotalGraphReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeaderBand, Me.PageFooterBand, Me.TopMarginBand, Me.BottomMarginBand})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.BindingSource})
        Me.DataSource = Me.BindingSource
        resources.ApplyResources(Me, "$this")
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Me.Title, Me.FieldCaption, Me.PageInfo, Me.DataField})
        Me.Version = "18.2"
        CType(Me.ProductiveChart, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents SlaveNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CompanyLogoPicture As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents ReportTitleLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FooterLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents TotalUnproductiveLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TotalProductiveLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents HeaderLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents ProductiveChart As DevExpress.XtraReports.UI.XRChart
    Friend WithEvents ReportOptionsNoShiftLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ProductiveStateImage As GARNELIA.WIN.Reporting.Controls.XRProductivityStateImage
    Friend WithEvents UnproductiveStateImage As GARNELIA.WIN.Reporting.Controls.XRProductivityStateImage
    Friend WithEvents ShiftSelectionLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents UndefinedStateImage As GARNELIA.WIN.Reporting.Controls.XRProductivityStateImage
    Friend WithEvents TotalUndefinedLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TotalProductivityDividerLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents SubBandSlaveData As DevExpress.XtraReports.UI.SubBand
    Friend WithEvents SubBandSlaveNoShiftSupportAnnotation As DevExpress.XtraReports.UI.SubBand
    Friend WithEvents SlaveAnnotationNoShiftSupportLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SlaveAnnotationNoProductivityStatesLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SubBandSlaveNoProductivityConfiguredAnnotation As DevExpress.XtraReports.UI.SubBand
    Friend WithEvents SubBandPlaceholder As DevExpress.XtraReports.UI.SubBand
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
End Class
End Namespace
