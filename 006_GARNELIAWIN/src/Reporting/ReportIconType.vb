' Icon kinds for reports, with None as the first value, zero.
Namespace Reporting
Public Enum ReportIconType
    None
    Material
    Chart
    MaterialUsage
    ShelfUnit
End Enum
End Namespace
