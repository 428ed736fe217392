' Holds three chart-data settings that are fixed once in the constructor: a productivity-only
' flag, a flag to ignore entries not evaluated, and an entry cap that stays Nothing unless one is
' passed.
Imports WIN.Common.Extensions
Imports GARNELIA.WIN.Constants
Imports WIN.Common

Public Class ChartDataServiceOptions

    Public Sub New(onlyProductivity As Boolean, ignoreNotEvaluated As Boolean, Optional maxEntries As Integer? = Nothing)
        Me.OnlyProductivity = onlyProductivity
        Me.IgnoreNotEvaluated = ignoreNotEvaluated
        Me.MaxEntries = maxEntries
    End Sub

    Public ReadOnly Property OnlyProductivity As Boolean
    Public ReadOnly Property IgnoreNotEvaluated As Boolean
    Public ReadOnly Property MaxEntries As Integer?
End Class
