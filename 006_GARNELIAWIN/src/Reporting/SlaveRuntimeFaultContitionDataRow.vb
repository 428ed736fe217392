' Holds one report row with a machine, a fault reason, a count and a duration. Only properties
' with XlsxExportColumn go into the spreadsheet export. The view dates, slave id and duration text
' are not marked. The nullable duration feeds both the display text and the exported seconds.
Namespace Reporting
Public Class SlaveRuntimeFaultContitionDataRow
    Implements IReportDataRow

    Public Sub New()
        ' New rows always count as data rows.
        IsDataRow = True
    End Sub
    <XlsxExportColumn("Interne ID", XlsxExportCellType.Number)>
    Public Property FaultConditionId As Int32
    <XlsxExportColumn("Auswahl", XlsxExportCellType.Text)>
    Public Property Selection As String
    Public Property ViewStartDate As Date
    Public Property ViewEndDate As Date
    Public Property IsDataRow As Boolean Implements IReportDataRow.IsDataRow
    Public Property SlaveId As Int32
    <XlsxExportColumn("Maschine", XlsxExportCellType.Text)>
    Public Property SlaveName As String

    <XlsxExportColumn("Störgrund", XlsxExportCellType.Text)>
    Public Property FaultCondition As String
    ''' <summary>
    ''' Both derived properties below read this value, so it is the one to set.
    ''' </summary>
    Public Property FaultConditionDuration As TimeSpan?
    Public ReadOnly Property FaultConditionDurationString As String
        Get
            Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(FaultConditionDuration)
        End Get
    End Property
    ''' <summary>
    ''' Read-only and computed, so the exported seconds always follow FaultConditionDuration.
    ''' </summary>
    <XlsxExportColumn("Dauer (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
    Public ReadOnly Property FaultConditionDurationSeconds As Long?
        Get
            Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(FaultConditionDuration)
        End Get
    End Property

    <XlsxExportColumn("Anzahl", XlsxExportCellType.Number)>
    Public Property Count As Integer

End Class
End Namespace
