' Holds two flags saying whether an end time and whether an end quantity were preset, and turns
' them into one of four display texts passed through _T.
Namespace Reporting
    Public Class EndTypeInfo
        Sub New(ByVal autoStopTimeEnabled As Boolean, ByVal autoStopTargetAmount As Boolean)

            Me.AutoStopTargetAmount = autoStopTargetAmount
            Me.AutoStopTimeEnabled = autoStopTimeEnabled
        End Sub
        Public ReadOnly Property AutoStopTimeEnabled As Boolean

        Public ReadOnly Property AutoStopTargetAmount As Boolean


        Public Overrides Function ToString() As String
            ' The combined case is tested first because the single-flag checks below would
            ' otherwise catch it. For example, True/True gives the combined text, True/False gives
            ' the end-time text, and False/False falls through to the manual-end text.
            If AutoStopTimeEnabled AndAlso AutoStopTargetAmount Then Return _T("Endzeit und -stückzahl vorgegeben")
            If AutoStopTimeEnabled Then Return _T("Endzeit vorgegeben")
            If AutoStopTargetAmount Then Return _T("Endstückzahl vorgegeben")
            Return _T("Manuelles Ende")
        End Function
    End Class
End Namespace
