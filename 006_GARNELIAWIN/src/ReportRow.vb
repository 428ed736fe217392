''' <summary>
''' A row of the report list in the settings: the report's name and its provider.
''' </summary>
Public Class ReportRow
    Public Property Name As String
    Public Property Provider As Reporting.ReportProvider
End Class
