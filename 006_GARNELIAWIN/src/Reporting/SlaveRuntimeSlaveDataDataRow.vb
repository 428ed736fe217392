' Holds one row of a per-slave runtime report: an interval with start, end and duration, the view
' range it belongs to, four tier states with their display names, and clipping flags. Properties
' tagged with XlsxExportColumn carry a column header and cell type for spreadsheet export, while
' SlaveId, the view dates and the raw states have no such tag. Equals and GetHashCode fold the
' same fourteen fields, so two rows that differ only in Id, names, duration, AnyClipping or shift
' text still compare equal and hash alike.
Imports System
Imports System.Collections.Generic
Imports GARNELIA.WIN.DTO
Imports DevExpress.XtraCharts

Namespace Reporting
    Public Class SlaveRuntimeSlaveDataDataRow : Implements IReportDataRow
        ''' <summary>
        ''' IsDataRow starts True and the three clipping flags start False, so a fresh row is a data
        ''' row whose interval is not marked as clipped.
        ''' </summary>
        Public Sub New()
            IsDataRow = True
            ClipStartDate = False
            ClipEndDate = False
            AnyClipping = False
        End Sub

        ''' <summary>
        ''' Rows are equal when they are the same instance or every field folded into GetHashCode
        ''' matches, so equality only considers those fields.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o As SlaveRuntimeSlaveDataDataRow = TryCast(obj, SlaveRuntimeSlaveDataDataRow)
            If o Is Nothing Then
                Return False
            ElseIf MyBase.Equals(o) Then
                Return True
            Else
                ' Strings go through the default comparer, so two Nothing selections match. Id,
                ' SlaveName, Duration, the display names, AnyClipping and ShiftDisplayText are
                ' ignored.
                Return SlaveId = o.SlaveId AndAlso
                    EqualityComparer(Of String).Default.Equals(Selection, o.Selection) AndAlso
                    ViewStartDate = o.ViewStartDate AndAlso
                    ViewEndDate = o.ViewEndDate AndAlso
                    IsDataRow = o.IsDataRow AndAlso
                    StartDate = o.StartDate AndAlso
                    EndDate = o.EndDate AndAlso
                    StateError = o.StateError AndAlso
                    EqualityComparer(Of SlaveTierState).Default.Equals(State1, o.State1) AndAlso
                    EqualityComparer(Of SlaveTierState).Default.Equals(State2, o.State2) AndAlso
                    EqualityComparer(Of SlaveTierState).Default.Equals(State3, o.State3) AndAlso
                    EqualityComparer(Of SlaveTierState).Default.Equals(State4, o.State4) AndAlso
                    ClipStartDate = o.ClipStartDate AndAlso
                    ClipEndDate = o.ClipEndDate
            End If
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Each step multiplies the running value, adds a field hash, then folds the Long back
            ' to a 32-bit hash. Products therefore stay below about 3.3e18 and never overflow
            ' Long.
            Dim hash As Long = -423772970L
            hash = (hash * -1521134295L + EqualityComparer(Of Integer).Default.GetHashCode(SlaveId)).GetHashCode()
            ' A Nothing Selection contributes 0 through the default comparer.
            hash = (hash * -1521134295L + EqualityComparer(Of String).Default.GetHashCode(Selection)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of DateTime).Default.GetHashCode(ViewStartDate)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of DateTime).Default.GetHashCode(ViewEndDate)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of Boolean).Default.GetHashCode(IsDataRow)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of DateTime).Default.GetHashCode(StartDate)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of DateTime).Default.GetHashCode(EndDate)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of Boolean).Default.GetHashCode(StateError)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of SlaveTierState).Default.GetHashCode(State1)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of SlaveTierState).Default.GetHashCode(State2)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of SlaveTierState).Default.GetHashCode(State3)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of SlaveTierState).Default.GetHashCode(State4)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of Boolean).Default.GetHashCode(ClipStartDate)).GetHashCode()
            hash = (hash * -1521134295L + EqualityComparer(Of Boolean).Default.GetHashCode(ClipEndDate)).GetHashCode()
            ' hash always holds a value from Long.GetHashCode, which is in Integer range, so CInt
            ' cannot overflow.
            Return CInt(hash)
        End Function

        <XlsxExportColumn("Interne ID", XlsxExportCellType.Number)>
        Public Property Id As Integer
        ''' <summary>
        ''' Used for equality but not exported; SlaveName carries the exported machine label.
        ''' </summary>
        Public Property SlaveId As Integer

        <XlsxExportColumn("Maschine", XlsxExportCellType.Text)>
        Public Property SlaveName As String

        <XlsxExportColumn("Auswahl", XlsxExportCellType.Text)>
        Public Property Selection As String
        ''' <summary>
        ''' The view range is compared in Equals yet not exported.
        ''' </summary>
        Public Property ViewStartDate As DateTime
        Public Property ViewEndDate As DateTime

        Public Property IsDataRow As Boolean Implements IReportDataRow.IsDataRow

        <XlsxExportColumn("Start", XlsxExportCellType.DateTime)>
        Public Property StartDate As DateTime

        <XlsxExportColumn("Ende", XlsxExportCellType.DateTime)>
        Public Property EndDate As DateTime
        ''' <summary>
        ''' Nullable. It feeds both DurationSeconds for export and DurationString for display, and
        ''' is not compared.
        ''' </summary>
        Public Property Duration As TimeSpan?

        <XlsxExportColumn("Dauer (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
        Public ReadOnly Property DurationSeconds As Long?
            Get
                ' Computed from Duration on each read, so it has no setter and always matches
                ' Duration.
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(Duration)
            End Get
        End Property

        Public ReadOnly Property DurationString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(Duration)
            End Get
        End Property

        <XlsxExportColumn("Stufe 1", XlsxExportCellType.Text)>
        Public Property StateDisplayName1 As String

        <XlsxExportColumn("Stufe 2", XlsxExportCellType.Text)>
        Public Property StateDisplayName2 As String

        <XlsxExportColumn("Stufe 3", XlsxExportCellType.Text)>
        Public Property StateDisplayName3 As String

        <XlsxExportColumn("Stufe 4", XlsxExportCellType.Text)>
        Public Property StateDisplayName4 As String
        ''' <summary>
        ''' StateError and State1 to State4 take part in equality, while their display names above
        ''' are only exported.
        ''' </summary>
        Public Property StateError As Boolean
        Public Property State1 As SlaveTierState
        Public Property State2 As SlaveTierState
        Public Property State3 As SlaveTierState
        Public Property State4 As SlaveTierState
        Public Property ClipStartDate As Boolean
        Public Property ClipEndDate As Boolean
        ''' <summary>
        ''' Unlike ClipStartDate and ClipEndDate, AnyClipping is outside equality and the hash.
        ''' </summary>
        Public Property AnyClipping As Boolean
        ''' <summary>
        ''' Neither exported nor compared.
        ''' </summary>
        Public Property ShiftDisplayText As String
    End Class
End Namespace
