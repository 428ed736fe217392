' Supplies the tabular productivity report, which is meant for further processing of the data. It
' describes itself for report selection through a name, order, title, description and icon, and
' unpacks an untyped argument into the parameters of the base class data query. For XLSX export it
' names the row type, then converts those rows into export rows through a shared toolbox.
' ProductivenessDataSourceArgument carries the query parameters into GetDataSource.
' ProductivenessDetailTierDataRow holds one displayed tier or slave row.
Imports System.Drawing
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.DB.Models
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.Reporting.Export
Imports GARNELIA.WIN.Translate

Namespace Reporting
    Public Class ProductivenessTableReportProvider
        Inherits ProductivenessReportProviderBase(Of ProductivenessDetailTableReport)
        Implements IProductivenessDetailReport, ICustomXlsxExport, ICustomXlsxExportConverter

        Public Function GetRowType() As Type Implements ICustomXlsxExport.GetRowType
            Return GetType(ProductivenessDetailDataRow)
        End Function

        ''' <summary>
        ''' Conversion is delegated entirely to the toolbox, so the rows it returns must match the
        ''' type given by GetConvertedRowType.
        ''' </summary>
        Public Function ConvertDataSource(originalData As IList(Of IReportDataRow)) As List(Of IReportDataRow) Implements ICustomXlsxExportConverter.ConvertDataSource
            Return ProductivenessExportToolBox.ConvertDetailReportDataSource(originalData)
        End Function

        Public Function GetConvertedRowType() As Type Implements ICustomXlsxExportConverter.GetConvertedRowType
            Return GetType(ProductivenessDetailExportDataRow)
        End Function

        Public Overrides ReadOnly Property ReportDisplayName As String
            Get
                Dim translated As String = _T("Produktivität - Tabellarisch")
                Return _NT("Produktivität - Tabellarisch")
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayOrder As Integer
            Get
                Return 10
            End Get
        End Property

        Public Overrides ReadOnly Property Title As String
            Get
                Return _T("Tabellarische Darstellung der Daten")
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Return _T("Optimiert für die Weiterverarbeitung der Daten")
            End Get
        End Property

        Public Overrides ReadOnly Property Image As Image
            Get
                Return UIImageCache.Instance.ReportProductivenessDetail32x32
            End Get
        End Property

        Public Overrides Function GetDataSource(app As DB.Application, dataSourceArgument As Object, progressInfo As IProgress) As Object
            ' The implicit conversion fails with InvalidCastException if the argument is another
            ' type. If the argument is Nothing, the next line fails on the ViewId access.
            Dim arg As ProductivenessDataSourceArgument = dataSourceArgument
            Return GetCurrentData(app, arg.ViewId, arg.ShowTotalProductivity, arg.Options, progressInfo)
        End Function

        ''' <summary>
        ''' This declaration exposes the base calculation through the IProductivenessDetailReport
        ''' interface without changing its result.
        ''' </summary>
        Public Overloads Function GetCurrentData(app As GARNELIA.WIN.DB.Application, viewId As Integer, showTotalProductivity As Boolean, options As CalculateSlaveProductivityOptions, progressInfo As WIN.IProgress) As Object Implements IProductivenessDetailReport.GetCurrentData
            Return MyBase.GetCurrentData(app, viewId, showTotalProductivity, options, progressInfo)
        End Function
    End Class
    Public Class ProductivenessDataSourceArgument
        Public Property ViewId As Integer
        Public Property ShowTotalProductivity As Boolean
        Public Property Options As CalculateSlaveProductivityOptions

        Public Sub New()
        End Sub

        ''' <summary>
        ''' ShowTotalProductivity is not set here, so it stays False unless it is assigned
        ''' afterwards.
        ''' </summary>
        Public Sub New(viewId As Integer, options As CalculateSlaveProductivityOptions)
            Me.ViewId = viewId
            Me.Options = options
        End Sub
    End Class
    Public Class ProductivenessDetailTierDataRow
        Public Enum RowType
            TierInfo
            SlaveInfo
        End Enum

        Public Property DisplayPosition As Integer
        Public Property DisplayTimeInPercent As Boolean
        Public Property Type As RowType
        Public Property TierPos As Integer
        Public Property Blink As Boolean
        Public Property Name As String
        Public Property ActiveTime As Decimal
        Public Property ActiveTimeText As String
        Public Property ActiveTimePercentage As Decimal
        ''' <summary>
        ''' Both format strings default to empty rather than Nothing.
        ''' </summary>
        Public Property FormatString As String = ""
        Public Property XlsxFormatString As String = ""
        Public Property Color As Color

        Public ReadOnly Property DisplayValue As String
            Get
                ' The "0%" format multiplies by 100 and rounds, so a percentage of 0.256 shows as
                ' "26%". When the flag is off, the preformatted ActiveTimeText is shown instead.
                Return If(DisplayTimeInPercent, ActiveTimePercentage.ToString("0%"), ActiveTimeText)
            End Get
        End Property
    End Class
End Namespace
