' Runs before the page header and each detail band prints in a DevExpress report. Both handlers
' first call the shared text helpers. The detail handler then shows the band only for real job
' data rows, updates a clip warning from non-data rows, and marks clipped start or end dates with
' an asterisk.
Imports DevExpress.XtraReports.UI

Namespace Reporting
Public Class SlaveRuntimeJobsReport
    Private Sub PageHeader_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PageHeader.BeforePrint
        SlaveRuntimeReportTexts.PrintHeader(Me)
    End Sub

    Private Sub Detail_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles Detail.BeforePrint
        SlaveRuntimeReportTexts.PrintRow(Me)
        Dim reportRow = GetCurrentRow()
        If reportRow Is Nothing Then
            Detail.Visible = False
            Return
        End If

        Dim dataRow = TryCast(reportRow, SlaveRuntimeJobsDataRow)
        If dataRow Is Nothing Then
            Detail.Visible = False
            Return
        End If

        ' Non-data rows never print; each one resets the warning, so the last one processed
        ' decides its visibility.
        If Not dataRow.IsDataRow Then
            ClipWarningLabel.Visible = dataRow.HeaderInfo.AnyClipping
            Detail.Visible = False
            Return
        End If

        ' This must be set explicitly because an earlier row may have hidden the same Detail band.
        Detail.Visible = True

        TargetCounterLabel.Visible = dataRow.Order IsNot Nothing

        If dataRow.ClipStartDate Then
            ' "{0}*" prints the bound value followed by "*". The Else branch restores plain "{0}"
            ' because the binding is reused for every row.
            StartDateLabel.DataBindings(Translate._C("Text")).FormatString = Translate._C("{0}*")
        Else
            StartDateLabel.DataBindings(Translate._C("Text")).FormatString = Translate._C("{0}")
        End If

        If dataRow.ClipEndDate Then
            EndDateLabel.DataBindings(Translate._C("Text")).FormatString = Translate._C("{0}*")
        Else
            EndDateLabel.DataBindings(Translate._C("Text")).FormatString = Translate._C("{0}")
        End If

    End Sub

End Class
End Namespace
