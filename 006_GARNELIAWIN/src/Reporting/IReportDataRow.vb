' Contract for report rows, with a flag telling whether a row holds data.
Namespace Reporting
Public Interface IReportDataRow
    Property IsDataRow As Boolean
End Interface
End Namespace
