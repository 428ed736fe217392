' Describes a printable graphical productivity report to the report list and fetches its data.
' GetDataSource unpacks the caller's argument and passes view id, total-productivity flag, options
' and progress to the shared GetCurrentData of ProductivenessReportProviderBase. For xlsx export,
' rows arrive as ProductivenessDetailDataRow. ConvertDataSource then reshapes them into
' ProductivenessDetailExportDataRow rows using the detail converter in
' ProductivenessExportToolBox.
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.Reporting.Export
Imports System.Drawing

Namespace Reporting
    Public Class ProductivenessGraphReportProvider
        Inherits ProductivenessReportProviderBase(Of ProductivenessDetailGraphReport)
        Implements IProductivenessDetailReport
        Implements ICustomXlsxExport
        Implements ICustomXlsxExportConverter

        Public Overrides ReadOnly Property ReportDisplayName As String
            Get
                Dim translationMarker As String = Translate._T("Produktivität - Grafisch")
                Return Translate._NT("Produktivität - Grafisch")
            End Get
        End Property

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
        ''' The argument must be a ProductivenessDataSourceArgument: DirectCast throws
        ''' InvalidCastException for any other type, and Nothing gets through the cast only to fail
        ''' with NullReferenceException when argument.ViewId is read.
        ''' </summary>
        Public Overrides Function GetDataSource(app As Application, dataSourceArgument As Object, progressInfo As IProgress) As Object
            Dim argument As ProductivenessDataSourceArgument = DirectCast(dataSourceArgument, ProductivenessDataSourceArgument)

            Return GetCurrentData(app, argument.ViewId, argument.ShowTotalProductivity, argument.Options, progressInfo)
        End Function

        ''' <summary>
        ''' Shadows hides the base member of the same name so that this method can implement
        ''' IProductivenessDetailReport.GetCurrentData. Calls made through the interface or through
        ''' the base type both end up in the same base logic with unchanged arguments.
        ''' </summary>
        Public Shadows Function GetCurrentData(app As Application, viewId As Integer, showTotalProductivity As Boolean, options As DB.DTO.CalculateSlaveProductivityOptions, progressInfo As IProgress) As Object Implements IProductivenessDetailReport.GetCurrentData
            Return MyBase.GetCurrentData(app, viewId, showTotalProductivity, options, progressInfo)
        End Function

        ''' <summary>
        ''' This is the row type before conversion; GetConvertedRowType names the type that
        ''' ConvertDataSource produces, so the two must stay consistent with the converter.
        ''' </summary>
        Public Function GetRowType() As Type Implements ICustomXlsxExport.GetRowType
            Return GetType(ProductivenessDetailDataRow)
        End Function

        Public Function ConvertDataSource(originalData As IList(Of IReportDataRow)) As List(Of IReportDataRow) Implements ICustomXlsxExportConverter.ConvertDataSource
            Return ProductivenessExportToolBox.ConvertDetailReportDataSource(originalData)
        End Function

        Public Function GetConvertedRowType() As Type Implements ICustomXlsxExportConverter.GetConvertedRowType
            Return GetType(ProductivenessDetailExportDataRow)
        End Function
    End Class
End Namespace
