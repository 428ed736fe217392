' Contract letting a custom XLSX export name the row type it uses.
Namespace Reporting.Export
Public Interface ICustomXlsxExport
    Function GetRowType() As Type
End Interface
End Namespace
