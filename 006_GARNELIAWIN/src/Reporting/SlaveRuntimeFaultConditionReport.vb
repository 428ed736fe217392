Namespace Reporting
''' <summary>
''' Rows are SlaveRuntimeFaultContitionDataRow; the header and detail texts come from the current row.
''' </summary>
Public Class SlaveRuntimeFaultConditionReport

    Private Sub PrintHeader(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PageHeaderBand.BeforePrint
        SlaveRuntimeReportTexts.PrintHeader(Me)
    End Sub

    Private Sub PrintRow(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles Detail.BeforePrint
        SlaveRuntimeReportTexts.PrintRow(Me)
    End Sub

End Class
End Namespace
