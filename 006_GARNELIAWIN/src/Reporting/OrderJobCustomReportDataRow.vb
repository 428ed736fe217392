' A row for the order job report, built from one DTO.OrderStatistic. The constructor copies the
' order's values into read-only properties; only IsDataRow can be set afterwards. Each stored
' nullable TimeSpan is exposed again through getters that compute on every read: a minutes
' (Double?) or seconds (Long?) number for the spreadsheet export, and a display string. Both
' conversions are done by GARNELIA.WIN.Util helpers. Fourteen properties carry XlsxExportColumn
' attributes, which give each export column its header text, cell type and number format.
Imports GARNELIA.WIN.Reporting
Imports DevExpress.XtraReports.UI

Namespace Reporting

    ''' <summary>
    ''' Read-only snapshot of one order's statistics. Every property except IsDataRow is assigned
    ''' only in the constructor, and the derived getters read only this row's own stored values.
    ''' </summary>
    Public Class OrderJobCustomReportDataRow
        Implements IReportDataRow
        Implements IOrderJobCSVReportDataRow

#Region "Properties"

        ''' <summary>
        ''' The only settable property. It starts True and is not touched by the constructor, so any
        ''' other value must be set by the caller after construction.
        ''' </summary>
        Public Property IsDataRow As Boolean = True Implements IReportDataRow.IsDataRow

        ''' <summary>
        ''' Export column for how the order ends. It has no backing field and is rebuilt on each
        ''' read from the two auto-stop flags.
        ''' </summary>
        <XlsxExportColumn("Endtyp", XlsxExportCellType.Text)>
        Public ReadOnly Property EndTypeText As String Implements IOrderJobCSVReportDataRow.EndTypeText
            Get
                ' Argument order matters: the time flag goes first and the target-amount flag
                ' second. The text comes entirely from EndTypeInfo.ToString.
                Return New EndTypeInfo(AutoStopTimeEnabled, AutoStopTargetAmount).ToString()
            End Get
        End Property

        Public ReadOnly Property Id As Integer Implements IOrderCSVReportDataRow.Id

        Public ReadOnly Property Number As Integer Implements IOrderCSVReportDataRow.Number

        Public ReadOnly Property Reference As String Implements IOrderCSVReportDataRow.Reference

        Public ReadOnly Property Description As String Implements IOrderCSVReportDataRow.Description

        Public ReadOnly Property State As OrderState Implements IOrderCSVReportDataRow.State

        Public ReadOnly Property StateName As String = "" Implements IOrderCSVReportDataRow.StateName

        Public ReadOnly Property SlaveId As Short? = Nothing Implements IOrderCSVReportDataRow.SlaveId

        Public ReadOnly Property CounterDataCleared As Boolean = False Implements IOrderCSVReportDataRow.CounterDataCleared

        ''' <summary>
        ''' The constructor never leaves this empty: a Nothing or empty source name is replaced by
        ''' the translated "&lt;Nicht zugeordnet&gt;" text.
        ''' </summary>
        Public ReadOnly Property SlaveName As String = "" Implements IOrderCSVReportDataRow.SlaveName

        Public ReadOnly Property Factor As Decimal = 1D Implements IOrderCSVReportDataRow.Factor

        Public ReadOnly Property CorrectionAmount As Decimal = 0 Implements IOrderCSVReportDataRow.CorrectionAmount

        Public ReadOnly Property AmountDecimals As Integer Implements IOrderCSVReportDataRow.AmountDecimals
        ''' <summary>
        ''' Together with AutoStopTargetAmount on the next line, this flag is the only input to
        ''' EndTypeText.
        ''' </summary>
        Public ReadOnly Property AutoStopTimeEnabled As Boolean Implements IOrderCSVReportDataRow.AutoStopTimeEnabled
        Public ReadOnly Property AutoStopTargetAmount As Boolean Implements IOrderCSVReportDataRow.AutoStopTargetAmount

        Public ReadOnly Property TargetCurrentAmount As Decimal = 0 Implements IOrderCSVReportDataRow.TargetCurrentAmount

        Public ReadOnly Property RealCurrentAmount As Decimal = 0 Implements IOrderCSVReportDataRow.RealCurrentAmount

        Public ReadOnly Property RealCurrentProductionTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.RealCurrentProductionTime

        Public ReadOnly Property RealCurrentTimePerSignal As Decimal? = Nothing Implements IOrderCSVReportDataRow.RealCurrentTimePerSignal

        Public ReadOnly Property TargetTimePerSignal As Decimal = 0 Implements IOrderCSVReportDataRow.TargetTimePerSignal

        Public ReadOnly Property RealCurrentProductivity As Decimal? = Nothing Implements IOrderCSVReportDataRow.RealCurrentProductivity

        Public ReadOnly Property RealCurrentCompletition As Decimal = 0 Implements IOrderCSVReportDataRow.RealCurrentCompletition

        Public ReadOnly Property RealTotalCompletition As Decimal = 0 Implements IOrderCSVReportDataRow.RealTotalCompletition

        Public ReadOnly Property TargetSetupTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.TargetSetupTime

        Public ReadOnly Property RealBeginTime As DateTime? = Nothing Implements IOrderCSVReportDataRow.RealBeginTime

        Public ReadOnly Property TargetBeginTime As DateTime? = Nothing Implements IOrderCSVReportDataRow.TargetBeginTime

        Public ReadOnly Property TargetProductionTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.TargetProductionTime

        Public ReadOnly Property TargetNetProductionTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.TargetNetProductionTime

        Public ReadOnly Property RealEndTime As DateTime? = Nothing Implements IOrderCSVReportDataRow.RealEndTime

        Public ReadOnly Property TargetEndTime As DateTime? = Nothing Implements IOrderCSVReportDataRow.TargetEndTime

        Public ReadOnly Property TargetProductivity As Decimal = 100 Implements IOrderCSVReportDataRow.TargetProductivity

        Public ReadOnly Property RealTotalProductionTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.RealTotalProductionTime

        Public ReadOnly Property RealTotalNetProductionTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.RealTotalNetProductionTime

        Public ReadOnly Property RealSetupTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.RealSetupTime

        ''' <summary>
        ''' The column headed as gross actual setup time is computed from RealSetupTime. The net
        ''' actual value comes from RealNetSetupTime further down.
        ''' </summary>
        <XlsxExportColumn("Ist Rüstzeit (Brutto Min.)", XlsxExportCellType.Number, XlsxExportCellFormat.Minutes)>
        Public ReadOnly Property RealSetupTimeMinutes As Double?
            Get
                ' Setup times are exported in minutes as a Double?, while run times and the
                ' schedule deviation below are exported as whole seconds (Long?). A Nothing
                ' TimeSpan is passed straight to the helper.
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueMin(RealSetupTime)
            End Get
        End Property

        ''' <summary>
        ''' Display counterpart of RealSetupTimeMinutes. It is not exported because it has no column
        ''' attribute.
        ''' </summary>
        Public ReadOnly Property RealSetupTimeString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(RealSetupTime)
            End Get
        End Property

        ''' <summary>
        ''' Copied from the source property with the same name, unlike TargetSetupTime, which feeds
        ''' the net target setup column.
        ''' </summary>
        Public ReadOnly Property TargetGrossSetupTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.TargetGrossSetupTime

        <XlsxExportColumn("Soll Rüstzeit (Brutto Min.)", XlsxExportCellType.Number, XlsxExportCellFormat.Minutes)>
        Public ReadOnly Property TargetGrossSetupTimeMinutes As Double?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueMin(TargetGrossSetupTime)
            End Get
        End Property

        Public ReadOnly Property TargetGrossSetupTimeString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(TargetGrossSetupTime)
            End Get
        End Property

        Public ReadOnly Property RealNetSetupTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.RealNetSetupTime

        <XlsxExportColumn("Ist Rüstzeit (Netto Min.)", XlsxExportCellType.Number, XlsxExportCellFormat.Minutes)>
        Public ReadOnly Property RealNetSetupTimeMinutes As Double?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueMin(RealNetSetupTime)
            End Get
        End Property

        Public ReadOnly Property RealNetSetupTimeString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(RealNetSetupTime)
            End Get
        End Property

        ''' <summary>
        ''' The column headed as net target setup time reads TargetSetupTime, not a property with
        ''' "Net" in its name. Renaming either setup property means checking this header pairing.
        ''' </summary>
        <XlsxExportColumn("Soll Rüstzeit (Netto Min.)", XlsxExportCellType.Number, XlsxExportCellFormat.Minutes)>
        Public ReadOnly Property TargetSetupTimeMinutes As Double?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueMin(TargetSetupTime)
            End Get
        End Property

        Public ReadOnly Property TargetSetupTimeString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(TargetSetupTime)
            End Get
        End Property

        ''' <summary>
        ''' Stored as copied from the source, not derived from RealCurrentProductionTime, so the two
        ''' values are not checked against each other here.
        ''' </summary>
        Public ReadOnly Property RealCurrentProductionTimeHours As Double? Implements IOrderCSVReportDataRow.RealCurrentProductionTimeHours

        ''' <summary>
        ''' RealTotalProductionTime holds the source's RealTotalGrossProductionTime (see the
        ''' constructor), which is why this column is headed as gross.
        ''' </summary>
        <XlsxExportColumn("Ist Laufzeit (Brutto Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
        Public ReadOnly Property RealTotalProductionTimeSeconds As Long?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(RealTotalProductionTime)
            End Get
        End Property

        Public ReadOnly Property RealTotalProductionTimeString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(RealTotalProductionTime)
            End Get
        End Property

        ''' <summary>
        ''' TargetProductionTime holds the source's TargetGrossProductionTime, so this is the gross
        ''' target run time, exported in whole seconds.
        ''' </summary>
        <XlsxExportColumn("Soll Laufzeit (Brutto Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
        Public ReadOnly Property TargetProductionTimeSeconds As Long?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(TargetProductionTime)
            End Get
        End Property

        Public ReadOnly Property TargetProductionTimeString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(TargetProductionTime)
            End Get
        End Property

        ''' <summary>
        ''' Net actual run time in seconds. It pairs with TargetNetProductionTimeSeconds, just as
        ''' the gross pair above does.
        ''' </summary>
        <XlsxExportColumn("Ist Laufzeit (Netto Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
        Public ReadOnly Property RealTotalNetProductionTimeSeconds As Long?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(RealTotalNetProductionTime)
            End Get
        End Property

        Public ReadOnly Property RealTotalNetProductionTimeString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(RealTotalNetProductionTime)
            End Get
        End Property

        <XlsxExportColumn("Soll Laufzeit (Netto Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
        Public ReadOnly Property TargetNetProductionTimeSeconds As Long?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(TargetNetProductionTime)
            End Get
        End Property

        Public ReadOnly Property TargetNetProductionTimeString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(TargetNetProductionTime)
            End Get
        End Property

        ''' <summary>
        ''' Taken as is from the source. Its sign convention and how it is computed are decided by
        ''' OrderStatistic, not by this row.
        ''' </summary>
        Public ReadOnly Property ScheduleDeviation As TimeSpan? Implements IOrderCSVReportDataRow.ScheduleDeviation

        Public ReadOnly Property ScheduleDeviationString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(ScheduleDeviation)
            End Get
        End Property

        ''' <summary>
        ''' Exported in seconds through the same helper as the run times, so it follows the same
        ''' rounding and Nothing handling.
        ''' </summary>
        <XlsxExportColumn("Terminabweichung (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
        Public ReadOnly Property ScheduleDeviationSeconds As Long?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(ScheduleDeviation)
            End Get
        End Property

        ''' <summary>
        ''' The nullable amounts are the ones exported. TargetTotalAmount and the non-nullable
        ''' RealCurrentAmount and TargetCurrentAmount have no column attribute.
        ''' </summary>
        <XlsxExportColumn("Ist Gesamt (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
        Public ReadOnly Property RealTotalAmount As Decimal? Implements IOrderCSVReportDataRow.RealTotalAmount

        Public ReadOnly Property TargetTotalAmount As Decimal = 0 Implements IOrderCSVReportDataRow.TargetTotalAmount

        ''' <summary>
        ''' Copied separately from RealCurrentAmount, so the two can differ. In particular, this one
        ''' can be Nothing where the non-nullable value holds a number.
        ''' </summary>
        <XlsxExportColumn("Ist aktuell (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
        Public ReadOnly Property RealCurrentAmountNullable As Decimal? Implements IOrderCSVReportDataRow.RealCurrentAmountNullable

        <XlsxExportColumn("Soll aktuell (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
        Public ReadOnly Property TargetCurrentAmountNullable As Decimal? Implements IOrderCSVReportDataRow.TargetCurrentAmountNullable

        ''' <summary>
        ''' Exported with two decimal places. It is copied from the source independently of the
        ''' non-nullable RealTotalCompletition.
        ''' </summary>
        <XlsxExportColumn("Erfüllungsgrad (%)", XlsxExportCellType.Number, XlsxExportCellFormat.NumberTwoDecimalPlaces)>
        Public ReadOnly Property RealTotalCompletitionNullable As Decimal? Implements IOrderCSVReportDataRow.RealTotalCompletitionNullable

#End Region 'Properties

#Region "Construction"

        ''' <summary>
        ''' Builds the whole row in one pass. No assignment reads another property of this row, so
        ''' the order of the statements does not affect the result.
        ''' </summary>
        Public Sub New(ByVal orderStatistic As DTO.OrderStatistic)
            ' A Nothing source throws before any property is set, so a half-filled row cannot be
            ' created.
            If orderStatistic Is Nothing Then
                Throw New ArgumentNullException("orderStatistic")
            End If
            Me.Id = orderStatistic.Id
            Me.Number = orderStatistic.Number
            Me.Reference = orderStatistic.Reference
            Me.Description = orderStatistic.Description
            Me.State = orderStatistic.State
            Me.StateName = orderStatistic.StateName
            Me.SlaveId = orderStatistic.SlaveId
            Me.CounterDataCleared = orderStatistic.CounterDataCleared
            ' Example: a source SlaveName of "" or Nothing becomes Translate._T("<Nicht
            ' zugeordnet>"), while "Press 3" is kept unchanged.
            Me.SlaveName = If(String.IsNullOrEmpty(orderStatistic.SlaveName), Translate._T("<Nicht zugeordnet>"), orderStatistic.SlaveName)
            Me.Factor = orderStatistic.Factor
            Me.CorrectionAmount = orderStatistic.CorrectionAmount
            Me.AmountDecimals = orderStatistic.AmountDecimals
            Me.AutoStopTimeEnabled = orderStatistic.AutoStopTimeEnabled
            Me.AutoStopTargetAmount = orderStatistic.AutoStopTargetAmount
            Me.TargetCurrentAmount = orderStatistic.TargetCurrentAmount
            Me.RealCurrentAmount = orderStatistic.RealCurrentAmount
            Me.RealCurrentProductionTime = orderStatistic.RealCurrentProductionTime
            Me.RealCurrentTimePerSignal = orderStatistic.RealCurrentTimePerSignal
            Me.RealCurrentProductivity = orderStatistic.RealCurrentProductivity
            Me.RealCurrentCompletition = orderStatistic.RealCurrentCompletition
            Me.RealTotalCompletition = orderStatistic.RealTotalCompletition
            Me.TargetSetupTime = orderStatistic.TargetSetupTime
            Me.TargetBeginTime = orderStatistic.TargetBeginTime
            ' The source's gross target run time goes into TargetProductionTime. The target
            ' property with no "Gross" in its name is the gross one.
            Me.TargetProductionTime = orderStatistic.TargetGrossProductionTime
            Me.TargetNetProductionTime = orderStatistic.TargetNetProductionTime
            Me.TargetEndTime = orderStatistic.TargetEndTime
            Me.TargetTotalAmount = orderStatistic.TargetTotalAmount
            Me.TargetTimePerSignal = orderStatistic.TargetTimePerSignal
            Me.TargetProductivity = orderStatistic.TargetProductivity
            Me.RealSetupTime = orderStatistic.RealSetupTime
            Me.RealBeginTime = orderStatistic.RealBeginTime
            ' The same gross-to-unqualified name mapping, for the actual total run time.
            Me.RealTotalProductionTime = orderStatistic.RealTotalGrossProductionTime
            Me.RealTotalNetProductionTime = orderStatistic.RealTotalNetProductionTime
            Me.RealEndTime = orderStatistic.RealEndTime
            Me.RealCurrentProductionTimeHours = orderStatistic.RealCurrentProductionTimeHours
            Me.ScheduleDeviation = orderStatistic.ScheduleDeviation
            Me.RealTotalAmount = orderStatistic.RealTotalAmount
            Me.RealCurrentAmountNullable = orderStatistic.RealCurrentAmountNullable
            Me.TargetCurrentAmountNullable = orderStatistic.TargetCurrentAmountNullable
            Me.RealTotalCompletitionNullable = orderStatistic.RealTotalCompletitionNullable
            ' TargetGrossSetupTime and RealNetSetupTime are assigned last, but they are
            ' independent of the earlier assignments, so moving them would not change the row.
            Me.TargetGrossSetupTime = orderStatistic.TargetGrossSetupTime
            Me.RealNetSetupTime = orderStatistic.RealNetSetupTime
        End Sub

#End Region 'Construction

    End Class

End Namespace
