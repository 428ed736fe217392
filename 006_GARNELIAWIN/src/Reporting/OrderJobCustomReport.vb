Imports DevExpress.XtraReports.UI

Namespace Reporting
''' <summary>
''' Layout and styles live in the designer partial; the provider adds a label per selected field
''' (its FieldMap in Tag), whose format follows each row's amount decimals and state.
''' </summary>
Public Class OrderJobCustomReport

    Private Sub DetailBand_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles DetailBand.BeforePrint
        Dim item As OrderJobCustomReportDataRow = TryCast(GetCurrentRow(), OrderJobCustomReportDataRow)
        If item Is Nothing Then Return
        For Each label As XRLabel In DetailBand.Controls.OfType(Of XRLabel)().Where(Function(l) TypeOf l.Tag Is FieldMap)
            Dim fm As FieldMap = DirectCast(label.Tag, FieldMap)
            Dim format As String = If(fm.UseAmountDecimals, "{0:n" & item.AmountDecimals & "}", If(fm.FormatString = "", "{0}", fm.FormatString))
            label.DataBindings("Text").FormatString = If(fm.EstimationPrefix AndAlso item.State = OrderState.Working, _T("ca. %1", format), format)
        Next
    End Sub

End Class
End Namespace
