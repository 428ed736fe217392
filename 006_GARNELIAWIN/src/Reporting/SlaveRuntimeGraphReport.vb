Imports DevExpress.XtraReports.UI

Namespace Reporting
''' <summary>
''' Layout and bindings live in the designer part; rows are SlaveRuntimeGraphDataRow.
''' </summary>
Public Class SlaveRuntimeGraphReport
End Class
End Namespace
