' Stand-in for the WIN service's report data calls of the client's reports.
Imports GARNELIA.WIN
Imports GARNELIA.WIN.DTO

Partial Public Class WinService

    ''' <summary>One row per order that ran on a selected slave within the time span, cut to the span.</summary>
    Public Function GetSlaveRuntimeJobsReportData(options As SlaveRuntimeJobsReportOptions) As List(Of SlaveRuntimeJobsReportDataRow)
        Dim result As New List(Of SlaveRuntimeJobsReportDataRow)
        For Each slaveId As Integer In If(options.SelectedSlaves, New Integer() {})
            Dim orders As DataTable = mHost.DB.GetDataTable("SELECT o.[id], o.[number], o.[reference], o.[description], o.[targetAmount], o.[piecesPerSignal], o.[realSignals], o.[realBeginTime], o.[realEndTime], s.[name] " &
                "FROM [order] o INNER JOIN [slaveDevice] s ON s.[id]=o.[slaveId] WHERE o.[slaveId]=? AND o.[realBeginTime]<? AND (o.[realEndTime] IS NULL OR o.[realEndTime]>?) ORDER BY o.[realBeginTime]",
                slaveId, options.EndDate, options.StartDate)
            For Each row As DataRow In orders.Rows
                Dim begin As Date = CDate(row("realBeginTime"))
                Dim [end] As Date = If(IsDBNull(row("realEndTime")), Now, CDate(row("realEndTime")))
                Dim order As New OrderProperties With {.Id = CInt(row("id")), .Number = row("number").ToString(), .Reference = row("reference").ToString(),
                    .Description = row("description").ToString(), .SlaveId = CShort(slaveId), .SlaveName = row("name").ToString(), .TargetAmount = CDec(row("targetAmount")),
                    .PiecesPerSignal = CDec(row("piecesPerSignal")), .RealSignals = CInt(row("realSignals")), .RealBeginTime = begin, .RealEndTime = If(IsDBNull(row("realEndTime")), CType(Nothing, Date?), [end])}
                result.Add(New SlaveRuntimeJobsReportDataRow With {.SlaveId = CShort(slaveId), .SlaveName = order.SlaveName, .OrderDto = order,
                    .StartDate = If(begin < options.StartDate, options.StartDate, begin), .EndDate = If([end] > options.EndDate, options.EndDate, [end]),
                    .ClipStartDate = begin < options.StartDate, .ClipEndDate = [end] > options.EndDate,
                    .RealCounterValue = order.RealSignals * order.PiecesPerSignal, .TargetCounterValue = order.TargetAmount})
            Next
        Next
        Return result
    End Function

End Class
