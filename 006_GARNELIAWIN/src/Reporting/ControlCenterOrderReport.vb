Imports System.ComponentModel
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UI
Imports GARNELIA.WIN.Connector

Namespace Reporting
''' <summary>
''' Labels bind by property-name strings; renaming ControlCenterOrderDataRow members breaks them.
''' </summary>
Public Class ControlCenterOrderReport
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

End Class
End Namespace
