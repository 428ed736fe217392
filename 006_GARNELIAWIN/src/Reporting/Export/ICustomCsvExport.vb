' Contract for writing given data to a CSV file with options, returning success.
Imports GARNELIA.WIN.DB

Namespace Reporting.Export
Public Interface ICustomCSVExport

    Function ExportCSV(filename As String, data As Object, options As CSVExportOptions) As Boolean

End Interface
End Namespace
