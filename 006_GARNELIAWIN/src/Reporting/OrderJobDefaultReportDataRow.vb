' Turns one OrderStatistic snapshot into a flat row for order and job reports, copying every
' source value once in the constructor and deriving the rest on demand. The derived read-only
' properties rely on the shared Util helpers for display strings and minute or second export
' values, so a Nothing time span flows through to a Nothing-based result instead of a zero.
' Properties tagged with XlsxExportColumn carry the header text, cell type and number format for
' the spreadsheet export. State decides whether amount and completion values appear at all, and
' end-time values decide the schedule deviation.
Imports GARNELIA.WIN.DTO

Namespace Reporting

    ''' <summary>
    ''' Rows built here report IsDataRow as True, because nothing in the class ever changes the
    ''' initial value.
    ''' </summary>
    Public Class OrderJobDefaultReportDataRow : Implements IReportDataRow, IOrderJobCSVReportDataRow


        Public Property IsDataRow As Boolean = True Implements IReportDataRow.IsDataRow

#Disable Warning BC42355
        Public Property Id As Integer Implements IOrderCSVReportDataRow.Id
        Public Property Number As Integer Implements IOrderCSVReportDataRow.Number
        ''' <summary>
        ''' The empty-string defaults only hold until the constructor runs, which overwrites them
        ''' with whatever the source statistic carries.
        ''' </summary>
        Public Property Reference As String = "" Implements IOrderCSVReportDataRow.Reference
        Public Property Description As String = "" Implements IOrderCSVReportDataRow.Description
        ''' <summary>
        ''' State is exported as a text cell under the "Status" header, next to the numeric columns
        ''' tagged further down.
        ''' </summary>
        <XlsxExportColumn("Status", XlsxExportCellType.Text)>
        Public Property State As OrderState = OrderState.Stopped Implements IOrderCSVReportDataRow.State
        Public Property StateName As String = "" Implements IOrderCSVReportDataRow.StateName
        Public Property SlaveId As Short? = Nothing Implements IOrderCSVReportDataRow.SlaveId
        Public Property CounterDataCleared As Boolean = False Implements IOrderCSVReportDataRow.CounterDataCleared
        Public Property SlaveName As String = "" Implements IOrderCSVReportDataRow.SlaveName
        ''' <summary>
        ''' A factor of 1 is the starting value here, but the constructor always replaces it with
        ''' the source value.
        ''' </summary>
        Public Property Factor As Decimal = 1 Implements IOrderCSVReportDataRow.Factor

        Public Property CorrectionAmount As Decimal = 0 Implements IOrderCSVReportDataRow.CorrectionAmount
        Public Property AmountDecimals As Integer Implements IOrderCSVReportDataRow.AmountDecimals


        Public Property AutoStopTimeEnabled As Boolean Implements IOrderCSVReportDataRow.AutoStopTimeEnabled
        Public Property AutoStopTargetAmount As Boolean Implements IOrderCSVReportDataRow.AutoStopTargetAmount

        Public Property TargetCurrentAmount As Decimal = 0 Implements IOrderCSVReportDataRow.TargetCurrentAmount
        Public Property RealCurrentAmount As Decimal = 0 Implements IOrderCSVReportDataRow.RealCurrentAmount
        Public Property RealCurrentProductionTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.RealCurrentProductionTime
        Public Property RealCurrentTimePerSignal As Decimal? = Nothing Implements IOrderCSVReportDataRow.RealCurrentTimePerSignal
        Public Property RealCurrentProductivity As Decimal? = Nothing Implements IOrderCSVReportDataRow.RealCurrentProductivity
        Public Property RealCurrentCompletition As Decimal = 0 Implements IOrderCSVReportDataRow.RealCurrentCompletition

        Public Property RealTotalCompletition As Decimal = 0 Implements IOrderCSVReportDataRow.RealTotalCompletition


        Public Property TargetSetupTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.TargetSetupTime

        Public Property TargetBeginTime As DateTime? = Nothing Implements IOrderCSVReportDataRow.TargetBeginTime
        Public Property TargetProductionTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.TargetProductionTime
        Public Property TargetEndTime As DateTime? = Nothing Implements IOrderCSVReportDataRow.TargetEndTime
        Public Property TargetTotalAmount As Decimal = 0 Implements IOrderCSVReportDataRow.TargetTotalAmount
        Public Property TargetTimePerSignal As Decimal = 0 Implements IOrderCSVReportDataRow.TargetTimePerSignal
        ''' <summary>
        ''' The target productivity starts at 100 and is overwritten from the source statistic
        ''' during construction.
        ''' </summary>
        Public Property TargetProductivity As Decimal = 100 Implements IOrderCSVReportDataRow.TargetProductivity

        Public Property RealSetupTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.RealSetupTime
        Public Property RealBeginTime As DateTime? = Nothing Implements IOrderCSVReportDataRow.RealBeginTime
        Public Property RealTotalProductionTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.RealTotalProductionTime
        Public Property RealEndTime As DateTime? = Nothing Implements IOrderCSVReportDataRow.RealEndTime

        ''' <summary>
        ''' Minute and second conversions all go through the same Util helpers, so every exported
        ''' time column is converted the same way.
        ''' </summary>
        Public ReadOnly Property RealSetupTimeMinutes As Double?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueMin(RealSetupTime)
            End Get
        End Property

        Public ReadOnly Property TargetSetupTimeMinutes As Double?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueMin(TargetSetupTime)
            End Get
        End Property

        Public ReadOnly Property RealCurrentProductionTimeHours As Double? Implements IOrderCSVReportDataRow.RealCurrentProductionTimeHours
            Get
                ' Fractional hours are kept, so a production time of 1 h 30 min yields 1.5, and a
                ' missing time yields Nothing rather than 0.
                Return If(RealCurrentProductionTime Is Nothing, Nothing, New Double?(RealCurrentProductionTime.Value.TotalHours))
            End Get
        End Property

        Public ReadOnly Property RealTotalProductionTimeString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(RealTotalProductionTime)
            End Get
        End Property

        ''' <summary>
        ''' The gross real run time is exported as a number in seconds with the Seconds cell format.
        ''' </summary>
        <XlsxExportColumn("Ist Laufzeit (Brutto Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
        Public ReadOnly Property RealTotalProductionTimeSeconds As Long?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(RealTotalProductionTime)
            End Get
        End Property

        Public ReadOnly Property TargetProductionTimeString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(TargetProductionTime)
            End Get
        End Property
        <XlsxExportColumn("Soll Laufzeit (Brutto Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
        Public ReadOnly Property TargetProductionTimeSeconds As Long?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(TargetProductionTime)
            End Get
        End Property

        ''' <summary>
        ''' Both end times must be present; otherwise the deviation is Nothing. A real end of 10:30
        ''' against a target end of 10:00 gives +30 minutes (late), and finishing at 09:40 gives −20
        ''' minutes (early).
        ''' </summary>
        Public ReadOnly Property ScheduleDeviation As TimeSpan? Implements IOrderCSVReportDataRow.ScheduleDeviation
            Get
                Return If(RealEndTime IsNot Nothing And TargetEndTime IsNot Nothing, New TimeSpan?(RealEndTime.Value.Subtract(TargetEndTime.Value)), Nothing)
            End Get
        End Property

        Public ReadOnly Property ScheduleDeviationHour As Double?
            Get
                ' The hour value keeps the sign of the deviation, so −45 minutes becomes −0.75
                ' hours.
                Return If(ScheduleDeviation Is Nothing, Nothing, New Double?(ScheduleDeviation.Value.TotalHours))
            End Get
        End Property

        ''' <summary>
        ''' A total amount is reported only for Completed orders, so a running order's partial count
        ''' is never shown as its total.
        ''' </summary>
        Public ReadOnly Property RealTotalAmount As Decimal? Implements IOrderCSVReportDataRow.RealTotalAmount
            Get
                Return If(State = OrderState.Completed, New Decimal?(RealCurrentAmount), Nothing)
            End Get
        End Property

        <XlsxExportColumn("Ist aktuell (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
        Public ReadOnly Property RealCurrentAmountNullable As Decimal? Implements IOrderCSVReportDataRow.RealCurrentAmountNullable
            Get
                ' In the Stopped or Suspended state the cell is left empty by returning Nothing.
                ' Any other state exposes the current real amount, including a genuine 0.
                Return If(State = OrderState.Stopped Or State = OrderState.Suspended, Nothing, New Decimal?(RealCurrentAmount))
            End Get
        End Property

        <XlsxExportColumn("Soll aktuell (Stk.)", XlsxExportCellType.Number, XlsxExportCellFormat.Pieces)>
        Public ReadOnly Property TargetCurrentAmountNullable As Decimal? Implements IOrderCSVReportDataRow.TargetCurrentAmountNullable
            Get
                ' The current target amount follows the same rule as the real amount, so both
                ' columns are empty or filled together.
                Return If(State = OrderState.Stopped Or State = OrderState.Suspended, Nothing, New Decimal?(TargetCurrentAmount))
            End Get
        End Property

        ''' <summary>
        ''' Total completion is hidden under the same Stopped/Suspended rule, so it lines up with
        ''' the two amount columns.
        ''' </summary>
        Public ReadOnly Property RealTotalCompletitionNullable As Decimal? Implements IOrderCSVReportDataRow.RealTotalCompletitionNullable
            Get
                Return If(State = OrderState.Stopped Or State = OrderState.Suspended, Nothing, New Decimal?(RealTotalCompletition))
            End Get
        End Property

        Public ReadOnly Property EndTypeText As String Implements IOrderJobCSVReportDataRow.EndTypeText
            Get
                ' The end-type text depends only on the two auto-stop flags, and EndTypeInfo's
                ' ToString produces the wording.
                Dim info = New EndTypeInfo(AutoStopTimeEnabled, AutoStopTargetAmount)
                Return info.ToString
            End Get
        End Property

        ''' <summary>
        ''' This read-only auto-property, like the three others below it, is set only in the
        ''' constructor through its implicit underscore backing field, so the value cannot change
        ''' after construction.
        ''' </summary>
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
        ''' The gross target setup time is kept separately from TargetSetupTime, and the constructor
        ''' fills each from its own source property.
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

        ''' <summary>
        ''' The net real run time gets its own seconds column and display string, alongside the
        ''' gross values held in RealTotalProductionTime.
        ''' </summary>
        Public ReadOnly Property RealTotalNetProductionTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.RealTotalNetProductionTime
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


        ''' <summary>
        ''' The net target run time is exported in seconds, parallel to the gross
        ''' TargetProductionTime column.
        ''' </summary>
        Public ReadOnly Property TargetNetProductionTime As TimeSpan? = Nothing Implements IOrderCSVReportDataRow.TargetNetProductionTime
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
#Enable Warning BC42355

        ''' <summary>
        ''' A null statistic is rejected before any assignment, so a constructed row always holds
        ''' copied source values rather than a mix of defaults.
        ''' </summary>
        Public Sub New(orderStatistic As OrderStatistic)
            If orderStatistic Is Nothing Then

                Throw New ArgumentNullException(NameOf(orderStatistic))
            End If

            Id = orderStatistic.Id
            Number = orderStatistic.Number
            Reference = orderStatistic.Reference
            Description = orderStatistic.Description
            State = orderStatistic.State
            StateName = orderStatistic.StateName
            SlaveId = orderStatistic.SlaveId
            CounterDataCleared = orderStatistic.CounterDataCleared
            ' A Nothing or empty slave name is replaced by the translated placeholder, so rows
            ' with no assignment still show readable text in the name column.
            SlaveName = If(String.IsNullOrEmpty(orderStatistic.SlaveName), Translate._T("<Nicht zugeordnet>"), orderStatistic.SlaveName)
            Factor = orderStatistic.Factor
            CorrectionAmount = orderStatistic.CorrectionAmount
            AmountDecimals = orderStatistic.AmountDecimals
            AutoStopTimeEnabled = orderStatistic.AutoStopTimeEnabled
            AutoStopTargetAmount = orderStatistic.AutoStopTargetAmount
            TargetCurrentAmount = orderStatistic.TargetCurrentAmount
            RealCurrentAmount = orderStatistic.RealCurrentAmount
            RealCurrentProductionTime = orderStatistic.RealCurrentProductionTime
            RealCurrentTimePerSignal = orderStatistic.RealCurrentTimePerSignal
            RealCurrentProductivity = orderStatistic.RealCurrentProductivity
            RealCurrentCompletition = orderStatistic.RealCurrentCompletition
            RealTotalCompletition = orderStatistic.RealTotalCompletition
            TargetSetupTime = orderStatistic.TargetSetupTime
            ' Values for read-only properties are written to their backing fields, because the
            ' properties have no setter.
            _TargetGrossSetupTime = orderStatistic.TargetGrossSetupTime
            TargetBeginTime = orderStatistic.TargetBeginTime
            ' The source's gross production time lands in the unqualified TargetProductionTime, so
            ' that property and its seconds column carry gross values, while the net value goes to
            ' the separate property on the next line.
            TargetProductionTime = orderStatistic.TargetGrossProductionTime
            _TargetNetProductionTime = orderStatistic.TargetNetProductionTime
            TargetEndTime = orderStatistic.TargetEndTime
            TargetTotalAmount = orderStatistic.TargetTotalAmount
            TargetTimePerSignal = orderStatistic.TargetTimePerSignal
            TargetProductivity = orderStatistic.TargetProductivity
            RealSetupTime = orderStatistic.RealSetupTime
            _RealNetSetupTime = orderStatistic.RealNetSetupTime
            RealBeginTime = orderStatistic.RealBeginTime
            ' The unqualified RealTotalProductionTime likewise receives the gross real time, and
            ' the net real time is stored separately right after.
            RealTotalProductionTime = orderStatistic.RealTotalGrossProductionTime
            _RealTotalNetProductionTime = orderStatistic.RealTotalNetProductionTime
            RealEndTime = orderStatistic.RealEndTime
        End Sub

    End Class

End Namespace
