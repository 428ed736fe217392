' Describes the summed variant of the printable graphical productivity report and supplies its
' data. GetDataSource unpacks the caller's argument and delegates to the shared GetCurrentData of
' ProductivenessReportProviderBase. It does this through the IProductivenessTotalReport entry
' point. Title, description and image match the per-detail graphical provider; only the display
' name and export conversion differ. Export takes ProductivenessDetailDataRow rows and reshapes
' them with the total converter into ProductivenessTotalExportDataRaw rows.
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.Reporting.Export
Imports System.Drawing

Namespace Reporting
    Public Class ProductivenessTotalGraphReportProvider
        Inherits ProductivenessReportProviderBase(Of ProductivenessTotalGraphReport)
        Implements IProductivenessTotalReport
        Implements Export.ICustomXlsxExport
        Implements Export.ICustomXlsxExportConverter

        Public Overrides ReadOnly Property ReportDisplayName As String
            Get
                Dim translationMarker As String = Translate._T("Produktivität - Grafisch (Summe)")
                Return Translate._NT("Produktivität - Grafisch (Summe)")
            End Get
        End Property

        ''' <summary>
        ''' The value 20 is the same one ProductivenessGraphReportProvider returns, so both
        ''' graphical variants claim the same ordering slot.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayOrder As Integer
            Get
                Return 20
            End Get
        End Property

        Public Overrides ReadOnly Property Title As String
            Get
                Return Translate._T("Grafische Darstellung der Daten")
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Return Translate._T("Optimiert für das Drucken")
            End Get
        End Property

        Public Overrides ReadOnly Property Image As System.Drawing.Image
            Get
                Return UIImageCache.Instance.ProductivenessGraphReport
            End Get
        End Property


        ''' <summary>
        ''' A non-ProductivenessDataSourceArgument value makes DirectCast throw
        ''' InvalidCastException; Nothing fails when argument.ViewId is read.
        ''' </summary>
        Public Overrides Function GetDataSource(app As Application, dataSourceArgument As Object, progressInfo As IProgress) As Object
            Dim argument As ProductivenessDataSourceArgument = DirectCast(dataSourceArgument, ProductivenessDataSourceArgument)

            Return GetCurrentData(app, argument.ViewId, argument.ShowTotalProductivity, argument.Options, progressInfo)
        End Function

        Public Shadows Function GetCurrentData(app As Application, viewId As Integer, showTotalProductivity As Boolean, options As DB.DTO.CalculateSlaveProductivityOptions, progressInfo As IProgress) As Object Implements IProductivenessTotalReport.GetCurrentData
            Return MyBase.GetCurrentData(app, viewId, showTotalProductivity, options, progressInfo)
        End Function

        ''' <summary>
        ''' Even for the summed report, incoming rows are typed as ProductivenessDetailDataRow. The
        ''' total-specific shape only appears after ConvertDataSource runs.
        ''' </summary>
        Public Function GetRowType() As Type Implements Export.ICustomXlsxExport.GetRowType
            Return GetType(ProductivenessDetailDataRow)
        End Function

        ''' <summary>
        ''' The total converter is used here, where the per-detail provider calls
        ''' ConvertDetailReportDataSource. GetConvertedRowType must keep naming the type this
        ''' converter returns.
        ''' </summary>
        Public Function ConvertDataSource(originalData As IList(Of IReportDataRow)) As List(Of IReportDataRow) Implements Export.ICustomXlsxExportConverter.ConvertDataSource
            Return ProductivenessExportToolBox.ConvertTotalReportDataSource(originalData)
        End Function

        Public Function GetConvertedRowType() As Type Implements Export.ICustomXlsxExportConverter.GetConvertedRowType
            Return GetType(ProductivenessTotalExportDataRaw)
        End Function
    End Class
End Namespace
