' Bundles the inputs for a slave runtime report: the slave ids, an optional view id, a date range,
' a selection label, an optional graph generator and shift filter details with their display text.
Imports System
Imports GARNELIA.WIN.DTO
Imports DevExpress.XtraCharts

Namespace Reporting
    Public Class SlaveRuntimeDataSourceArgument

        Public Property SlaveIds As Integer()
        Public Property ViewId As Integer?
        Public Property StartDate As DateTime
        Public Property EndDate As DateTime
        Public Property Selection As String
        Public Property GraphGenerator As ISlaveRuntimeGraphGenerator = Nothing
        Public Property ShiftSelectionDisplayText As String
        Public Property ShiftFilterInfo As ResolveSlaveShiftOptions
    End Class
End Namespace
