Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OrderJobCustomReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrderJobCustomReport))
        Me.DetailBand = New DevExpress.XtraReports.UI.DetailBand()
        Me.DetailLabelDummy = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageHeaderBand = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.HeaderUnitDummy = New DevExpress.XtraReports.UI.XRLabel()
        Me.HeaderLabelDummy = New DevExpress.XtraReports.UI.XRLabel()
        Me.HeaderLine = New DevExpress.XtraReports.UI.XRLine()
        Me.CompanyLogoPicture = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.ReportTitleLabel = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(Me.components)
        CType(Me.ObjectDataSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'DetailBand
        '
        resources.ApplyResources(Me.DetailBand, "DetailBand")
        Me.DetailBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.DetailLabelDummy})
        Me.DetailBand.KeepTogether = True
        Me.DetailBand.Name = "DetailBand"
        Me.DetailBand.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.DetailBand.Scripts.OnBeforePrint = "Detail_BeforePrint"
        Me.DetailBand.StylePriority.UseBackColor = False
        '
        'DetailLabelDummy
        '
        resources.ApplyResources(Me.DetailLabelDummy, "DetailLabelDummy")
        Me.DetailLabelDummy.Name = "DetailLabelDummy"
        Me.DetailLabelDummy.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        '
        'PageHeaderBand
        '
        Me.PageHeaderBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.HeaderUnitDummy, Me.HeaderLabelDummy, Me.HeaderLine, Me.CompanyLogoPicture, Me.ReportTitleLabel})
        resources.ApplyResources(Me.PageHeaderBand, "PageHeaderBand")
        Me.PageHeaderBand.Name = "PageHeaderBand"
        '
        'HeaderUnitDummy
        '
        resources.ApplyResources(Me.HeaderUnitDummy, "HeaderUnitDummy")
        Me.HeaderUnitDummy.Name = "HeaderUnitDummy"
        Me.HeaderUnitDummy.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.HeaderUnitDummy.StylePriority.UseFont = False
        Me.HeaderUnitDummy.StylePriority.UseTextAlignment = False
        '
        'HeaderLabelDummy
        '
        resources.ApplyResources(Me.HeaderLabelDummy, "HeaderLabelDummy")
        Me.HeaderLabelDummy.Name = "HeaderLabelDummy"
        Me.HeaderLabelDummy.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.HeaderLabelDummy.StylePriority.UseFont = False
        '
        'HeaderLine
        '
        resources.ApplyResources(Me.HeaderLine, "HeaderLine")
        Me.HeaderLine.LineWidth = 3
        Me.HeaderLine.Name = "HeaderLine"
        '
        'CompanyLogoPicture
        '
        resources.ApplyResources(Me.CompanyLogoPicture, "CompanyLogoPicture")
        Me.CompanyLogoPicture.Image = CType(resources.GetObject("CompanyLogoPicture.Image"), System.Drawing.Image)
        Me.CompanyLogoPicture.Name = "CompanyLogoPicture"
        Me.CompanyLogoPicture.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.CompanyLogoPicture.Scripts.OnAfterPrint = "CompanyLogo_AfterPrint"
        Me.CompanyLogoPicture.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        Me.CompanyLogoPicture.StylePriority.UsePadding = False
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
        'PageFooterBand
        '
        Me.PageFooterBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.FooterLine, Me.PrintDateLabel, Me.PageNumberLabel, Me.CompanyNameLabel})
        resources.ApplyResources(Me.PageFooterBand, "PageFooterBand")
        Me.PageFooterBand.Name = "PageFooterBand"
        '
        'FooterLine
        '
        resources.ApplyResources(Me.FooterLine, "FooterLine")
        Me.FooterLine.LineWidth = 3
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
        'ObjectDataSource1
        '
        Me.ObjectDataSource1.DataSource = GetType(GARNELIA.WIN.Reporting.OrderJobCustomReportDataRow)
        Me.ObjectDataSource1.Name = "ObjectDataSource1"
        '
        'OrderJobCustomReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.DetailBand, Me.PageHeaderBand, Me.PageFooterBand, Me.TopMarginBand, Me.BottomMarginBand})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.ObjectDataSource1})
        Me.DataSource = Me.ObjectDataSource1
        resources.ApplyResources(Me, "$this")
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.ScriptReferencesString = "C:\Source\860\code-sw\WIN.App\bin\Release\WIN.Core.Types.dll" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "C:\" &
    "Source\860\code-sw\WIN.App\bin\Release\WIN.Reporting.Controls.dll"
        Me.StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Me.Title, Me.FieldCaption, Me.PageInfo, Me.DataField})
        Me.Version = "16.2"
        CType(Me.ObjectDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents DetailBand As DevExpress.XtraReports.UI.DetailBand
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
    Friend WithEvents HeaderLabelDummy As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents DetailLabelDummy As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents HeaderUnitDummy As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ObjectDataSource1 As DevExpress.DataAccess.ObjectBinding.ObjectDataSource
End Class
End Namespace
