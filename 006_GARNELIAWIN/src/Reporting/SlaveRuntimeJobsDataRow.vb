' Represents one job row of the runtime report: a machine, a period, the actual and target counts
' for that period, and the order running in it. Properties marked XlsxExportColumn carry the
' column header, cell type and optional format used when the row is exported to a spreadsheet. The
' order columns and the selection are not stored on the row. They are read through from the Order
' and HeaderInfo objects at access time, so they reflect any later change to those objects.
Imports GARNELIA.WIN.DTO

Namespace Reporting
    Public Class SlaveRuntimeJobsDataRow
        Implements IReportDataRow

        ''' <summary>
        ''' The header info is fixed at construction, so all rows built with the same instance show
        ''' the same selection text.
        ''' </summary>
        Public Sub New(headerInfo As SlaveRuntimeReportHeaderInfo)
            _HeaderInfo = headerInfo
        End Sub


        Public ReadOnly Property HeaderInfo As SlaveRuntimeReportHeaderInfo
        Public Property SlaveId As Integer
        <XlsxExportColumn("Maschine", XlsxExportCellType.Text)>
        Public Property SlaveName As String
        <XlsxExportColumn("Auswahl", XlsxExportCellType.Text)>
        Public ReadOnly Property Selection As String
            Get
                ' Returns Nothing when no header info was passed to the constructor.
                Return HeaderInfo?.ViewName
            End Get
        End Property
        Public Property IsDataRow As Boolean = True Implements IReportDataRow.IsDataRow

        <XlsxExportColumn("Start", XlsxExportCellType.DateTime)>
        Public Property StartDate As DateTime
        <XlsxExportColumn("Ende", XlsxExportCellType.DateTime)>
        Public Property EndDate As DateTime
        <XlsxExportColumn("Ist Stückzahl Zeitraum (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
        Public Property RealCounterValue As Decimal
        <XlsxExportColumn("Soll Stückzahl Zeitraum (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
        Public Property TargetCounterValue As Decimal

        ''' <summary>
        ''' Like every order column below, this returns Nothing instead of throwing when Order is
        ''' not set.
        ''' </summary>
        <XlsxExportColumn("Ist Stückzahl Auftrag (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
        Public ReadOnly Property OrderRealCounterValue As Decimal?
            Get
                Return Order?.RawRealAmount
            End Get
        End Property
        <XlsxExportColumn("Soll Stückzahl Auftrag (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
        Public ReadOnly Property OrderTargetCounterValue As Decimal?
            Get
                Return Order?.TargetAmount
            End Get
        End Property

        <XlsxExportColumn("Auftrag", XlsxExportCellType.Text)>
        Public ReadOnly Property OrderReference As String
            Get
                Return Order?.Reference
            End Get
        End Property

        <XlsxExportColumn("ID", XlsxExportCellType.Number)>
        Public ReadOnly Property OrderNumber As Integer?
            Get
                Return Order?.Number
            End Get
        End Property

        <XlsxExportColumn("Interne ID", XlsxExportCellType.Number)>
        Public ReadOnly Property OrderId As Integer?
            Get
                Return Order?.Id
            End Get
        End Property

        Public Property Order As OrderProperties

        ''' <summary>
        ''' Both flags start as False, and this class only stores them without acting on them.
        ''' </summary>
        Public Property ClipStartDate As Boolean = False
        Public Property ClipEndDate As Boolean = False

    End Class
End Namespace
