Namespace Reporting
''' <summary>
''' Rows are SlaveRuntimeGraphDataRow; the header texts come from the current row.
''' </summary>
Public Class SlaveRuntimeGraphReport

    Private Sub PrintHeader(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PageHeader.BeforePrint
        SlaveRuntimeReportTexts.PrintHeader(Me)
    End Sub

End Class
End Namespace
