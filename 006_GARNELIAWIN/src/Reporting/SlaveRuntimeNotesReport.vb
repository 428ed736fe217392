Namespace Reporting
''' <summary>
''' Rows are SlaveRuntimeNotesDataRow; the header and detail texts come from the current row.
''' </summary>
Public Class SlaveRuntimeNotesReport

    Private Sub PrintRow(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PageHeader.BeforePrint, Detail.BeforePrint
        SlaveRuntimeReportTexts.PrintRow(Me)
    End Sub

End Class
End Namespace
