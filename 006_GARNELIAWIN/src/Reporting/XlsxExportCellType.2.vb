' Value kinds for cells in an XLSX export, from Text to TimeSpan.
Namespace Reporting
Public Enum XlsxExportCellType
    Text
    Number
    Bool
    DateTime
    TimeSpan
End Enum
End Namespace
