Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlCenterOrderReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the DevExpress Report Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlCenterOrderReport))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.RemainingTimeLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.RemainingAmountLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.CurrentAmountLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.FulfillmentLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.NumberLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.DescriptionLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReferenceLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.SlaveNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageHeaderBand = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.FulfillmentUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.RemainingAmountUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.CurrentAmountUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.RemainingTimeTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.RemainingAmountTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.CurrentAmountTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.FulfillmentTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.NumberTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.DescriptionTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReferenceTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.SlaveNameTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.HeaderLine = New DevExpress.XtraReports.UI.XRLine()
        Me.ReportTitleLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.CompanyLogoPicture = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.PageFooterBand = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.FooterLine = New DevExpress.XtraReports.UI.XRLine()
        Me.PageNumberLabel = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.CompanyNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.PrintDateLabel = New DevExpress.XtraReports.UI.XRPageInfo()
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
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.RemainingTimeLabel, Me.RemainingAmountLabel, Me.CurrentAmountLabel, Me.FulfillmentLabel, Me.NumberLabel, Me.DescriptionLabel, Me.ReferenceLabel, Me.SlaveNameLabel})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.Detail.Scripts.OnBeforePrint = "Detail_BeforePrint"
        '
        'RemainingTimeLabel
        '
        Me.RemainingTimeLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "RemainingTimeDisplayString", "{0:n1}")})
        resources.ApplyResources(Me.RemainingTimeLabel, "RemainingTimeLabel")
        Me.RemainingTimeLabel.Name = "RemainingTimeLabel"
        Me.RemainingTimeLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RemainingTimeLabel.StylePriority.UseTextAlignment = False
        '
        'RemainingAmountLabel
        '
        Me.RemainingAmountLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "RemainingAmount")})
        resources.ApplyResources(Me.RemainingAmountLabel, "RemainingAmountLabel")
        Me.RemainingAmountLabel.Name = "RemainingAmountLabel"
        Me.RemainingAmountLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RemainingAmountLabel.StylePriority.UseTextAlignment = False
        '
        'CurrentAmountLabel
        '
        Me.CurrentAmountLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CurrentAmount")})
        resources.ApplyResources(Me.CurrentAmountLabel, "CurrentAmountLabel")
        Me.CurrentAmountLabel.Name = "CurrentAmountLabel"
        Me.CurrentAmountLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.CurrentAmountLabel.StylePriority.UseTextAlignment = False
        '
        'FulfillmentLabel
        '
        Me.FulfillmentLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Fulfillment", "{0:n0}")})
        resources.ApplyResources(Me.FulfillmentLabel, "FulfillmentLabel")
        Me.FulfillmentLabel.Name = "FulfillmentLabel"
        Me.FulfillmentLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.FulfillmentLabel.StylePriority.UseTextAlignment = False
        '
        'NumberLabel
        '
        Me.NumberLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Number")})
        resources.ApplyResources(Me.NumberLabel, "NumberLabel")
        Me.NumberLabel.Name = "NumberLabel"
        Me.NumberLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.NumberLabel.StylePriority.UseTextAlignment = False
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Description")})
        resources.ApplyResources(Me.DescriptionLabel, "DescriptionLabel")
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        '
        'ReferenceLabel
        '
        Me.ReferenceLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Reference")})
        resources.ApplyResources(Me.ReferenceLabel, "ReferenceLabel")
        Me.ReferenceLabel.Name = "ReferenceLabel"
        Me.ReferenceLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ReferenceLabel.StylePriority.UseTextAlignment = False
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
        Me.PageHeaderBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.FulfillmentUnit, Me.RemainingAmountUnit, Me.CurrentAmountUnit, Me.RemainingTimeTitle, Me.RemainingAmountTitle, Me.CurrentAmountTitle, Me.FulfillmentTitle, Me.NumberTitle, Me.DescriptionTitle, Me.ReferenceTitle, Me.SlaveNameTitle, Me.HeaderLine, Me.ReportTitleLabel, Me.CompanyLogoPicture})
        resources.ApplyResources(Me.PageHeaderBand, "PageHeaderBand")
        Me.PageHeaderBand.Name = "PageHeaderBand"
        '
        'FulfillmentUnit
        '
        resources.ApplyResources(Me.FulfillmentUnit, "FulfillmentUnit")
        Me.FulfillmentUnit.Name = "FulfillmentUnit"
        Me.FulfillmentUnit.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.FulfillmentUnit.StylePriority.UseFont = False
        Me.FulfillmentUnit.StylePriority.UseTextAlignment = False
        '
        'RemainingAmountUnit
        '
        resources.ApplyResources(Me.RemainingAmountUnit, "RemainingAmountUnit")
        Me.RemainingAmountUnit.Name = "RemainingAmountUnit"
        Me.RemainingAmountUnit.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RemainingAmountUnit.StylePriority.UseFont = False
        Me.RemainingAmountUnit.StylePriority.UseTextAlignment = False
        '
        'CurrentAmountUnit
        '
        resources.ApplyResources(Me.CurrentAmountUnit, "CurrentAmountUnit")
        Me.CurrentAmountUnit.Name = "CurrentAmountUnit"
        Me.CurrentAmountUnit.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.CurrentAmountUnit.StylePriority.UseFont = False
        Me.CurrentAmountUnit.StylePriority.UseTextAlignment = False
        '
        'RemainingTimeTitle
        '
        resources.ApplyResources(Me.RemainingTimeTitle, "RemainingTimeTitle")
        Me.RemainingTimeTitle.Name = "RemainingTimeTitle"
        Me.RemainingTimeTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RemainingTimeTitle.StylePriority.UseFont = False
        Me.RemainingTimeTitle.StylePriority.UseTextAlignment = False
        '
        'RemainingAmountTitle
        '
        resources.ApplyResources(Me.RemainingAmountTitle, "RemainingAmountTitle")
        Me.RemainingAmountTitle.Name = "RemainingAmountTitle"
        Me.RemainingAmountTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RemainingAmountTitle.StylePriority.UseFont = False
        Me.RemainingAmountTitle.StylePriority.UseTextAlignment = False
        '
        'CurrentAmountTitle
        '
        resources.ApplyResources(Me.CurrentAmountTitle, "CurrentAmountTitle")
        Me.CurrentAmountTitle.Name = "CurrentAmountTitle"
        Me.CurrentAmountTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.CurrentAmountTitle.StylePriority.UseFont = False
        Me.CurrentAmountTitle.StylePriority.UseTextAlignment = False
        '
        'FulfillmentTitle
        '
        resources.ApplyResources(Me.FulfillmentTitle, "FulfillmentTitle")
        Me.FulfillmentTitle.Name = "FulfillmentTitle"
        Me.FulfillmentTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.FulfillmentTitle.StylePriority.UseFont = False
        Me.FulfillmentTitle.StylePriority.UseTextAlignment = False
        '
        'NumberTitle
        '
        resources.ApplyResources(Me.NumberTitle, "NumberTitle")
        Me.NumberTitle.Name = "NumberTitle"
        Me.NumberTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.NumberTitle.StylePriority.UseFont = False
        '
        'DescriptionTitle
        '
        resources.ApplyResources(Me.DescriptionTitle, "DescriptionTitle")
        Me.DescriptionTitle.Name = "DescriptionTitle"
        Me.DescriptionTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.DescriptionTitle.StylePriority.UseFont = False
        '
        'ReferenceTitle
        '
        resources.ApplyResources(Me.ReferenceTitle, "ReferenceTitle")
        Me.ReferenceTitle.Name = "ReferenceTitle"
        Me.ReferenceTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ReferenceTitle.StylePriority.UseFont = False
        '
        'SlaveNameTitle
        '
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
        '
        'CompanyLogoPicture
        '
        resources.ApplyResources(Me.CompanyLogoPicture, "CompanyLogoPicture")
        Me.CompanyLogoPicture.ImageSource = New DevExpress.XtraPrinting.Drawing.ImageSource("img", resources.GetString("CompanyLogoPicture.ImageSource"))
        Me.CompanyLogoPicture.Name = "CompanyLogoPicture"
        Me.CompanyLogoPicture.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.CompanyLogoPicture.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        Me.CompanyLogoPicture.StylePriority.UsePadding = False
        '
        'PageFooterBand
        '
        Me.PageFooterBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.FooterLine, Me.PageNumberLabel, Me.CompanyNameLabel, Me.PrintDateLabel})
        resources.ApplyResources(Me.PageFooterBand, "PageFooterBand")
        Me.PageFooterBand.Name = "PageFooterBand"
        '
        'FooterLine
        '
        resources.ApplyResources(Me.FooterLine, "FooterLine")
        Me.FooterLine.Name = "FooterLine"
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
        Me.BindingSource.DataSource = GetType(ControlCenterOrderDataRow)
        '
        'ControlCenterOrderReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeaderBand, Me.PageFooterBand, Me.TopMarginBand, Me.BottomMarginBand})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.BindingSource})
        Me.DataSource = Me.BindingSource
        resources.ApplyResources(Me, "$this")
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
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
    Friend WithEvents Title As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents FieldCaption As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents PageInfo As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents DataField As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents TopMarginBand As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMarginBand As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents CompanyLogoPicture As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents ReportTitleLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents HeaderLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents CompanyNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageNumberLabel As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents FooterLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RemainingTimeLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RemainingAmountLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CurrentAmountLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents FulfillmentLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents NumberLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents DescriptionLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReferenceLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SlaveNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SlaveNameTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RemainingTimeTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RemainingAmountTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CurrentAmountTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents FulfillmentTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents NumberTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents DescriptionTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReferenceTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RemainingAmountUnit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CurrentAmountUnit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents FulfillmentUnit As DevExpress.XtraReports.UI.XRLabel
End Class
End Namespace
