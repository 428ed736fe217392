Namespace Reporting
''' <summary>
''' Rows bind to ProductivenessDetailTierDataRow; Detail scripts load from resources.
''' </summary>
Public Class ProductivenessSlaveSubreport
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
End Class
End Namespace
