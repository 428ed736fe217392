Namespace Reporting
''' <summary>
''' Rows are SlaveRuntimeNotesDataRow; the header and detail texts come from the current row.
''' </summary>
Public Class SlaveRuntimeNotesReport

    Private Sub PrintHeader(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PageHeader.BeforePrint
        SlaveRuntimeReportTexts.PrintHeader(Me)
    End Sub

    Private Sub PrintRow(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles Detail.BeforePrint
        SlaveRuntimeReportTexts.PrintRow(Me)
    End Sub

End Class
End Namespace
