' Plugs the reports into the DevExpress report storage, so report definitions are read from and
' written back to report providers instead of files. A URL is a report's internal name, resolved
' by GetReportProvider, and unknown names raise FileNotFoundException on both load and save. The
' storage only takes effect after Register installs it globally, and it does not support creating
' new reports.
Imports System.ComponentModel
Imports DevExpress.XtraReports.Extensions
Imports DevExpress.XtraReports.UI
Imports System.IO

Namespace Reporting
Public Class DbStorage
    Inherits ReportStorageExtension

    Public Shared Sub Register()
        ReportStorageExtension.RegisterExtensionGlobal(New DbStorage())
    End Sub

    Public Overrides Function CanSetData(url As String) As Boolean
        Return IsValidUrl(url)
    End Function

    Public Overrides Function GetData(url As String) As Byte()
        Dim report As ReportProvider = GetReportProvider(url)

        If report Is Nothing Then
            Throw New FileNotFoundException()
        End If

        Return report.GetReportDefinition
    End Function

    Public Overrides Function GetStandardUrls(context As ITypeDescriptorContext) As String()
        ' Offers every provider's internal name as a selectable URL.
        Return GetReportProvider().Select(Function(qItem) qItem.ReportInternalName).ToArray
    End Function

    Public Overrides Function GetStandardUrlsSupported(context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Sub SetData(report As XtraReport, url As String)
        Dim reportProvider = GetReportProvider(url)
        If reportProvider Is Nothing Then
            Throw New FileNotFoundException()
        End If

        reportProvider.SaveReport(report)
    End Sub

    Public Overrides Function GetNewUrl() As String
        Throw New NotSupportedException()
    End Function

    Public Overrides Function SetNewData(report As XtraReport, defaultUrl As String) As String
        Throw New NotSupportedException()
    End Function

    Public Overrides Function IsValidUrl(url As String) As Boolean
        Return GetReportProvider(url) IsNot Nothing
    End Function

End Class
End Namespace
