Imports DevExpress.XtraReports.UI

Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProductivenessTotalTableReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Report überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Designer erforderlich.
    'Das Bearbeiten ist mit dem Visual Studio-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductivenessTotalTableReport))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.SubBandSlaveData = New DevExpress.XtraReports.UI.SubBand()
        Me.TotalProductiveLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.TotalProductivityDividerLine = New DevExpress.XtraReports.UI.XRLine()
        Me.XrPictureBox3 = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.TotalUndefinedLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.TotalUnproductiveLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.SlaveNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.SubBandSlaveWithAnnotation = New DevExpress.XtraReports.UI.SubBand()
        Me.SlaveAnnotationLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.TotalUnproductiveTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.SlaveNameTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.TotalProductiveTitle = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.ShiftSelectionLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReportOptionsNoShiftLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        Me.XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.MultiColumn.Layout = DevExpress.XtraPrinting.ColumnLayout.AcrossThenDown
        Me.Detail.MultiColumn.Mode = DevExpress.XtraReports.UI.MultiColumnMode.UseColumnCount
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.Detail.Scripts.OnBeforePrint = "Detail_BeforePrint"
        Me.Detail.SortFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("IsTotalProductivity", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.Detail.SubBands.AddRange(New DevExpress.XtraReports.UI.SubBand() {Me.SubBandSlaveData, Me.SubBandSlaveWithAnnotation})
        '
        'SubBandSlaveData
        '
        Me.SubBandSlaveData.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.TotalProductiveLabel, Me.TotalProductivityDividerLine, Me.XrPictureBox3, Me.TotalUndefinedLabel, Me.XrPictureBox1, Me.TotalUnproductiveLabel, Me.XrPictureBox2, Me.SlaveNameLabel})
        resources.ApplyResources(Me.SubBandSlaveData, "SubBandSlaveData")
        Me.SubBandSlaveData.Name = "SubBandSlaveData"
        '
        'TotalProductiveLabel
        '
        resources.ApplyResources(Me.TotalProductiveLabel, "TotalProductiveLabel")
        Me.TotalProductiveLabel.Name = "TotalProductiveLabel"
        Me.TotalProductiveLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TotalProductiveLabel.StylePriority.UseFont = False
        Me.TotalProductiveLabel.StylePriority.UseTextAlignment = False
        '
        'TotalProductivityDividerLine
        '
        resources.ApplyResources(Me.TotalProductivityDividerLine, "TotalProductivityDividerLine")
        Me.TotalProductivityDividerLine.LineStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TotalProductivityDividerLine.Name = "TotalProductivityDividerLine"
        '
        'XrPictureBox3
        '
        resources.ApplyResources(Me.XrPictureBox3, "XrPictureBox3")
        Me.XrPictureBox3.Name = "XrPictureBox3"
        Me.XrPictureBox3.StylePriority.UseBackColor = False
        Me.XrPictureBox3.StylePriority.UseBorderColor = False
        '
        'TotalUndefinedLabel
        '
        resources.ApplyResources(Me.TotalUndefinedLabel, "TotalUndefinedLabel")
        Me.TotalUndefinedLabel.Name = "TotalUndefinedLabel"
        Me.TotalUndefinedLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TotalUndefinedLabel.StylePriority.UseFont = False
        Me.TotalUndefinedLabel.StylePriority.UseTextAlignment = False
        '
        'XrPictureBox1
        '
        resources.ApplyResources(Me.XrPictureBox1, "XrPictureBox1")
        Me.XrPictureBox1.Name = "XrPictureBox1"
        Me.XrPictureBox1.StylePriority.UseBackColor = False
        Me.XrPictureBox1.StylePriority.UseBorderColor = False
        '
        'TotalUnproductiveLabel
        '
        resources.ApplyResources(Me.TotalUnproductiveLabel, "TotalUnproductiveLabel")
        Me.TotalUnproductiveLabel.Name = "TotalUnproductiveLabel"
        Me.TotalUnproductiveLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TotalUnproductiveLabel.StylePriority.UseFont = False
        Me.TotalUnproductiveLabel.StylePriority.UseTextAlignment = False
        '
        'XrPictureBox2
        '
        resources.ApplyResources(Me.XrPictureBox2, "XrPictureBox2")
        Me.XrPictureBox2.Name = "XrPictureBox2"
        Me.XrPictureBox2.StylePriority.UseBackColor = False
        Me.XrPictureBox2.StylePriority.UseBorderColor = False
        '
        'SlaveNameLabel
        '
        resources.ApplyResources(Me.SlaveNameLabel, "SlaveNameLabel")
        Me.SlaveNameLabel.Name = "SlaveNameLabel"
        Me.SlaveNameLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveNameLabel.StylePriority.UseFont = False
        Me.SlaveNameLabel.StylePriority.UseTextAlignment = False
        '
        'SubBandSlaveWithAnnotation
        '
        Me.SubBandSlaveWithAnnotation.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.SlaveAnnotationLabel, Me.XrLabel3})
        resources.ApplyResources(Me.SubBandSlaveWithAnnotation, "SubBandSlaveWithAnnotation")
        Me.SubBandSlaveWithAnnotation.Name = "SubBandSlaveWithAnnotation"
        '
        'SlaveAnnotationLabel
        '
        resources.ApplyResources(Me.SlaveAnnotationLabel, "SlaveAnnotationLabel")
        Me.SlaveAnnotationLabel.Name = "SlaveAnnotationLabel"
        Me.SlaveAnnotationLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveAnnotationLabel.StylePriority.UseFont = False
        Me.SlaveAnnotationLabel.StylePriority.UseTextAlignment = False
        '
        'XrLabel3
        '
        resources.ApplyResources(Me.XrLabel3, "XrLabel3")
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel3.StylePriority.UseFont = False
        Me.XrLabel3.StylePriority.UseTextAlignment = False
        '
        'TotalUnproductiveTitle
        '
        Me.TotalUnproductiveTitle.CanGrow = False
        resources.ApplyResources(Me.TotalUnproductiveTitle, "TotalUnproductiveTitle")
        Me.TotalUnproductiveTitle.Name = "TotalUnproductiveTitle"
        Me.TotalUnproductiveTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TotalUnproductiveTitle.StylePriority.UseFont = False
        Me.TotalUnproductiveTitle.StylePriority.UseTextAlignment = False
        '
        'SlaveNameTitle
        '
        Me.SlaveNameTitle.CanGrow = False
        resources.ApplyResources(Me.SlaveNameTitle, "SlaveNameTitle")
        Me.SlaveNameTitle.Name = "SlaveNameTitle"
        Me.SlaveNameTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveNameTitle.StylePriority.UseFont = False
        '
        'TotalProductiveTitle
        '
        Me.TotalProductiveTitle.CanGrow = False
        resources.ApplyResources(Me.TotalProductiveTitle, "TotalProductiveTitle")
        Me.TotalProductiveTitle.Name = "TotalProductiveTitle"
        Me.TotalProductiveTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.TotalProductiveTitle.StylePriority.UseFont = False
        Me.TotalProductiveTitle.StylePriority.UseTextAlignment = False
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
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.HeaderLine, Me.XrLabel1, Me.SlaveNameTitle, Me.TotalProductiveTitle, Me.TotalUnproductiveTitle, Me.ShiftSelectionLabel, Me.ReportOptionsNoShiftLabel, Me.ReportTitleLabel, Me.CompanyLogoPicture})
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
        'XrLabel2
        '
        Me.XrLabel2.CanGrow = False
        Me.XrLabel2.CanShrink = True
        resources.ApplyResources(Me.XrLabel2, "XrLabel2")
        Me.XrLabel2.Multiline = True
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        '
        'XrLabel4
        '
        resources.ApplyResources(Me.XrLabel4, "XrLabel4")
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseTextAlignment = False
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel7, Me.XrLabel6, Me.XrLine2, Me.XrLabel4, Me.XrLabel2})
        resources.ApplyResources(Me.ReportFooter, "ReportFooter")
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.PrintAtBottom = True
        '
        'XrLabel7
        '
        Me.XrLabel7.CanGrow = False
        Me.XrLabel7.CanShrink = True
        resources.ApplyResources(Me.XrLabel7, "XrLabel7")
        Me.XrLabel7.Multiline = True
        Me.XrLabel7.Name = "XrLabel7"
        Me.XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel7.StylePriority.UseFont = False
        Me.XrLabel7.StylePriority.UseTextAlignment = False
        '
        'XrLabel6
        '
        resources.ApplyResources(Me.XrLabel6, "XrLabel6")
        Me.XrLabel6.Name = "XrLabel6"
        Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel6.StylePriority.UseFont = False
        Me.XrLabel6.StylePriority.UseTextAlignment = False
        '
        'XrLine2
        '
        resources.ApplyResources(Me.XrLine2, "XrLine2")
        Me.XrLine2.Name = "XrLine2"
        '
        'BindingSource
        '
        Me.BindingSource.DataSource = GetType(ProductivenessDetailDataRow)
        '
        'ProductivenessTotalTableReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageFooterBand, Me.TopMarginBand, Me.BottomMarginBand, Me.PageHeader, Me.ReportFooter})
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
    Friend WithEvents CompanyNameLabel As XRLabel
    Friend WithEvents HeaderLine As XRLine
    Friend WithEvents SlaveNameLabel As XRLabel
    Friend WithEvents CompanyLogoPicture As XRPictureBox
    Friend WithEvents ReportTitleLabel As XRLabel
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FooterLine As XRLine
    Friend WithEvents TotalUnproductiveTitle As XRLabel
    Friend WithEvents SlaveNameTitle As XRLabel
    Friend WithEvents TotalProductiveTitle As XRLabel
    Friend WithEvents TotalUnproductiveLabel As XRLabel
    Friend WithEvents TotalProductiveLabel As XRLabel
    Friend WithEvents XrPictureBox2 As XRPictureBox
    Friend WithEvents XrPictureBox1 As XRPictureBox
    Friend WithEvents PageHeader As PageHeaderBand
    Friend WithEvents ReportOptionsNoShiftLabel As XRLabel
    Friend WithEvents ShiftSelectionLabel As XRLabel
    Friend WithEvents TotalUndefinedLabel As XRLabel
    Friend WithEvents XrPictureBox3 As XRPictureBox
    Friend WithEvents XrLabel1 As XRLabel
    Friend WithEvents TotalProductivityDividerLine As XRLine
    Friend WithEvents XrLabel2 As XRLabel
    Friend WithEvents SubBandSlaveData As SubBand
    Friend WithEvents SubBandSlaveWithAnnotation As SubBand
    Friend WithEvents XrLabel3 As XRLabel
    Friend WithEvents SlaveAnnotationLabel As XRLabel
    Friend WithEvents XrLabel4 As XRLabel
    Friend WithEvents ReportFooter As ReportFooterBand
    Friend WithEvents XrLine2 As XRLine
    Friend WithEvents XrLabel7 As XRLabel
    Friend WithEvents XrLabel6 As XRLabel
End Class
End Namespace
