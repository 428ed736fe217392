Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SlaveRuntimeNotesReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SlaveRuntimeNotesReport))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.CommentLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.FaultConditionLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.DurationLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.EndDateLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.StartDateLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.SlaveNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.CommentTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.FaultConditionTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.DurationTitle = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.BottomMarginBand1 = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.ViewNameLabel = New DevExpress.XtraReports.UI.XRLabel()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.CommentLabel, Me.FaultConditionLabel, Me.DurationLabel, Me.EndDateLabel, Me.StartDateLabel, Me.SlaveNameLabel})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.MultiColumn.Layout = DevExpress.XtraPrinting.ColumnLayout.AcrossThenDown
        Me.Detail.MultiColumn.Mode = DevExpress.XtraReports.UI.MultiColumnMode.UseColumnCount
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.Detail.Scripts.OnBeforePrint = "Detail_BeforePrint"
        '
        'CommentLabel
        '
        Me.CommentLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Text")})
        resources.ApplyResources(Me.CommentLabel, "CommentLabel")
        Me.CommentLabel.Multiline = True
        Me.CommentLabel.Name = "CommentLabel"
        Me.CommentLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        '
        'FaultConditionLabel
        '
        Me.FaultConditionLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "FaultCondition")})
        resources.ApplyResources(Me.FaultConditionLabel, "FaultConditionLabel")
        Me.FaultConditionLabel.Name = "FaultConditionLabel"
        Me.FaultConditionLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        '
        'DurationLabel
        '
        Me.DurationLabel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "FaultConditionDurationString", "{0:n0}")})
        resources.ApplyResources(Me.DurationLabel, "DurationLabel")
        Me.DurationLabel.Name = "DurationLabel"
        Me.DurationLabel.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.DurationLabel.StylePriority.UseTextAlignment = False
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
        'CommentTitle
        '
        Me.CommentTitle.CanGrow = False
        resources.ApplyResources(Me.CommentTitle, "CommentTitle")
        Me.CommentTitle.Name = "CommentTitle"
        Me.CommentTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.CommentTitle.StylePriority.UseFont = False
        Me.CommentTitle.StylePriority.UseTextAlignment = False
        '
        'FaultConditionTitle
        '
        Me.FaultConditionTitle.CanGrow = False
        resources.ApplyResources(Me.FaultConditionTitle, "FaultConditionTitle")
        Me.FaultConditionTitle.Name = "FaultConditionTitle"
        Me.FaultConditionTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.FaultConditionTitle.StylePriority.UseFont = False
        Me.FaultConditionTitle.StylePriority.UseTextAlignment = False
        '
        'DurationTitle
        '
        Me.DurationTitle.CanGrow = False
        resources.ApplyResources(Me.DurationTitle, "DurationTitle")
        Me.DurationTitle.Name = "DurationTitle"
        Me.DurationTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.DurationTitle.StylePriority.UseFont = False
        Me.DurationTitle.StylePriority.UseTextAlignment = False
        '
        'EndDateTitle
        '
        Me.EndDateTitle.CanGrow = False
        resources.ApplyResources(Me.EndDateTitle, "EndDateTitle")
        Me.EndDateTitle.Name = "EndDateTitle"
        Me.EndDateTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.EndDateTitle.StylePriority.UseFont = False
        Me.EndDateTitle.StylePriority.UseTextAlignment = False
        '
        'StartDateTitle
        '
        Me.StartDateTitle.CanGrow = False
        resources.ApplyResources(Me.StartDateTitle, "StartDateTitle")
        Me.StartDateTitle.Name = "StartDateTitle"
        Me.StartDateTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.StartDateTitle.StylePriority.UseFont = False
        Me.StartDateTitle.StylePriority.UseTextAlignment = False
        '
        'SlaveNameTitle
        '
        Me.SlaveNameTitle.CanGrow = False
        resources.ApplyResources(Me.SlaveNameTitle, "SlaveNameTitle")
        Me.SlaveNameTitle.Name = "SlaveNameTitle"
        Me.SlaveNameTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.SlaveNameTitle.StylePriority.UseFont = False
        Me.SlaveNameTitle.StylePriority.UseTextAlignment = False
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
        'BottomMarginBand1
        '
        resources.ApplyResources(Me.BottomMarginBand1, "BottomMarginBand1")
        Me.BottomMarginBand1.Name = "BottomMarginBand1"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.ViewNameLabel, Me.ReportTitleLabel, Me.FaultConditionTitle, Me.DurationTitle, Me.EndDateTitle, Me.StartDateTitle, Me.SlaveNameTitle, Me.HeaderLine, Me.ReportOptionsLabel, Me.CompanyLogoPicture, Me.CommentTitle})
        resources.ApplyResources(Me.PageHeader, "PageHeader")
        Me.PageHeader.Name = "PageHeader"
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
        Me.BindingSource.DataSource = GetType(GARNELIA.WIN.Reporting.SlaveRuntimeNotesDataRow)
        '
        'SlaveRuntimeNotesReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageFooterBand, Me.TopMarginBand, Me.BottomMarginBand1, Me.PageHeader})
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
    Friend WithEvents PageFooterBand As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents PrintDateLabel As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents PageNumberLabel As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents Title As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents FieldCaption As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents PageInfo As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents DataField As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents TopMarginBand As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMarginBand1 As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents CompanyNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents HeaderLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents SlaveNameLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CompanyLogoPicture As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents ReportTitleLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents FooterLine As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents ReportOptionsLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents SlaveNameTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CommentTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents FaultConditionTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents DurationTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents EndDateTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents StartDateTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents EndDateLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents StartDateLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents DurationLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CommentLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents FaultConditionLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents ClipWarningLabel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ViewNameLabel As DevExpress.XtraReports.UI.XRLabel
End Class
End Namespace
