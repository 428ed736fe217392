' Supplies the tabular total productivity report: it unpacks the caller's data-source argument and
' fetches the report data through the base class. For xlsx export, it names
' ProductivenessDetailDataRow as the original row type. It hands conversion of those rows to
' ProductivenessExportToolBox and names ProductivenessTotalExportDataRaw as the converted row
' type.
Imports GARNELIA.WIN.Reporting.Export
Imports GARNELIA.WIN.DB.DTO
Namespace Reporting
Public Class ProductivenessTotalTableReportProviderr
    Inherits ProductivenessReportProviderBase(Of ProductivenessTotalTableReport)
    Implements IProductivenessTotalReport, ICustomXlsxExport, ICustomXlsxExportConverter

    Public Overrides ReadOnly Property ReportDisplayName() As String
        Get
            Dim displayName As String = Translate._T("Produktivität - Tabellarisch (Summe)")
            Return Translate._NT("Produktivität - Tabellarisch (Summe)")
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayOrder() As Integer
        Get
            Return 10
        End Get
    End Property

    Public Overrides ReadOnly Property Title() As String
        Get
            Return Translate._T("Tabellarische Darstellung der Daten")
        End Get
    End Property

    Public Overrides ReadOnly Property Description() As String
        Get
            Return Translate._T("Optimiert für die Weiterverarbeitung der Daten")
        End Get
    End Property

    Public Overrides ReadOnly Property Image() As System.Drawing.Image
        Get
            Return UIImageCache.Instance.ReportProductivenessDetail32x32
        End Get
    End Property

    Public Overrides Function GetDataSource(app As DB.Application, dataSourceArgument As Object, progressInfo As IProgress) As Object
        ' DirectCast throws if the argument is of any other type; a Nothing argument passes the
        ' cast but fails on the member access below.
        Dim arg = DirectCast(dataSourceArgument, ProductivenessDataSourceArgument)
        Return GetCurrentData(app, arg.ViewId, arg.ShowTotalProductivity, arg.Options, progressInfo)
    End Function

    ''' <summary>
    ''' Shadows hides the base method so this one can be the interface implementation; it only
    ''' forwards, so base-typed and interface calls give the same data.
    ''' </summary>
    Public Shadows Function GetCurrentData(app As DB.Application, viewId As Integer, showTotalProductivity As Boolean, options As CalculateSlaveProductivityOptions, progressInfo As IProgress) As Object Implements IProductivenessTotalReport.GetCurrentData
        Return MyBase.GetCurrentData(app, viewId, showTotalProductivity, options, progressInfo)
    End Function

    Public Function GetRowType() As Type Implements ICustomXlsxExport.GetRowType
        Return GetType(ProductivenessDetailDataRow)
    End Function

    ''' <summary>
    ''' The rows returned here are expected to match GetConvertedRowType.
    ''' </summary>
    Public Function ConvertDataSource(originalData As IList(Of IReportDataRow)) As List(Of IReportDataRow) Implements ICustomXlsxExportConverter.ConvertDataSource
        Return ProductivenessExportToolBox.ConvertTotalReportDataSource(originalData)
    End Function

    ''' <summary>
    ''' Paired with ConvertDataSource; GetRowType describes the rows before conversion.
    ''' </summary>
    Public Function GetConvertedRowType() As Type Implements ICustomXlsxExportConverter.GetConvertedRowType
        Return GetType(ProductivenessTotalExportDataRaw)
    End Function

End Class
End Namespace
