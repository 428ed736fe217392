' Carries one CSV row's number, its resulting order, and duplicate and skip flags, both initially
' false.
Imports GARNELIA.WIN.DTO

Namespace DB.DTO.CSV
Public Class CSVOrderImportInfo

    Property RowNumber As Integer
    Property Order As OrderProperties = Nothing
    Property Duplicate As Boolean = False
    Property Skip As Boolean = False

End Class
End Namespace
