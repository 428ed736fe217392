' Carries one rendered graph image, plus the selection, time range and shift text printed beside
' it in the runtime graph report.
Imports GARNELIA.WIN.DTO

Namespace Reporting
    Public Class SlaveRuntimeGraphDataRow
        Implements IReportDataRow

#Region "Properties"
        Public Property Selection As String
        Public Property ViewStartDate As DateTime
        Public Property ViewEndDate As DateTime
        Public Property Image As Image

        Public Property ShiftDisplayText As String

        Public Property IsDataRow As Boolean Implements IReportDataRow.IsDataRow

#End Region

        Public Sub New()
            ' This is set here because a Boolean auto-property would otherwise start as False.
            IsDataRow = True
        End Sub
    End Class
End Namespace
