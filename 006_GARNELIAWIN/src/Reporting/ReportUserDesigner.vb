' Provides a ribbon-based report designer form and an abstract provider hierarchy that supplies,
' stores and prepares reports. A provider yields a serialized report definition: the row stored in
' the report table under its internal name, or else a default built from the report class.
' OpenReport turns that definition into an XtraReport, translates it, adds the logo and the
' designer data source, and loads it into the designer. The generic provider saves edits back to
' that single row, deletes it on reset, and for printing builds a finished report. That finished
' report has company placeholders filled in, subreports rebuilt through their own providers and
' paper size adjusted.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Design

Imports DevExpress.XtraBars
Imports DevExpress.XtraReports.UI

Imports GARNELIA.WIN.DB

Namespace Reporting
Partial Public Class ReportUserDesignerForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Ribbon groups, the print-preview page, the dock manager and the dock panels with their
    ''' containers that host the designer's tool windows; WithEvents lets Handles clauses attach to
    ''' them.
    ''' </summary>
    Friend WithEvents XrDesignRibbonPageGroup3 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup4 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup5 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup6 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup7 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup8 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents RibbonPage4 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPage
    Friend WithEvents PrintPreviewRibbonPageGroup1 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup2 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup3 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup4 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup5 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup6 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup7 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup8 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents RibbonPage3 As DevExpress.XtraReports.UserDesigner.XRHtmlRibbonPage
    Friend WithEvents XrDesignRibbonPageGroup9 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents XrDesignDockManager1 As DevExpress.XtraReports.UserDesigner.XRDesignDockManager
    Friend WithEvents panelContainer3 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents GroupAndSortDockPanel1 As DevExpress.XtraReports.UserDesigner.GroupAndSortDockPanel
    Friend WithEvents GroupAndSortDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents ErrorListDockPanel1 As DevExpress.XtraReports.UserDesigner.ErrorListDockPanel
    Friend WithEvents ErrorListDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents ToolBoxDockPanel1 As DevExpress.XtraReports.UserDesigner.ToolBoxDockPanel
    Friend WithEvents ToolBoxDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents panelContainer1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents panelContainer2 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ReportExplorerDockPanel1 As DevExpress.XtraReports.UserDesigner.ReportExplorerDockPanel
    Friend WithEvents ReportExplorerDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents FieldListDockPanel1 As DevExpress.XtraReports.UserDesigner.FieldListDockPanel
    Friend WithEvents FieldListDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents PropertyGridDockPanel1 As DevExpress.XtraReports.UserDesigner.PropertyGridDockPanel
    Friend WithEvents PropertyGridDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer

    ''' <summary>
    ''' Walks every ribbon page, each of its groups and each item link, handing page text, group
    ''' text, link caption and every supertip item text to TranslateProperty; links whose item has
    ''' no supertip only get their caption handled.
    ''' </summary>
    Private Sub TranslateControls()
        For Each page As DevExpress.XtraBars.Ribbon.RibbonPage In RibbonControl1.Pages
            GARNELIA.WIN.Translate.TranslateProperty(page.Text)
            For Each group As DevExpress.XtraBars.Ribbon.RibbonPageGroup In page.Groups
                GARNELIA.WIN.Translate.TranslateProperty(group.Text)
                For Each link As DevExpress.XtraBars.BarItemLink In group.ItemLinks
                    GARNELIA.WIN.Translate.TranslateProperty(link.Caption)
                    If link.Item.SuperTip IsNot Nothing Then
                        For Each si As DevExpress.Utils.ToolTipItem In link.Item.SuperTip.Items
                            GARNELIA.WIN.Translate.TranslateProperty(si.Text)
                        Next
                    End If
                Next
            Next
        Next
        ' The application menu's links are not reached through RibbonControl1.Pages, so they get
        ' their own pass with the same caption and supertip handling.
        For Each link As DevExpress.XtraBars.BarItemLink In ApplicationMenu1.ItemLinks
            GARNELIA.WIN.Translate.TranslateProperty(link.Caption)
            If link.Item.SuperTip IsNot Nothing Then
                For Each si As DevExpress.Utils.ToolTipItem In link.Item.SuperTip.Items
                    GARNELIA.WIN.Translate.TranslateProperty(si.Text)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the provider's current definition, which is the stored one or else the default. It
    ''' converts it to a report, then translates and adds the logo before the designer sees it. The
    ''' report gets the designer data source built from the client setting, opens in
    ''' ReportDesigner1, and has its printing commands shown or hidden per provider.
    ''' </summary>
    Public Sub OpenReport(ByVal provider As GARNELIA.WIN.Reporting.ReportProvider)
        Dim reportDef = provider.GetReportDefinition()
        Dim report As XtraReport = GARNELIA.WIN.Reporting.Util.ToReport(reportDef)
        GARNELIA.WIN.Reporting.Util.TranslateReport(report)
        GARNELIA.WIN.Reporting.Util.SetReportLogo(report)
        report.DataSource = provider.GetDesignerDataSource(gService.GetClientSetting(True))
        ReportDesigner1.OpenReport(report)
        ReportDesigner1.ActiveDesignPanel.FileName = provider.ReportInternalName ' this is needed that the DesignPanel is recognized as changed (dirty)
        GARNELIA.WIN.Reporting.Util.SetCommandVisibility(report.PrintingSystem, provider)
    End Sub

    ''' <summary>
    ''' Stores the window position on close; any exception is rethrown unchanged, so a failed save
    ''' still surfaces to the caller.
    ''' </summary>
    Private Sub ReportUserDesigner_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
        Try
            GARNELIA.WIN.Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Once a design panel is loaded, fetches the toolbox service from its designer host and adds
    ''' every type carrying ToolboxItemAttribute from the assembly that defines XRTierStateImage.
    ''' Each one lands under ToolbarCategoryText, and all of them share the same translated display
    ''' name.
    ''' </summary>
    Private Sub ReportDesigner1_DesignPanelLoaded(sender As Object, e As DevExpress.XtraReports.UserDesigner.DesignerLoadedEventArgs)
        Dim toolBox = DirectCast(e.DesignerHost.GetService(GetType(IToolboxService)), IToolboxService)
        Dim assembly = System.Reflection.Assembly.GetAssembly(GetType(GARNELIA.WIN.Reporting.Controls.XRTierStateImage))
        For Each type In GARNELIA.WIN.Reflection.GetTypesWithAttribute(assembly, GetType(ToolboxItemAttribute), False)
            Dim tbi = New ToolboxItem(type)
            tbi.DisplayName = Translate._T("Signalelement")
            toolBox.AddToolboxItem(tbi, ToolbarCategoryText)
        Next
    End Sub

    ''' <summary>
    ''' Restores the window position saved by the FormClosed handler; exceptions propagate
    ''' unchanged.
    ''' </summary>
    Private Sub ReportUserDesignerForm_Load(sender As Object, e As EventArgs)
        Try
            GARNELIA.WIN.Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class ' ReportUserDesignerForm

''' <summary>
''' Contract used by the designer form and by printing: identity (internal and display name),
''' definition storage (load, default, save, reset, custom check) and data sources for printing
''' versus designing.
''' </summary>
Public MustInherit Class ReportProvider
    ' muss von außen erreichbarn sein um festzustellen ob ein Report im Projekt enthalten ist
    Public MustOverride ReadOnly Property ReportInternalName() As String

    ' muss in allen abgeleiteten implementiert werden, weil man für den Defaultreport sonst nur den Code ändern kann und einen neue EXE erstellen muss
    Public MustOverride ReadOnly Property ReportDisplayName() As String

    ' größtenteils in MustOverride überschrieben
    ' Standardverhalten ist das Lesen einer Reportdefinition aus der DB und bei Fehlen der Defaultreport
    Public MustOverride Function GetReportDefinition() As Byte()

    ''' <summary>
    ''' Definition used when nothing is stored for this report.
    ''' </summary>
    Public MustOverride Function GetDefaultReportDefinition() As Byte()

    Public MustOverride Function GetPreparedReport(dataSource As Object) As XtraReport

    Public MustOverride ReadOnly Property IsCustomReport() As Boolean

    Public MustOverride Sub SaveReport(report As XtraReport)
    Public MustOverride Sub ResetReport()

    ''' <summary>
    ''' GetDataSource serves printing with an application, an argument and progress reporting, while
    ''' GetDesignerDataSource is what OpenReport assigns for design time.
    ''' </summary>
    Public MustOverride Function GetDataSource(app As GARNELIA.WIN.DB.Application, dataSourceArgument As Object, progressInfo As IProgress) As Object
    Public MustOverride Function GetDesignerDataSource(clientSetting As GARNELIA.WIN.DTO.ClientSetting) As Object

    ''' <summary>
    ''' Defaults to True; derived providers override to opt out.
    ''' </summary>
    Public Overridable ReadOnly Property IsSupported As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Translated on every read, so it follows ReportDisplayName and the current translation.
    ''' </summary>
    Public ReadOnly Property LocalizedDisplayName As String
        Get
            Return Translate.TranslateString(ReportDisplayName)
        End Get
    End Property

    ''' <summary>
    ''' Defaults to True; derived providers may override.
    ''' </summary>
    Public Overridable ReadOnly Property UseAutoFitPageWidth() As Boolean
        Get
            Return True
        End Get
    End Property
End Class ' ReportProvider

''' <summary>
''' Provider bound to a report class: the class's Name is the internal name and the key of its row
''' in the report table, e.g. ReportProvider(Of SalesReport) uses "SalesReport".
''' </summary>
Public MustInherit Class ReportProvider(Of ReportType)
    Inherits ReportProvider

    ''' <summary>
    ''' Redeclared MustOverride so each concrete provider must still supply these.
    ''' </summary>
    Public MustOverride Overrides ReadOnly Property ReportDisplayName() As String

    Public MustOverride Overrides Function GetDataSource(app As GARNELIA.WIN.DB.Application, dataSourceArgument As Object, progressInfo As IProgress) As Object
    Public MustOverride Overrides Function GetDesignerDataSource(clientSetting As GARNELIA.WIN.DTO.ClientSetting) As Object

    Public Overrides ReadOnly Property ReportInternalName() As String
        Get
            Return GetType(ReportType).Name
        End Get
    End Property

    ''' <summary>
    ''' Reads the stored definition for the internal name; when no row comes back, the default from
    ''' the report class is returned instead, so callers always get a definition.
    ''' </summary>
    Public Overrides Function GetReportDefinition() As Byte()

        Dim table = MainModule.gDB.GetDataRow(
            Translate._C("SELECT [definition] FROM [report] WHERE [internalName]=?"),
            ReportInternalName)

        If table Is Nothing Then
            Return GetDefaultReportDefinition()
        Else
            ' The column holds the bytes SaveReport wrote with Util.ToByteArray, hence the cast to
            ' Byte().
            Return CType(table(Translate._C("definition")), Byte())
        End If
    End Function

    Public Overrides Function GetDefaultReportDefinition() As Byte()

        ' Instantiates ReportType by reflection and serializes it the same way as stored
        ' definitions, so Util.ToReport handles both paths alike.
        Dim report As XtraReport = GARNELIA.WIN.Reflection.CreateInstance(GetType(ReportType))
        Return Util.ToByteArray(report)
    End Function

    ''' <summary>
    ''' Upsert keyed by internal name: with no matching row a new one is added, otherwise the first
    ''' row is reused. All four columns are overwritten, and the same adapter writes the change
    ''' back, so repeated saves keep one row.
    ''' </summary>
    Public Overrides Sub SaveReport(report As XtraReport)

        Dim table As New DataTable()
        Dim adapter = MainModule.gDB.GetDataAdapter(
            Translate._C("SELECT * FROM [report] WHERE [internalName]=?"),
            ReportInternalName)
        MainModule.gDB.FillDataTable(adapter, table)
        Dim row As DataRow
        If table.Rows.Count = 0 Then
            row = table.NewRow()
            table.Rows.Add(row)
        Else
            row = table.Rows(0)
        End If
        row(Translate._C("internalName")) = ReportInternalName
        row(Translate._C("displayName")) = ReportDisplayName
        ' Saved definitions are always marked as print format.
        row(Translate._C("reportType")) = GARNELIA.WIN.ReportFormatEnum.Print
        row(Translate._C("definition")) = Util.ToByteArray(report)
        MainModule.gDB.UpdateDataTable(adapter, table)
    End Sub

    ''' <summary>
    ''' True as soon as at least one row exists for the internal name; the count query runs on every
    ''' read.
    ''' </summary>
    Public Overrides ReadOnly Property IsCustomReport() As Boolean
        Get
            Return MainModule.gDB.GetSqlResult(
                Translate._C("SELECT COUNT(*) FROM [report] WHERE [internalName]=?"),
                0,
                ReportInternalName
            ) <> 0
        End Get
    End Property

    ''' <summary>
    ''' Deletes the stored rows, so GetReportDefinition falls back to the default and IsCustomReport
    ''' turns False.
    ''' </summary>
    Public Overrides Sub ResetReport()
        MainModule.gDB.Execute(Translate._C("DELETE FROM [report] WHERE [internalName]=?"), ReportInternalName)
    End Sub

    ''' <summary>
    ''' Builds a ready-to-print report. It loads the current definition, applies logo and
    ''' translation, and rebuilds subreports. It fills company placeholders in labels and sets the
    ''' display name and data source, then may swap A4 for Letter.
    ''' </summary>
    Public Overrides Function GetPreparedReport(dataSource As Object) As XtraReport

        Dim reportDef = GetReportDefinition()
        Dim report = Util.ToReport(reportDef)
        Dim companyName As String = ConfigurationOld.GetCompanyName(MainModule.gDB) ' MUSS vor dem Prepare der Unterberichte passieren

        Util.SetReportLogo(report)
        Util.TranslateReport(report)
        PrepareSubreports(report)

        ' alle Controls bearbeiten
        For Each label In report.AllControls(Of XRLabel)
            Dim s = label.Text
            s = Replace(s, Translate._C("[Company]"), companyName, 1, -1, CompareMethod.Text)
            label.Text = s
        Next

        report.DisplayName = LocalizedDisplayName
        report.DataSource = dataSource

        ' A4/Letter checken
        If report.PaperKind = System.Drawing.Printing.PaperKind.A4 Then
            Try
                Dim ps = New System.Drawing.Printing.PrinterSettings()
                If ps.IsDefaultPrinter Then
                    If ps.DefaultPageSettings.PaperSize.Kind = System.Drawing.Printing.PaperKind.Letter Then
                        report.PaperKind = System.Drawing.Printing.PaperKind.Letter
                    End If
                End If
            Catch ex As Exception
                ' Kann sein, dass unter Windows Server 2008 die DefaultPageSettings.PaperSize.Kind 
                ' nicht geliefert werden kann, gefundener Weg das Problem zu umgehen ist 
                ' dass hier die Exception abgefangen wird
                Log.Error("Die Papiergröße des Standarddruckers konnte nicht ermittelt werden", ex)
            End Try
        End If

        Return report
    End Function

    ''' <summary>
    ''' Swaps each subreport's source for the prepared report of the provider found by the source's
    ''' type name, which matches ReportInternalName for generic providers. Stored custom definitions
    ''' of subreports are therefore used. Because GetPreparedReport calls back here, nested
    ''' subreports are rebuilt too. Each subreport is prepared with a Nothing data source.
    ''' </summary>
    Private Sub PrepareSubreports(report As XtraReport)
        For Each subReport In report.AllControls(Of XRSubreport)
            If subReport.ReportSource Is Nothing Then
                ' currently not supported. Because open subreports are never put to a panel and thus 
                ' never calculated.
                Continue For
            Else
                Dim provider = Util.GetReportProvider(subReport.ReportSource.GetType().Name)
                subReport.ReportSource = provider.GetPreparedReport(Nothing)
            End If
        Next
    End Sub

End Class ' ReportProvider(Of ReportType)

End Namespace
