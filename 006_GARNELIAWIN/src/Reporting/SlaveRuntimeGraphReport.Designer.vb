Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SlaveRuntimeGraphReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows-Formularbesetzung erforderlich.
    'Das Bearbeiten ist mit dem Windows-Formular-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SlaveRuntimeGraphReport))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.SlaveStateImage = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.ReportOptionsLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.HeaderLine = New DevExpress.XtraReports.UI.XRLine()
        Me.PageFooterBand = New DevExpress.XtraReports.UI.PageFooterBand()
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
        Me.DashedViewName = New DevExpress.XtraReports.UI.CalculatedField()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.ShiftSelectionLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.ViewNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.SlaveStateImage})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.MultiColumn.Layout = DevExpress.XtraPrinting.ColumnLayout.AcrossThenDown
        Me.Detail.MultiColumn.Mode = DevExpress.XtraReports.UI.MultiColumnMode.UseColumnCount
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'SlaveStateImage
        '
        resources.ApplyResources(Me.SlaveStateImage, "SlaveStateImage")
        Me.SlaveStateImage.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("ImageSource", Nothing, "Image")})
        Me.SlaveStateImage.ImageAlignment = DevExpress.XtraPrinting.ImageAlignment.TopLeft
        Me.SlaveStateImage.Name = "SlaveStateImage"
        Me.SlaveStateImage.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        Me.SlaveStateImage.StylePriority.UseBorderColor = False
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
        'DashedViewName
        '
        Me.DashedViewName.Expression = "Iif([ViewName]<>'', ' - ' + [ViewName], '')"
        Me.DashedViewName.Name = "DashedViewName"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.ShiftSelectionLabel, Me.ViewNameLabel, Me.ReportTitleLabel, Me.ReportOptionsLabel, Me.CompanyLogoPicture, Me.HeaderLine})
        resources.ApplyResources(Me.PageHeader, "PageHeader")
        Me.PageHeader.Name = "PageHeader"
        '
        'ShiftSelectionLabel
        '
        Me.ShiftSelectionLabel.CanGrow = False
        Me.ShiftSelectionLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "ShiftDisplayText")})
        resources.ApplyResources(Me.ShiftSelectionLabel, "ShiftSelectionLabel")
        Me.ShiftSelectionLabel.Name = "ShiftSelectionLabel"
        Me.ShiftSelectionLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ShiftSelectionLabel.StylePriority.UseFont = False
        Me.ShiftSelectionLabel.StylePriority.UseTextAlignment = False
        Me.ShiftSelectionLabel.WordWrap = False
        '
        'ViewNameLabel
        '
        resources.ApplyResources(Me.ViewNameLabel, "ViewNameLabel")
        Me.ViewNameLabel.Name = "ViewNameLabel"
        Me.ViewNameLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.ViewNameLabel.StylePriority.UseFont = False
        Me.ViewNameLabel.StylePriority.UseTextAlignment = False
        '
        'BindingSource
        '
        Me.BindingSource.DataSource = GetType(SlaveRuntimeGraphDataRow)
        '
        'SlaveRuntimeGraphReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageFooterBand, Me.TopMarginBand, Me.BottomMarginBand, Me.PageHeader})
        Me.CalculatedFields.AddRange(New DevExpress.XtraReports.UI.CalculatedField() {Me.DashedViewName})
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
    Friend WithEvents CompanyLogoPicture As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents ReportTitleLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents FooterLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents ReportOptionsLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SlaveStateImage As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents DashedViewName As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents ViewNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ShiftSelectionLabel As DevExpress.XtraReports.UI.XRLabel
End Class
End Namespace
