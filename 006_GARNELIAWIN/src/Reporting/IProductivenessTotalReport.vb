Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.DB.DTO

Namespace Reporting
''' <summary>
''' This has the same signature as the detail report, so one caller can pass identical arguments to
''' either.
''' </summary>
Public Interface IProductivenessTotalReport
    ''' <summary> Liefert die Datenquelle einer Gesamt-Produktivitätsberechnung auf Grundlage der <see cref="options" /> als <see cref="IList" />. </summary>
    Function GetCurrentData(app As Application, viewId As Integer, showTotalProductivity As Boolean, options As CalculateSlaveProductivityOptions, progressInfo As IProgress) As Object
End Interface
End Namespace
