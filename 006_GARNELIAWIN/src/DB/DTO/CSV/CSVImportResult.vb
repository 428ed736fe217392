' Pairs the line definition an import used with its imported-row count.
Namespace DB.DTO.CSV
Public Class CSVImportResult

    Property LineDefinition As CSVLineDefinition

    Property RowsImported As Integer


End Class
End Namespace
