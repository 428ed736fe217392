Imports GARNELIA.WIN.DTO

Namespace Reporting

    ''' <summary>
    ''' The order statistic columns that the custom report and the CSV/XLSX export read.
    ''' </summary>
    Public Interface IOrderCSVReportDataRow
        ''' <summary>
        ''' All members are read-only, so a report or export only reads a row.
        ''' </summary>
        ReadOnly Property Id As Integer
        ReadOnly Property Number As Integer
        ReadOnly Property Reference As String
        ReadOnly Property Description As String
        ReadOnly Property State As OrderState
        ReadOnly Property StateName As String
        ''' <summary>
        ''' Nullable, so a row may carry no slave id.
        ''' </summary>
        ReadOnly Property SlaveId As Short?
        ReadOnly Property CounterDataCleared As Boolean
        ReadOnly Property SlaveName As String
        ReadOnly Property Factor As Decimal
        ReadOnly Property CorrectionAmount As Decimal
        ReadOnly Property AmountDecimals As Integer
        ReadOnly Property AutoStopTimeEnabled As Boolean
        ''' <summary>
        ''' A Boolean flag, as AutoStopTimeEnabled is, not an amount.
        ''' </summary>
        ReadOnly Property AutoStopTargetAmount As Boolean
        ReadOnly Property TargetCurrentAmount As Decimal
        ReadOnly Property RealCurrentAmount As Decimal
        ''' <summary>
        ''' Nullable times and rates may be Nothing where a row has no such value; the non-nullable
        ''' members always hold one.
        ''' </summary>
        ReadOnly Property RealCurrentProductionTime As TimeSpan?
        ReadOnly Property RealCurrentTimePerSignal As Decimal?
        ReadOnly Property TargetTimePerSignal As Decimal
        ReadOnly Property RealCurrentProductivity As Decimal?
        ReadOnly Property RealCurrentCompletition As Decimal
        ReadOnly Property RealTotalCompletition As Decimal
        ReadOnly Property TargetSetupTime As TimeSpan?
        ReadOnly Property RealBeginTime As DateTime?
        ReadOnly Property TargetBeginTime As DateTime?
        ReadOnly Property TargetProductionTime As TimeSpan?
        ReadOnly Property TargetNetProductionTime As TimeSpan?
        ReadOnly Property RealEndTime As DateTime?
        ReadOnly Property TargetEndTime As DateTime?
        ReadOnly Property TargetProductivity As Decimal
        ReadOnly Property RealTotalProductionTime As TimeSpan?
        ReadOnly Property RealTotalNetProductionTime As TimeSpan?
        ReadOnly Property RealSetupTime As TimeSpan?
        ReadOnly Property TargetGrossSetupTime As TimeSpan?
        ReadOnly Property RealNetSetupTime As TimeSpan?
        ''' <summary>
        ''' Hours as a Double, while the other durations are TimeSpan values.
        ''' </summary>
        ReadOnly Property RealCurrentProductionTimeHours As Double?
        ReadOnly Property ScheduleDeviation As TimeSpan?
        ReadOnly Property RealTotalAmount As Decimal?
        ReadOnly Property TargetTotalAmount As Decimal
        ''' <summary>
        ''' Nullable forms of RealCurrentAmount, TargetCurrentAmount and RealTotalCompletition,
        ''' whose plain Decimal properties cannot be Nothing; a report may bind either form.
        ''' </summary>
        ReadOnly Property RealCurrentAmountNullable As Decimal?
        ReadOnly Property TargetCurrentAmountNullable As Decimal?
        ReadOnly Property RealTotalCompletitionNullable As Decimal?
    End Interface

    ''' <summary>
    ''' Every job row is also an order row, so code written for IOrderCSVReportDataRow accepts it;
    ''' the only addition is EndTypeText.
    ''' </summary>
    Public Interface IOrderJobCSVReportDataRow
        Inherits IOrderCSVReportDataRow
        ReadOnly Property EndTypeText As String
    End Interface

    ''' <summary>
    ''' A provider whose report the control center prints.
    ''' </summary>
    Public Interface IControlCenterReport
    End Interface

    ''' <summary>
    ''' A provider whose report columns the user chooses in the report selection.
    ''' </summary>
    Public Interface IFieldSelectionUI
        ''' <summary>
        ''' Loading and saving of the selection are left to the provider; the interface does not say
        ''' where the choice is kept.
        ''' </summary>
        Sub LoadFieldSelection()
        Sub SaveFieldSelection()
        ''' <summary>
        ''' GetAvailableFields and GetSelectedFields return lists of the same FieldMap type, so a
        ''' selection UI can fill both sides from one provider; SetSelectedFields hands the user's
        ''' choice back.
        ''' </summary>
        Function GetAvailableFields() As List(Of FieldMap)
        Function GetSelectedFields() As List(Of FieldMap)
        Sub SetSelectedFields(fields As List(Of FieldMap))
    End Interface

    Public Interface IExceptionHandler
        ''' <summary>
        ''' Receives the sender along with the exception, so one handler can serve several sources;
        ''' ExportToCsvCommandHandler.Create passes it to the handler it builds.
        ''' </summary>
        Sub HandleException(sender As Object, thrownException As Exception)
    End Interface

End Namespace
