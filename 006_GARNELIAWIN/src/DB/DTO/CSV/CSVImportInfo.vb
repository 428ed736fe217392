' Holds the state for one CSV import: the file and its stream, the database, the application, the
' line layout, the row count, the collected orders and the encoding.
Imports GARNELIA.WIN.Data

Namespace DB.DTO.CSV
Public Class CSVImportInfo
    Property Filename As String
    Property FileStream As System.IO.FileStream
    Property DB As SqlDatabase
    Property App As Application
    Property LineDefinition As CSVLineDefinition

    Property RowCount As Integer
    Property Orders As List(Of CSVOrderImportInfo)

    Property Encoding As System.Text.Encoding = System.Text.Encoding.Default
End Class
End Namespace
