Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SlaveRuntimeJobsReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Report Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Report Designer
    ' It can be modified using the Report Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SlaveRuntimeJobsReport))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.OrderLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetCounterLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.RealCounterLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.EndDateLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.StartDateLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.SlaveNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.OrderTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetCounterTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.EndDateTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.StartDateTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.SlaveNameTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReportOptionsLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.HeaderLine = New DevExpress.XtraReports.UI.XRLine()
        Me.PageFooterBand = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.ClipWarningLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.FooterLine = New DevExpress.XtraReports.UI.XRLine()
        Me.PrintDateLabel = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.PageNumberLabel = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.CompanyNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReportTitleLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.CompanyLogoPicture = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.Title = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.FieldCaption = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.PageInfo = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.DataField = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.TopMarginBand = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMarginBand = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.ViewNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.TargetCounterUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.RealCounterUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel6, Me.XrLabel2, Me.OrderLabel, Me.TargetCounterLabel, Me.RealCounterLabel, Me.EndDateLabel, Me.StartDateLabel, Me.SlaveNameLabel})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.MultiColumn.Layout = DevExpress.XtraPrinting.ColumnLayout.AcrossThenDown
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.Detail.Scripts.OnBeforePrint = "Detail_BeforePrint"
        '
        'OrderLabel
        '
        Me.OrderLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Order.Reference")})
        resources.ApplyResources(Me.OrderLabel, "OrderLabel")
        Me.OrderLabel.Name = "OrderLabel"
        Me.OrderLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.OrderLabel.StylePriority.UseTextAlignment = False
        '
        'TargetCounterLabel
        '
        Me.TargetCounterLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "TargetCounterValue", "{0:n0}")})
        resources.ApplyResources(Me.TargetCounterLabel, "TargetCounterLabel")
        Me.TargetCounterLabel.Name = "TargetCounterLabel"
        Me.TargetCounterLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetCounterLabel.StylePriority.UseTextAlignment = False
        '
        'RealCounterLabel
        '
        Me.RealCounterLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "RealCounterValue", "{0:n0}")})
        resources.ApplyResources(Me.RealCounterLabel, "RealCounterLabel")
        Me.RealCounterLabel.Name = "RealCounterLabel"
        Me.RealCounterLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealCounterLabel.StylePriority.UseTextAlignment = False
        '
        'EndDateLabel
        '
        Me.EndDateLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "EndDate")})
        resources.ApplyResources(Me.EndDateLabel, "EndDateLabel")
        Me.EndDateLabel.Name = "EndDateLabel"
        Me.EndDateLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.EndDateLabel.StylePriority.UseTextAlignment = False
        '
        'StartDateLabel
        '
        Me.StartDateLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "StartDate")})
        resources.ApplyResources(Me.StartDateLabel, "StartDateLabel")
        Me.StartDateLabel.Name = "StartDateLabel"
        Me.StartDateLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.StartDateLabel.StylePriority.UseTextAlignment = False
        '
        'SlaveNameLabel
        '
        resources.ApplyResources(Me.SlaveNameLabel, "SlaveNameLabel")
        Me.SlaveNameLabel.Name = "SlaveNameLabel"
        Me.SlaveNameLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveNameLabel.StylePriority.UseFont = False
        Me.SlaveNameLabel.StylePriority.UseTextAlignment = False
        '
        'OrderTitle
        '
        Me.OrderTitle.CanGrow = False
        resources.ApplyResources(Me.OrderTitle, "OrderTitle")
        Me.OrderTitle.Name = "OrderTitle"
        Me.OrderTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.OrderTitle.StylePriority.UseFont = False
        '
        'TargetCounterTitle
        '
        Me.TargetCounterTitle.CanGrow = False
        resources.ApplyResources(Me.TargetCounterTitle, "TargetCounterTitle")
        Me.TargetCounterTitle.Name = "TargetCounterTitle"
        Me.TargetCounterTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetCounterTitle.StylePriority.UseFont = False
        Me.TargetCounterTitle.StylePriority.UseTextAlignment = False
        '
        'EndDateTitle
        '
        Me.EndDateTitle.CanGrow = False
        resources.ApplyResources(Me.EndDateTitle, "EndDateTitle")
        Me.EndDateTitle.Name = "EndDateTitle"
        Me.EndDateTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.EndDateTitle.StylePriority.UseFont = False
        '
        'StartDateTitle
        '
        Me.StartDateTitle.CanGrow = False
        resources.ApplyResources(Me.StartDateTitle, "StartDateTitle")
        Me.StartDateTitle.Name = "StartDateTitle"
        Me.StartDateTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.StartDateTitle.StylePriority.UseFont = False
        '
        'SlaveNameTitle
        '
        Me.SlaveNameTitle.CanGrow = False
        resources.ApplyResources(Me.SlaveNameTitle, "SlaveNameTitle")
        Me.SlaveNameTitle.Name = "SlaveNameTitle"
        Me.SlaveNameTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveNameTitle.StylePriority.UseFont = False
        '
        'ReportOptionsLabel
        '
        resources.ApplyResources(Me.ReportOptionsLabel, "ReportOptionsLabel")
        Me.ReportOptionsLabel.Name = "ReportOptionsLabel"
        Me.ReportOptionsLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ReportOptionsLabel.StylePriority.UseFont = False
        Me.ReportOptionsLabel.StylePriority.UseTextAlignment = False
        '
        'HeaderLine
        '
        resources.ApplyResources(Me.HeaderLine, "HeaderLine")
        Me.HeaderLine.Name = "HeaderLine"
        '
        'PageFooterBand
        '
        Me.PageFooterBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.ClipWarningLabel, Me.FooterLine, Me.PrintDateLabel, Me.PageNumberLabel, Me.CompanyNameLabel})
        resources.ApplyResources(Me.PageFooterBand, "PageFooterBand")
        Me.PageFooterBand.Name = "PageFooterBand"
        '
        'ClipWarningLabel
        '
        resources.ApplyResources(Me.ClipWarningLabel, "ClipWarningLabel")
        Me.ClipWarningLabel.Name = "ClipWarningLabel"
        Me.ClipWarningLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ClipWarningLabel.StylePriority.UseFont = False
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
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel5, Me.XrLabel4, Me.XrLabel3, Me.XrLabel1, Me.ViewNameLabel, Me.TargetCounterUnit, Me.RealCounterUnit, Me.ReportTitleLabel, Me.TargetCounterTitle, Me.EndDateTitle, Me.StartDateTitle, Me.SlaveNameTitle, Me.HeaderLine, Me.ReportOptionsLabel, Me.CompanyLogoPicture, Me.OrderTitle})
        resources.ApplyResources(Me.PageHeader, "PageHeader")
        Me.PageHeader.Name = "PageHeader"
        '
        'XrLabel1
        '
        Me.XrLabel1.CanGrow = False
        resources.ApplyResources(Me.XrLabel1, "XrLabel1")
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        Me.XrLabel1.WordWrap = False
        '
        'ViewNameLabel
        '
        resources.ApplyResources(Me.ViewNameLabel, "ViewNameLabel")
        Me.ViewNameLabel.Name = "ViewNameLabel"
        Me.ViewNameLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ViewNameLabel.StylePriority.UseFont = False
        Me.ViewNameLabel.StylePriority.UseTextAlignment = False
        '
        'TargetCounterUnit
        '
        resources.ApplyResources(Me.TargetCounterUnit, "TargetCounterUnit")
        Me.TargetCounterUnit.Name = "TargetCounterUnit"
        Me.TargetCounterUnit.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TargetCounterUnit.StylePriority.UseFont = False
        Me.TargetCounterUnit.StylePriority.UseTextAlignment = False
        '
        'RealCounterUnit
        '
        resources.ApplyResources(Me.RealCounterUnit, "RealCounterUnit")
        Me.RealCounterUnit.Name = "RealCounterUnit"
        Me.RealCounterUnit.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.RealCounterUnit.StylePriority.UseFont = False
        Me.RealCounterUnit.StylePriority.UseTextAlignment = False
        '
        'XrLabel3
        '
        Me.XrLabel3.CanGrow = False
        resources.ApplyResources(Me.XrLabel3, "XrLabel3")
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel3.StylePriority.UseFont = False
        Me.XrLabel3.StylePriority.UseTextAlignment = False
        '
        'XrLabel4
        '
        Me.XrLabel4.CanGrow = False
        resources.ApplyResources(Me.XrLabel4, "XrLabel4")
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseTextAlignment = False
        '
        'XrLabel5
        '
        Me.XrLabel5.CanGrow = False
        resources.ApplyResources(Me.XrLabel5, "XrLabel5")
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.StylePriority.UseTextAlignment = False
        '
        'XrLabel2
        '
        Me.XrLabel2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "OrderRealCounterValue", "{0:n0}")})
        resources.ApplyResources(Me.XrLabel2, "XrLabel2")
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        '
        'XrLabel6
        '
        Me.XrLabel6.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "OrderTargetCounterValue", "{0:n0}")})
        resources.ApplyResources(Me.XrLabel6, "XrLabel6")
        Me.XrLabel6.Name = "XrLabel6"
        Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel6.StylePriority.UseTextAlignment = False
        '
        'BindingSource
        '
        Me.BindingSource.DataSource = GetType(SlaveRuntimeJobsDataRow)
        '
        'SlaveRuntimeJobsReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageFooterBand, Me.TopMarginBand, Me.BottomMarginBand, Me.PageHeader})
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
    Friend WithEvents SlaveNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CompanyLogoPicture As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents ReportTitleLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents FooterLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents ReportOptionsLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SlaveNameTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents EndDateTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents StartDateTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents EndDateLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents StartDateLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents OrderTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetCounterTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents OrderLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TargetCounterLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealCounterLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents TargetCounterUnit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents RealCounterUnit As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ClipWarningLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ViewNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
End Class
End Namespace
