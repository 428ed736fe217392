Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.DB.DTO

Namespace Reporting
''' <summary>
''' viewId and showTotalProductivity are passed alongside options; the result is an IList typed As
''' Object.
''' </summary>
Public Interface IProductivenessDetailReport
    ''' <summary> Liefert die Datenquelle einer detaillierten Produktivitätsberechnung auf Grundlage der <see cref="options" /> als <see cref="IList" />. </summary>
    Function GetCurrentData(app As Application, viewId As Integer, showTotalProductivity As Boolean, options As CalculateSlaveProductivityOptions, progressInfo As IProgress) As Object
End Interface
End Namespace
