Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlCenterStatesReport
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

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlCenterStatesReport))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.Tier4StateImage = New GARNELIA.WIN.Reporting.Controls.XRTierStateImage()
        Me.Tier3StateImage = New GARNELIA.WIN.Reporting.Controls.XRTierStateImage()
        Me.Tier2StateImage = New GARNELIA.WIN.Reporting.Controls.XRTierStateImage()
        Me.Tier1StateImage = New GARNELIA.WIN.Reporting.Controls.XRTierStateImage()
        Me.Tier4StateLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.Tier3StateLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.Tier2StateLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.Tier1StateLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.SlaveNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.Tier4StateTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.Tier3StateTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.Tier2StateTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.Tier1StateTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.SlaveNameTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.HeaderLine = New DevExpress.XtraReports.UI.XRLine()
        Me.PageFooterBand = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.FooterLine = New DevExpress.XtraReports.UI.XRLine()
        Me.PrintDatePageInfo = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.PageNumberLabel = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.CompanyNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.CompanyLogoPicture = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.ReportTitleLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.Title = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.FieldCaption = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.PageInfo = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.DataField = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.TopMarginBand1 = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMarginBand1 = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.Tier4StateImage, Me.Tier3StateImage, Me.Tier2StateImage, Me.Tier1StateImage, Me.Tier4StateLabel, Me.Tier3StateLabel, Me.Tier2StateLabel, Me.Tier1StateLabel, Me.SlaveNameLabel})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.Detail.Scripts.OnBeforePrint = "Detail_BeforePrint"
        '
        'Tier4StateImage
        '
        Me.Tier4StateImage.Color = System.Drawing.Color.Red
        resources.ApplyResources(Me.Tier4StateImage, "Tier4StateImage")
        Me.Tier4StateImage.Name = "Tier4StateImage"
        Me.Tier4StateImage.State = GARNELIA.WIN.DTO.SlaveTierState.No24V
        '
        'Tier3StateImage
        '
        Me.Tier3StateImage.Color = System.Drawing.Color.Red
        resources.ApplyResources(Me.Tier3StateImage, "Tier3StateImage")
        Me.Tier3StateImage.Name = "Tier3StateImage"
        Me.Tier3StateImage.State = GARNELIA.WIN.DTO.SlaveTierState.No24V
        '
        'Tier2StateImage
        '
        Me.Tier2StateImage.Color = System.Drawing.Color.Red
        resources.ApplyResources(Me.Tier2StateImage, "Tier2StateImage")
        Me.Tier2StateImage.Name = "Tier2StateImage"
        Me.Tier2StateImage.State = GARNELIA.WIN.DTO.SlaveTierState.No24V
        '
        'Tier1StateImage
        '
        Me.Tier1StateImage.Color = System.Drawing.Color.Red
        resources.ApplyResources(Me.Tier1StateImage, "Tier1StateImage")
        Me.Tier1StateImage.Name = "Tier1StateImage"
        Me.Tier1StateImage.State = GARNELIA.WIN.DTO.SlaveTierState.No24V
        '
        'Tier4StateLabel
        '
        resources.ApplyResources(Me.Tier4StateLabel, "Tier4StateLabel")
        Me.Tier4StateLabel.Name = "Tier4StateLabel"
        Me.Tier4StateLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.Tier4StateLabel.StylePriority.UseTextAlignment = False
        '
        'Tier3StateLabel
        '
        resources.ApplyResources(Me.Tier3StateLabel, "Tier3StateLabel")
        Me.Tier3StateLabel.Name = "Tier3StateLabel"
        Me.Tier3StateLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.Tier3StateLabel.StylePriority.UseTextAlignment = False
        '
        'Tier2StateLabel
        '
        resources.ApplyResources(Me.Tier2StateLabel, "Tier2StateLabel")
        Me.Tier2StateLabel.Name = "Tier2StateLabel"
        Me.Tier2StateLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.Tier2StateLabel.StylePriority.UseFont = False
        Me.Tier2StateLabel.StylePriority.UseTextAlignment = False
        '
        'Tier1StateLabel
        '
        resources.ApplyResources(Me.Tier1StateLabel, "Tier1StateLabel")
        Me.Tier1StateLabel.Name = "Tier1StateLabel"
        Me.Tier1StateLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.Tier1StateLabel.StylePriority.UseFont = False
        Me.Tier1StateLabel.StylePriority.UseTextAlignment = False
        '
        'SlaveNameLabel
        '
        Me.SlaveNameLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "SlaveName")})
        resources.ApplyResources(Me.SlaveNameLabel, "SlaveNameLabel")
        Me.SlaveNameLabel.Name = "SlaveNameLabel"
        Me.SlaveNameLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveNameLabel.StylePriority.UseFont = False
        Me.SlaveNameLabel.StylePriority.UseTextAlignment = False
        '
        'Tier4StateTitle
        '
        Me.Tier4StateTitle.CanGrow = False
        resources.ApplyResources(Me.Tier4StateTitle, "Tier4StateTitle")
        Me.Tier4StateTitle.Name = "Tier4StateTitle"
        Me.Tier4StateTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.Tier4StateTitle.StylePriority.UseFont = False
        '
        'Tier3StateTitle
        '
        Me.Tier3StateTitle.CanGrow = False
        resources.ApplyResources(Me.Tier3StateTitle, "Tier3StateTitle")
        Me.Tier3StateTitle.Name = "Tier3StateTitle"
        Me.Tier3StateTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.Tier3StateTitle.StylePriority.UseFont = False
        '
        'Tier2StateTitle
        '
        Me.Tier2StateTitle.CanGrow = False
        resources.ApplyResources(Me.Tier2StateTitle, "Tier2StateTitle")
        Me.Tier2StateTitle.Name = "Tier2StateTitle"
        Me.Tier2StateTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.Tier2StateTitle.StylePriority.UseFont = False
        '
        'Tier1StateTitle
        '
        Me.Tier1StateTitle.CanGrow = False
        resources.ApplyResources(Me.Tier1StateTitle, "Tier1StateTitle")
        Me.Tier1StateTitle.Name = "Tier1StateTitle"
        Me.Tier1StateTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.Tier1StateTitle.StylePriority.UseFont = False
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
        Me.HeaderLine.LineWidth = 3
        Me.HeaderLine.Name = "HeaderLine"
        '
        'PageFooterBand
        '
        Me.PageFooterBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.FooterLine, Me.PrintDatePageInfo, Me.PageNumberLabel, Me.CompanyNameLabel})
        resources.ApplyResources(Me.PageFooterBand, "PageFooterBand")
        Me.PageFooterBand.Name = "PageFooterBand"
        '
        'FooterLine
        '
        resources.ApplyResources(Me.FooterLine, "FooterLine")
        Me.FooterLine.LineWidth = 3
        Me.FooterLine.Name = "FooterLine"
        '
        'PrintDatePageInfo
        '
        resources.ApplyResources(Me.PrintDatePageInfo, "PrintDatePageInfo")
        Me.PrintDatePageInfo.Name = "PrintDatePageInfo"
        Me.PrintDatePageInfo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.PrintDatePageInfo.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.PrintDatePageInfo.StyleName = "PageInfo"
        Me.PrintDatePageInfo.StylePriority.UseFont = False
        Me.PrintDatePageInfo.StylePriority.UseForeColor = False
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
        'TopMarginBand1
        '
        resources.ApplyResources(Me.TopMarginBand1, "TopMarginBand1")
        Me.TopMarginBand1.Name = "TopMarginBand1"
        '
        'BottomMarginBand1
        '
        resources.ApplyResources(Me.BottomMarginBand1, "BottomMarginBand1")
        Me.BottomMarginBand1.Name = "BottomMarginBand1"
        '
        'BindingSource
        '
        Me.BindingSource.DataSource = GetType(ControlCenterStatesDataRow)
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.ReportTitleLabel, Me.Tier3StateTitle, Me.Tier2StateTitle, Me.Tier1StateTitle, Me.SlaveNameTitle, Me.HeaderLine, Me.Tier4StateTitle, Me.CompanyLogoPicture})
        resources.ApplyResources(Me.PageHeader, "PageHeader")
        Me.PageHeader.Name = "PageHeader"
        '
        'ControlCenterStatesReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageFooterBand, Me.TopMarginBand1, Me.BottomMarginBand1, Me.PageHeader})
        Me.DataSource = Me.BindingSource
        resources.ApplyResources(Me, "$this")
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.ScriptReferencesString = "C:\Source\860\code-sw\WIN.App\bin\Release\WIN.Core.Types.dll" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "C:\Source\860\code-sw\WIN.App\bin\Release\WIN.Reporting.Co" & _
    "ntrols.dll"
        Me.ScriptsSource = resources.GetString("$this.ScriptsSource")
        Me.StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Me.Title, Me.FieldCaption, Me.PageInfo, Me.DataField})
        Me.Version = "17.2"
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageFooterBand As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents PrintDatePageInfo As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents PageNumberLabel As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents Title As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents FieldCaption As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents PageInfo As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents DataField As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents TopMarginBand1 As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMarginBand1 As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents CompanyNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CompanyLogoPicture As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents ReportTitleLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SlaveNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Tier1StateLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Tier4StateLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Tier3StateLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Tier2StateLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Tier1StateImage As Reporting.Controls.XRTierStateImage
    Friend WithEvents Tier4StateImage As Reporting.Controls.XRTierStateImage
    Friend WithEvents Tier3StateImage As Reporting.Controls.XRTierStateImage
    Friend WithEvents Tier2StateImage As Reporting.Controls.XRTierStateImage
    Friend WithEvents HeaderLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents FooterLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Tier4StateTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Tier3StateTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Tier2StateTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Tier1StateTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SlaveNameTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
End Class
End Namespace
