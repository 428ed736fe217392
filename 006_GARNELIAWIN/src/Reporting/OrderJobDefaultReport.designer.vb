Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OrderJobDefaultReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Microsoft Report Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Microsoft Report Designer
    'It can be modified using the Microsoft Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrderJobDefaultReport))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.RealLeadTimeLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetLeadTimeLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetTimePerSignalLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.RealTimePerSignalLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.RealAmountLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetAmountLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReferenceLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.DescriptionLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.SlaveNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageHeaderBand = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.RealTimePerSignalUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetTimePerSignalUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.RealAmountUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetAmountUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.LeadTimeTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.RealLeadTimeTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetLeadTimeTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetTimePerSignalTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.RealTimePerSignalTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.TimePerSignalTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.AmountTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.RealAmountTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetAmountTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.DescriptionTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReferenceTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.SlaveNameTitle = New DevExpress.XtraReports.UI.XRLabel()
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
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.RealLeadTimeLabel, Me.TargetLeadTimeLabel, Me.TargetTimePerSignalLabel, Me.RealTimePerSignalLabel, Me.RealAmountLabel, Me.TargetAmountLabel, Me.ReferenceLabel, Me.DescriptionLabel, Me.SlaveNameLabel})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.Detail.Scripts.OnBeforePrint = "Detail_BeforePrint"
        '
        'RealLeadTimeLabel
        '
        Me.RealLeadTimeLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "RealTotalProductionTimeString", "{0:n1}")})
        resources.ApplyResources(Me.RealLeadTimeLabel, "RealLeadTimeLabel")
        Me.RealLeadTimeLabel.Name = "RealLeadTimeLabel"
        Me.RealLeadTimeLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealLeadTimeLabel.StylePriority.UseTextAlignment = False
        '
        'TargetLeadTimeLabel
        '
        Me.TargetLeadTimeLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "TargetProductionTimeString", "{0:n1}")})
        resources.ApplyResources(Me.TargetLeadTimeLabel, "TargetLeadTimeLabel")
        Me.TargetLeadTimeLabel.Name = "TargetLeadTimeLabel"
        Me.TargetLeadTimeLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetLeadTimeLabel.StylePriority.UseTextAlignment = False
        '
        'TargetTimePerSignalLabel
        '
        Me.TargetTimePerSignalLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "TargetTimePerSignal", "{0:n1}")})
        resources.ApplyResources(Me.TargetTimePerSignalLabel, "TargetTimePerSignalLabel")
        Me.TargetTimePerSignalLabel.Name = "TargetTimePerSignalLabel"
        Me.TargetTimePerSignalLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetTimePerSignalLabel.StylePriority.UseTextAlignment = False
        '
        'RealTimePerSignalLabel
        '
        Me.RealTimePerSignalLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "RealCurrentTimePerSignal", "{0:n1}")})
        resources.ApplyResources(Me.RealTimePerSignalLabel, "RealTimePerSignalLabel")
        Me.RealTimePerSignalLabel.Name = "RealTimePerSignalLabel"
        Me.RealTimePerSignalLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealTimePerSignalLabel.StylePriority.UseTextAlignment = False
        '
        'RealAmountLabel
        '
        Me.RealAmountLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "RealCurrentAmountNullable")})
        resources.ApplyResources(Me.RealAmountLabel, "RealAmountLabel")
        Me.RealAmountLabel.Name = "RealAmountLabel"
        Me.RealAmountLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealAmountLabel.StylePriority.UseTextAlignment = False
        '
        'TargetAmountLabel
        '
        Me.TargetAmountLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "TargetCurrentAmountNullable")})
        resources.ApplyResources(Me.TargetAmountLabel, "TargetAmountLabel")
        Me.TargetAmountLabel.Name = "TargetAmountLabel"
        Me.TargetAmountLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetAmountLabel.StylePriority.UseTextAlignment = False
        '
        'ReferenceLabel
        '
        Me.ReferenceLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Reference")})
        resources.ApplyResources(Me.ReferenceLabel, "ReferenceLabel")
        Me.ReferenceLabel.Name = "ReferenceLabel"
        Me.ReferenceLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Description")})
        resources.ApplyResources(Me.DescriptionLabel, "DescriptionLabel")
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        '
        'SlaveNameLabel
        '
        Me.SlaveNameLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "SlaveName")})
        resources.ApplyResources(Me.SlaveNameLabel, "SlaveNameLabel")
        Me.SlaveNameLabel.Name = "SlaveNameLabel"
        Me.SlaveNameLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        '
        'PageHeaderBand
        '
        Me.PageHeaderBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.RealTimePerSignalUnit, Me.TargetTimePerSignalUnit, Me.RealAmountUnit, Me.TargetAmountUnit, Me.LeadTimeTitle, Me.RealLeadTimeTitle, Me.TargetLeadTimeTitle, Me.TargetTimePerSignalTitle, Me.RealTimePerSignalTitle, Me.TimePerSignalTitle, Me.AmountTitle, Me.RealAmountTitle, Me.TargetAmountTitle, Me.DescriptionTitle, Me.ReferenceTitle, Me.SlaveNameTitle, Me.HeaderLine, Me.ReportTitleLabel, Me.CompanyLogoPicture})
        resources.ApplyResources(Me.PageHeaderBand, "PageHeaderBand")
        Me.PageHeaderBand.Name = "PageHeaderBand"
        '
        'RealTimePerSignalUnit
        '
        resources.ApplyResources(Me.RealTimePerSignalUnit, "RealTimePerSignalUnit")
        Me.RealTimePerSignalUnit.Name = "RealTimePerSignalUnit"
        Me.RealTimePerSignalUnit.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealTimePerSignalUnit.StylePriority.UseFont = False
        Me.RealTimePerSignalUnit.StylePriority.UseTextAlignment = False
        '
        'TargetTimePerSignalUnit
        '
        resources.ApplyResources(Me.TargetTimePerSignalUnit, "TargetTimePerSignalUnit")
        Me.TargetTimePerSignalUnit.Name = "TargetTimePerSignalUnit"
        Me.TargetTimePerSignalUnit.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetTimePerSignalUnit.StylePriority.UseFont = False
        Me.TargetTimePerSignalUnit.StylePriority.UseTextAlignment = False
        '
        'RealAmountUnit
        '
        resources.ApplyResources(Me.RealAmountUnit, "RealAmountUnit")
        Me.RealAmountUnit.Name = "RealAmountUnit"
        Me.RealAmountUnit.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealAmountUnit.StylePriority.UseFont = False
        Me.RealAmountUnit.StylePriority.UseTextAlignment = False
        '
        'TargetAmountUnit
        '
        resources.ApplyResources(Me.TargetAmountUnit, "TargetAmountUnit")
        Me.TargetAmountUnit.Name = "TargetAmountUnit"
        Me.TargetAmountUnit.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetAmountUnit.StylePriority.UseFont = False
        Me.TargetAmountUnit.StylePriority.UseTextAlignment = False
        '
        'LeadTimeTitle
        '
        Me.LeadTimeTitle.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.LeadTimeTitle.CanGrow = False
        resources.ApplyResources(Me.LeadTimeTitle, "LeadTimeTitle")
        Me.LeadTimeTitle.Name = "LeadTimeTitle"
        Me.LeadTimeTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.LeadTimeTitle.StylePriority.UseBorders = False
        Me.LeadTimeTitle.StylePriority.UseFont = False
        Me.LeadTimeTitle.StylePriority.UseTextAlignment = False
        Me.LeadTimeTitle.WordWrap = False
        '
        'RealLeadTimeTitle
        '
        Me.RealLeadTimeTitle.CanGrow = False
        resources.ApplyResources(Me.RealLeadTimeTitle, "RealLeadTimeTitle")
        Me.RealLeadTimeTitle.Name = "RealLeadTimeTitle"
        Me.RealLeadTimeTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealLeadTimeTitle.StylePriority.UseFont = False
        Me.RealLeadTimeTitle.StylePriority.UseTextAlignment = False
        '
        'TargetLeadTimeTitle
        '
        Me.TargetLeadTimeTitle.CanGrow = False
        resources.ApplyResources(Me.TargetLeadTimeTitle, "TargetLeadTimeTitle")
        Me.TargetLeadTimeTitle.Name = "TargetLeadTimeTitle"
        Me.TargetLeadTimeTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetLeadTimeTitle.StylePriority.UseFont = False
        Me.TargetLeadTimeTitle.StylePriority.UseTextAlignment = False
        '
        'TargetTimePerSignalTitle
        '
        Me.TargetTimePerSignalTitle.CanGrow = False
        resources.ApplyResources(Me.TargetTimePerSignalTitle, "TargetTimePerSignalTitle")
        Me.TargetTimePerSignalTitle.Name = "TargetTimePerSignalTitle"
        Me.TargetTimePerSignalTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetTimePerSignalTitle.StylePriority.UseFont = False
        Me.TargetTimePerSignalTitle.StylePriority.UseTextAlignment = False
        '
        'RealTimePerSignalTitle
        '
        Me.RealTimePerSignalTitle.CanGrow = False
        resources.ApplyResources(Me.RealTimePerSignalTitle, "RealTimePerSignalTitle")
        Me.RealTimePerSignalTitle.Name = "RealTimePerSignalTitle"
        Me.RealTimePerSignalTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealTimePerSignalTitle.StylePriority.UseFont = False
        Me.RealTimePerSignalTitle.StylePriority.UseTextAlignment = False
        '
        'TimePerSignalTitle
        '
        Me.TimePerSignalTitle.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.TimePerSignalTitle.CanGrow = False
        resources.ApplyResources(Me.TimePerSignalTitle, "TimePerSignalTitle")
        Me.TimePerSignalTitle.Name = "TimePerSignalTitle"
        Me.TimePerSignalTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TimePerSignalTitle.StylePriority.UseBorders = False
        Me.TimePerSignalTitle.StylePriority.UseFont = False
        Me.TimePerSignalTitle.StylePriority.UseTextAlignment = False
        '
        'AmountTitle
        '
        Me.AmountTitle.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.AmountTitle.CanGrow = False
        resources.ApplyResources(Me.AmountTitle, "AmountTitle")
        Me.AmountTitle.Name = "AmountTitle"
        Me.AmountTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.AmountTitle.StylePriority.UseBorders = False
        Me.AmountTitle.StylePriority.UseFont = False
        Me.AmountTitle.StylePriority.UseTextAlignment = False
        '
        'RealAmountTitle
        '
        Me.RealAmountTitle.CanGrow = False
        resources.ApplyResources(Me.RealAmountTitle, "RealAmountTitle")
        Me.RealAmountTitle.Name = "RealAmountTitle"
        Me.RealAmountTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealAmountTitle.StylePriority.UseFont = False
        Me.RealAmountTitle.StylePriority.UseTextAlignment = False
        '
        'TargetAmountTitle
        '
        Me.TargetAmountTitle.CanGrow = False
        resources.ApplyResources(Me.TargetAmountTitle, "TargetAmountTitle")
        Me.TargetAmountTitle.Name = "TargetAmountTitle"
        Me.TargetAmountTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetAmountTitle.StylePriority.UseFont = False
        Me.TargetAmountTitle.StylePriority.UseTextAlignment = False
        '
        'DescriptionTitle
        '
        Me.DescriptionTitle.CanGrow = False
        resources.ApplyResources(Me.DescriptionTitle, "DescriptionTitle")
        Me.DescriptionTitle.Name = "DescriptionTitle"
        Me.DescriptionTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.DescriptionTitle.StylePriority.UseFont = False
        '
        'ReferenceTitle
        '
        Me.ReferenceTitle.CanGrow = False
        resources.ApplyResources(Me.ReferenceTitle, "ReferenceTitle")
        Me.ReferenceTitle.Name = "ReferenceTitle"
        Me.ReferenceTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ReferenceTitle.StylePriority.UseFont = False
        '
        'SlaveNameTitle
        '
        Me.SlaveNameTitle.CanGrow = False
        resources.ApplyResources(Me.SlaveNameTitle, "SlaveNameTitle")
        Me.SlaveNameTitle.Name = "SlaveNameTitle"
        Me.SlaveNameTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveNameTitle.StylePriority.UseFont = False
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
        Me.Title.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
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
        Me.BindingSource.DataSource = GetType(OrderJobDefaultReportDataRow)
        '
        'OrderJobDefaultReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeaderBand, Me.PageFooterBand, Me.TopMarginBand, Me.BottomMarginBand})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.BindingSource})
        Me.DataSource = Me.BindingSource
        resources.ApplyResources(Me, "$this")
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.ScriptReferencesString = "C:\Source\860\code-sw\WIN.App\bin\Release\WIN.Core.Types.dll" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "C:\Source\860\code-sw\WIN.App\bin\Release\WIN.R" &
    "eporting.Controls.dll"
        Me.ScriptsSource = resources.GetString("$this.ScriptsSource")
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
    Friend WithEvents CompanyLogoPicture As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents ReportTitleLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents HeaderLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents FooterLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents RealAmountTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetAmountTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents DescriptionTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReferenceTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SlaveNameTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents LeadTimeTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealLeadTimeTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetLeadTimeTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetTimePerSignalTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealTimePerSignalTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TimePerSignalTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents AmountTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SlaveNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReferenceLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents DescriptionLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealTimePerSignalLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealAmountLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetAmountLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetTimePerSignalLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealLeadTimeLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetLeadTimeLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealTimePerSignalUnit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetTimePerSignalUnit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealAmountUnit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetAmountUnit As DevExpress.XtraReports.UI.XRLabel
End Class
End Namespace
