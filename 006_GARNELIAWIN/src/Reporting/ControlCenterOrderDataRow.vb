' Holds one order row of the control center report for display and for xlsx export. Each property
' marked with XlsxExportColumnAttribute supplies a column header, a cell type and an optional
' number format, while the other properties carry no such attribute. The constructor flags the row
' as a data row, and two read-only properties derive their values from RemainingTime.
Imports DevExpress.XtraPrinting

Namespace Reporting

Public Class ControlCenterOrderDataRow
    Implements IReportDataRow

    Public Sub New()
        ' New rows always count as data rows, so a caller must set IsDataRow to False itself for
        ' any other kind of row.
        IsDataRow = True
    End Sub

    <XlsxExportColumnAttribute("Ansicht", XlsxExportCellType.Text)>
    Public Property ViewName As String
    Public Property IsDataRow As Boolean Implements IReportDataRow.IsDataRow
    <XlsxExportColumnAttribute("Maschine", XlsxExportCellType.Text)>
    Public Property SlaveName As String
    Public Property HaveOrder As Boolean

    <XlsxExportColumnAttribute("Auftragsnummer", XlsxExportCellType.Text)>
    Public Property Reference As String

    <XlsxExportColumnAttribute("Auftragsbezeichnung", XlsxExportCellType.Text)>
    Public Property Description As String

    <XlsxExportColumnAttribute("ID", XlsxExportCellType.Number)>
    Public Property Number As Integer

    <XlsxExportColumnAttribute("Erfüllungsgrad (%)", XlsxExportCellType.Number, XlsxExportCellFormat.NumberTwoDecimalPlaces)>
    Public Property Fulfillment As Decimal

    <XlsxExportColumnAttribute("Stückzahl (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
    Public Property CurrentAmount As Decimal

    Public Property TotalAmount As Decimal

    <XlsxExportColumnAttribute("Reststückzahl (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
    Public Property RemainingAmount As Decimal

    ''' <summary>
    ''' Feeds both RemainingGrossRuntimeInSeconds and RemainingTimeDisplayString, so changing it
    ''' changes the exported seconds and the displayed text together.
    ''' </summary>
    Public Property RemainingTime As TimeSpan

    <XlsxExportColumnAttribute("Brutto-Restlaufzeit (Sek.)", XlsxExportCellType.Number)>
    Public ReadOnly Property RemainingGrossRuntimeInSeconds As Long
        Get
            ' Exports the remaining time as a Long number of seconds produced by the shared
            ' helper, because the column is typed as a number rather than as a time.
            Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(RemainingTime).Value
        End Get
    End Property

    <XlsxExportColumnAttribute("Soll-Stückzahl (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
    Public Property TargetAmount As Decimal

    <XlsxExportColumnAttribute("Taktzeit Soll (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Second1Decimal)>
    Public Property TargetTimePerSignal As Decimal

    <XlsxExportColumnAttribute("Taktzeit Ist (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Second1Decimal)>
    Public Property RealTimePerSignal As Decimal?

    Public ReadOnly Property RemainingTimeDisplayString As String
        Get
            Return WIN.Util.FormatTimeSpanForDisplay(RemainingTime)
        End Get
    End Property

    Public Property AmountDecimals As Integer

End Class
End Namespace
