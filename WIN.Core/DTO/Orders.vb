Namespace DTO

    ''' <summary>An order ([order]); Id is Nothing for a new one. A slave's state names its running order with this.</summary>
    Public Class OrderProperties
        Public Property Id As Integer?
        ''' <summary>
        ''' The text properties start as "" rather than Nothing, so a new instance's strings can be
        ''' read or joined without a null check.
        ''' </summary>
        Public Property Number As String = ""
        Public Property Reference As String = ""
        Public Property Description As String = ""
        ''' <summary>
        ''' This is Short? here, while SlaveRuntimeJobsReportOptions.SelectedSlaves holds Integer
        ''' values, so comparing the two needs a widening conversion.
        ''' </summary>
        Public Property SlaveId As Short?
        Public Property SlaveName As String = ""
        Public Property OrderState As OrderState
        Public Property WaitMode As OrderWaitForStartMode
        Public Property OrderTemplateId As Integer?
        ''' <summary>
        ''' This defaults to 1D, while every other Decimal property here starts at 0. A fresh
        ''' instance therefore carries a factor of one piece per signal.
        ''' </summary>
        Public Property PiecesPerSignal As Decimal = 1D
        Public Property TimePerSignal As Decimal
        Public Property AmountCorrection As Decimal
        Public Property TargetAmount As Decimal
        ''' <summary>Minutes.</summary>
        Public Property TargetSetupTime As Integer
        ''' <summary>
        ''' This is an Integer, like TargetSetupTime, while OrderStatistic holds both setup times as
        ''' TimeSpan?, so copying them across requires a conversion.
        ''' </summary>
        Public Property RealSetupTime As Integer
        ''' <summary>
        ''' The four times are nullable and stay Nothing until set, unlike
        ''' OrderTemplateProperties.TargetBeginTime, which is a plain DateTime.
        ''' </summary>
        Public Property TargetBeginTime As DateTime?
        Public Property TargetEndTime As DateTime?
        Public Property RealBeginTime As DateTime?
        Public Property RealEndTime As DateTime?
        Public Property RealSignals As Integer
        Public Property RawRealAmount As Decimal
        Public Property AutoStopTimeEnabled As Boolean
        ''' <summary>
        ''' This is a plain DateTime, so it holds the DateTime default even while
        ''' AutoStopTimeEnabled is False.
        ''' </summary>
        Public Property AutoStopTime As DateTime
        Public Property AutoStopTimeDays As Integer
        Public Property AutoStopTargetAmount As Boolean
        Public Property CounterDataCleared As Boolean
        ''' <summary>
        ''' This defaults to 0 when not set.
        ''' </summary>
        Public Property AmountDecimals As Integer
    End Class

    ''' <summary>A template that creates orders on the days of its plan ([orderTemplate]).</summary>
    Public Class OrderTemplateProperties
        Public Property Id As Integer?
        Public Property Reference As String = ""
        Public Property Description As String = ""
        ''' <summary>
        ''' As in OrderProperties, the slave is optional here, since this is a nullable Short.
        ''' </summary>
        Public Property SlaveId As Short?
        Public Property PiecesPerSignal As Decimal = 1D
        Public Property TimePerSignal As Decimal
        Public Property AmountCorrection As Decimal
        Public Property TargetAmount As Decimal
        Public Property TargetSetupTime As Integer
        Public Property RealSetupTime As Integer
        Public Property ScheduleEnabled As Boolean
        ''' <summary>
        ''' This is non-nullable, so a template always carries a begin time, while its end time may
        ''' be Nothing.
        ''' </summary>
        Public Property TargetBeginTime As DateTime
        Public Property TargetEndTime As DateTime?
        ''' <summary>
        ''' There is one flag per weekday from Monday to Sunday, and each defaults to False.
        ''' </summary>
        Public Property DayMon As Boolean
        Public Property DayTue As Boolean
        Public Property DayWed As Boolean
        Public Property DayThu As Boolean
        Public Property DayFri As Boolean
        Public Property DaySat As Boolean
        Public Property DaySun As Boolean
        ''' <summary>
        ''' The plan must have a begin date, while a ScheduleEndDate of Nothing leaves its end open.
        ''' </summary>
        Public Property ScheduleBeginDate As DateTime
        Public Property ScheduleEndDate As DateTime?
        Public Property AutoStopTimeEnabled As Boolean
        Public Property AutoStopTime As DateTime
        Public Property AutoStopTimeDays As Integer
        Public Property AutoStopTargetAmount As Boolean
    End Class

    ''' <summary>The end of a template's plan and the number of orders it makes.</summary>
    Public Class OrderTemplateScheduleTimeInfo
        ''' <summary>
        ''' Both values are nullable, so either the end date, the repeat count, or both may be
        ''' absent.
        ''' </summary>
        Public Property ScheduleEndDate As DateTime?
        Public Property RepeatCount As Integer?
    End Class

    ''' <summary>The name shown for an order state.</summary>
    Public Class OrderStateName
        Public Property OrderState As OrderState
        ''' <summary>
        ''' Unlike the strings in OrderProperties, this has no default and is Nothing until
        ''' assigned.
        ''' </summary>
        Public Property Name As String
    End Class

    ''' <summary>
    ''' A new instance has SkipXmlExport set to False.
    ''' </summary>
    Public Class OrderSaveOptions
        ''' <summary>The change is not written to the XML export.</summary>
        Public Property SkipXmlExport As Boolean
    End Class

    Public Class OrderDeleteOptions
        ''' <summary>
        ''' This is the same flag as in OrderSaveOptions, but it is kept in a separate type for
        ''' deletes.
        ''' </summary>
        Public Property SkipXmlExport As Boolean
    End Class

    ''' <summary>The remaining runtime of an order at its current rate: net without and gross with the breaks of the shifts.</summary>
    Public Class RemainingOrderRuntime
        ''' <summary>
        ''' Both spans are non-nullable TimeSpan values that default to zero.
        ''' </summary>
        Public Property RemainingNetOrderRuntime As TimeSpan
        Public Property RemainingGrossOrderRuntime As TimeSpan
    End Class

    ''' <summary>The figures of an order, as the reports show them.</summary>
    Public Class OrderStatistic
        ''' <summary>
        ''' This is an Integer rather than an Integer?, so it cannot carry the Nothing that marks a
        ''' new order in OrderProperties.
        ''' </summary>
        Public Property Id As Integer
        Public Property Number As String
        Public Property Reference As String
        Public Property Description As String
        Public Property State As OrderState
        Public Property StateName As String
        Public Property SlaveId As Short?
        Public Property SlaveName As String
        Public Property CounterDataCleared As Boolean
        Public Property Factor As Decimal
        Public Property CorrectionAmount As Decimal
        Public Property AmountDecimals As Integer
        Public Property AutoStopTimeEnabled As Boolean
        Public Property AutoStopTargetAmount As Boolean
        Public Property TargetCurrentAmount As Decimal
        Public Property RealCurrentAmount As Decimal
        ''' <summary>
        ''' The current figures are nullable and may be Nothing, while RealCurrentAmount and
        ''' TargetCurrentAmount are always present.
        ''' </summary>
        Public Property RealCurrentProductionTime As TimeSpan?
        Public Property RealCurrentTimePerSignal As Decimal?
        Public Property RealCurrentProductivity As Decimal?
        Public Property RealCurrentCompletition As Decimal?
        Public Property RealTotalCompletition As Decimal
        Public Property TargetSetupTime As TimeSpan?
        Public Property TargetGrossSetupTime As TimeSpan?
        Public Property TargetBeginTime As DateTime?
        Public Property TargetGrossProductionTime As TimeSpan?
        Public Property TargetNetProductionTime As TimeSpan?
        Public Property TargetEndTime As DateTime?
        Public Property TargetTotalAmount As Decimal
        Public Property TargetTimePerSignal As Decimal
        Public Property TargetProductivity As Decimal?
        Public Property RealSetupTime As TimeSpan?
        Public Property RealNetSetupTime As TimeSpan?
        Public Property RealBeginTime As DateTime?
        Public Property RealTotalGrossProductionTime As TimeSpan?
        Public Property RealTotalNetProductionTime As TimeSpan?
        Public Property RealEndTime As DateTime?
        Public Property RealGrossRemainingRuntime As TimeSpan?
        ''' <summary>
        ''' This is a Decimal? value carried next to the TimeSpan? RealCurrentProductionTime.
        ''' </summary>
        Public Property RealCurrentProductionTimeHours As Decimal?
        Public Property ScheduleDeviation As TimeSpan?
        Public Property RealTotalAmount As Decimal
        ''' <summary>
        ''' These are nullable twins of RealCurrentAmount, TargetCurrentAmount and
        ''' RealTotalCompletition, and both forms are carried side by side.
        ''' </summary>
        Public Property RealCurrentAmountNullable As Decimal?
        Public Property TargetCurrentAmountNullable As Decimal?
        Public Property RealTotalCompletitionNullable As Decimal?
    End Class

    Public Class SlaveRuntimeJobsReportOptions
        ''' <summary>
        ''' The report bounds are plain DateTime values and default to DateTime.MinValue when not
        ''' set.
        ''' </summary>
        Public Property StartDate As DateTime
        Public Property EndDate As DateTime
        ''' <summary>
        ''' This is an array property, so it is Nothing until assigned. Its Integer values are wider
        ''' than the Short SlaveId of the rows.
        ''' </summary>
        Public Property SelectedSlaves As Integer()
        ''' <summary>
        ''' A ShiftId of Nothing selects no particular shift.
        ''' </summary>
        Public Property ShiftId As Integer?
        Public Property ShiftResolveMode As ShiftResolveMode
    End Class

    ''' <summary>A span of a slave's runtime with the order that ran in it (Nothing: none).</summary>
    Public Class SlaveRuntimeJobsReportDataRow
        ''' <summary>
        ''' The slave is required in a row, since this is non-nullable, unlike SlaveId in
        ''' OrderProperties.
        ''' </summary>
        Public Property SlaveId As Short
        Public Property SlaveName As String
        Public Property StartDate As DateTime
        Public Property EndDate As DateTime
        ''' <summary>
        ''' Both counter values are Decimal and default to 0.
        ''' </summary>
        Public Property RealCounterValue As Decimal
        Public Property TargetCounterValue As Decimal
        Public Property OrderDto As OrderProperties
        ''' <summary>The span was cut at the start (end) of the report's time span.</summary>
        Public Property ClipStartDate As Boolean
        Public Property ClipEndDate As Boolean
    End Class

End Namespace
