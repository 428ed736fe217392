Imports DevExpress.XtraReports.UI

Namespace Reporting

    ''' <summary>
    ''' What the runtime reports' scripts did: the page header names the selection and the period of
    ''' the current row, the detail band prints the slave's name and data rows only, the footer warns
    ''' of clipped entries.
    ''' </summary>
    Friend Module SlaveRuntimeReportTexts

        Public Sub PrintHeader(report As XtraReport)
            Dim row As Object = report.GetCurrentRow()
            If row Is Nothing Then Return
            Dim header As Object = If(GetValue(row, "HeaderInfo"), row)
            SetText(report, "ViewNameLabel", If(GetValue(row, "Selection"), GetValue(header, "ViewName")))
            SetText(report, "ReportOptionsLabel", _T("Zeitraum: %1 - %2", GetValue(header, "ViewStartDate"), GetValue(header, "ViewEndDate")))
            Dim clipWarning As XRControl = report.FindControl("ClipWarningLabel", True)
            If clipWarning IsNot Nothing Then clipWarning.Visible = CBool(If(GetValue(header, "AnyClipping"), False))
        End Sub

        Public Sub PrintRow(report As XtraReport)
            Dim row As Object = report.GetCurrentRow()
            If row Is Nothing Then Return
            SetText(report, "SlaveNameLabel", GetValue(row, "SlaveName"))
            report.Bands(BandKind.Detail).Visible = CBool(GetValue(row, "IsDataRow"))
        End Sub

        Private Function GetValue(item As Object, name As String) As Object
            Return item.GetType().GetProperty(name)?.GetValue(item)
        End Function

        Private Sub SetText(report As XtraReport, name As String, value As Object)
            Dim label As XRControl = report.FindControl(name, True)
            If label IsNot Nothing Then label.Text = CStr(value)
        End Sub

    End Module

End Namespace
