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

    ''' <summary>The state box of a row shows the row's colour, hatched while it blinks.</summary>
    Private Sub Detail_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles Detail.BeforePrint
        Dim row = TryCast(GetCurrentRow(), ProductivenessDetailTierDataRow)
        If row Is Nothing Then Return
        TierStateImage.Color = row.Color
        TierStateImage.State = If(row.Blink, DTO.SlaveTierState.Blink, DTO.SlaveTierState.On)
    End Sub
End Class
End Namespace
