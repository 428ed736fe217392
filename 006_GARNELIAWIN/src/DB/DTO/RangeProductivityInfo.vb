' Carries productivity figures for a range as Decimal values; the class computes none of them, so
' callers must fill each one.
Namespace DB.DTO
Public Class RangeProductivityInfo
    Public Property Productivity As Decimal
    Public Property RealSignalCount As Decimal
    Public Property TargetSignalCount As Decimal
    Public Property RealTimePerSignal As Decimal
    Public Property TargetTimePerSignal As Decimal
    Public Property TotalTime As Decimal
End Class
End Namespace
