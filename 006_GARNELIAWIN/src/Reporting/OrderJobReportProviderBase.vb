' Builds order job reports from per-order statistics. The base provider loads the orders matching
' a filter and asks the application service for one statistic per order. It then sorts them by the
' chosen field with the order number as tiebreak, and writes them to CSV through ExportItem and
' AddNullableTimeSpanOrDefault. The default provider casts its argument to
' OrderDataSourceArgument, runs the base query and wraps each statistic in a row object for
' display and xlsx export. OrderDataSourceArgument carries the filter and sort settings into that
' query.
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Reporting.Export
Imports GARNELIA.WIN.Types

Namespace Reporting
''' <summary>
''' Derived providers supply the display properties and GetDataSource. This class supplies the
''' shared query, designer sample data and CSV export for any report type.
''' </summary>
Public MustInherit Class OrderJobReportProviderBase(Of ReportType)
    Inherits ReportProvider(Of ReportType)
    Implements IReportSelectionUI, ICustomCSVExport

    Public MustOverride Overrides ReadOnly Property ReportDisplayName As String

#Region "IReportSelectionUI"

    Public MustOverride ReadOnly Property DisplayOrder As Integer Implements IReportSelectionUI.DisplayOrder
    Public MustOverride ReadOnly Property Title As String Implements IReportSelectionUI.Title
    Public MustOverride ReadOnly Property Description As String Implements IReportSelectionUI.Description
    Public MustOverride ReadOnly Property Image As Image Implements IReportSelectionUI.Image

#End Region

    Public MustOverride Overrides Function GetDataSource(app As DB.Application, dataSourceArgument As Object, progressInfo As IProgress) As Object

    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Progress is reported once before the query and once per record, with a 1-based counter in
    ''' the message. The sort uses the same direction for the chosen field and for the Number
    ''' tiebreak. Example: two orders with equal Reference and numbers 7 and 3 come out as 3, 7 when
    ''' ascending and 7, 3 when descending.
    ''' </summary>
    Public Function GetCurrentData(app As DB.Application, options As OrderDataSourceArgument, progressInfo As IProgress) As List(Of OrderStatistic)
        ' Get orders
        Dim resultSet As New List(Of OrderStatistic)()
        Dim i As Integer = 0
        Progress.Report(progressInfo, 0L, 0L, Nothing, _T("Daten abfragen"))
        For Each order In app.BO.Order.GetOrdersByFilter(options.Filter)
            Progress.Report(progressInfo, 0L, 0L, Nothing, _T("Verarbeite Datensatz %1", CStr(i + 1)))
            ' Each order's Id must carry a value here, because its Value is read directly to fetch
            ' that order's statistic.
            resultSet.Add(app.Service.GetOrderStatistic(order.Id.Value))
            i += 1
        Next

        If options.SortAscending Then
            ' ThenBy with a Number comparer fixes the order among items that the chosen field
            ' ranks as equal. This keeps the output stable across runs.
            resultSet = resultSet.OrderBy(Function(a) a, New OrderStatisticComparer(options.SortField)).ThenBy(Function(a) a, New OrderStatisticComparer(OrderStatisticSortFieldEnum.Number)).ToList()
        Else
            resultSet = resultSet.OrderByDescending(Function(a) a, New OrderStatisticComparer(options.SortField)).ThenByDescending(Function(a) a, New OrderStatisticComparer(OrderStatisticSortFieldEnum.Number)).ToList()
        End If

        Return resultSet
    End Function

    ''' <summary>
    ''' Designer previews get ten sample items numbered 1000 to 1009 inclusive, so no database
    ''' access is needed.
    ''' </summary>
    Public Overrides Function GetDesignerDataSource(clientSetting As ClientSetting) As Object
        Dim dataSource As New List(Of OrderStatistic)()
        For idx As Integer = 1000 To 1009
            dataSource.Add(GetDummyItem(idx))
        Next
        Return dataSource
    End Function

    ''' <summary>
    ''' The sample values are kept consistent with each other: 50000 of a 100000 target amount gives
    ''' completion 0.5. The target window starts 50000 seconds ago and lasts 100000 seconds, so it
    ''' ends 50000 seconds from now. The real window starts now and ends 100000 seconds (about 27.8
    ''' hours) later.
    ''' </summary>
    Private Function GetDummyItem(orderNo As Integer) As OrderStatistic
        Dim item As New OrderStatistic()
        item.Number = orderNo
        item.Reference = _T("AU-%1", CStr(orderNo))
        item.Description = _T("Auftrag %1", CStr(orderNo))
        item.State = OrderState.Working
        item.StateName = _T("Läuft")
        item.SlaveId = 1S
        item.SlaveName = _T("%performanceslave% 1")
        item.Factor = 1D
        item.CorrectionAmount = 0D
        item.AmountDecimals = 0
        item.TargetCurrentAmount = 50000D
        item.RealCurrentAmount = 50000D
        item.RealCurrentProductionTime = New TimeSpan(0, 0, 50000)
        item.RealCurrentTimePerSignal = 1D
        item.RealCurrentProductivity = 100D
        item.RealCurrentCompletition = 0.5D
        item.RealTotalCompletition = 0.5D
        item.TargetSetupTime = TimeSpan.Zero
        item.TargetBeginTime = Now.AddSeconds(-50000)
        item.TargetGrossProductionTime = New TimeSpan(0, 0, 100000)
        ' The end is derived from begin plus gross production time, so both values must be set
        ' before this line.
        item.TargetEndTime = item.TargetBeginTime.Value.Add(item.TargetGrossProductionTime.Value)
        item.TargetTotalAmount = 100000D
        item.TargetTimePerSignal = 1D
        item.TargetProductivity = 100D
        item.TargetGrossSetupTime = TimeSpan.Zero
        item.RealSetupTime = TimeSpan.Zero
        item.RealBeginTime = Now
        item.RealTotalGrossProductionTime = New TimeSpan(0, 0, 100000)
        item.RealEndTime = item.RealBeginTime.Value.Add(item.RealTotalGrossProductionTime.Value)
        item.RealNetSetupTime = TimeSpan.Zero
        Return item
    End Function

    ''' <summary>
    ''' Null data returns True without creating a file. Data that is not a sequence of
    ''' IOrderJobCSVReportDataRow throws ArgumentException. If CreateCSVFile yields no writer, False
    ''' is returned. The header lists 29 columns, and ExportItem must append exactly 29 values in
    ''' the same order, or columns shift.
    ''' </summary>
    Public Overridable Function ExportCSV(filename As String, data As Object, options As CSVExportOptions) As Boolean Implements ICustomCSVExport.ExportCSV
        If data Is Nothing Then
            Return True
        End If
        Dim typedData = TryCast(data, IEnumerable(Of IOrderJobCSVReportDataRow))
        If typedData Is Nothing Then
            Throw New ArgumentException(_NT("%1 expected. Got %2.", "IEnumerable", data.GetType.ToString))
        End If

        Dim stream As System.IO.StreamWriter = CSVExport.CreateCSVFile(filename, New String() {_T("Interne ID"), _T("ID"), _T("Auftragsnummer"), _T("Bezeichnung"), _T("Status"), _T("Maschine"), _T("Endtyp"), _T("Ist Startzeit"), _T("Ist Endzeit"), _T("Soll Startzeit"), _T("Soll Endzeit"), _T("Ist Rüstzeit (Brutto Min.)"), _T("Soll Rüstzeit (Brutto Min.)"), _T("Ist Rüstzeit (Netto Min.)"), _T("Soll Rüstzeit (Netto Min.)"), _T("Ist Laufzeit (Brutto Std.)"), _T("Soll Laufzeit (Brutto Std.)"), _T("Ist Laufzeit (Netto Std.)"), _T("Soll Laufzeit (Netto Std.)"), _T("Ist aktuell (Stk.)"), _T("Soll aktuell (Stk.)"), _T("Erfüllungsgrad (%)"), _T("Produktivität (%)"), _T("Soll Gesamt (Stk.)"), _T("Terminabweichung (Std.)"), _T("Korrektur (Stk.)"), _T("Faktor (Stk.)"), _T("Ist Taktzeit (Sek.)"), _T("Soll Taktzeit (Sek.)")}, options)

        If stream Is Nothing Then
            Return False
        End If

        For Each item In typedData

            ExportItem(stream, item, options)

        Next
        ' The writer is closed only after every row has been written.
        stream.Close()
        Return True
    End Function

    ''' <summary>
    ''' Appends the 29 values in header order, then writes them as one line. Setup times become
    ''' total minutes with 0 decimals, while running times and schedule deviation become total hours
    ''' with 1 decimal. Example: a 100000-second running time becomes 27.77… hours, passed on with 1
    ''' decimal. A missing time span adds an empty string, so the column count stays the same.
    ''' </summary>
    Private Sub ExportItem(stream As System.IO.StreamWriter, item As IOrderJobCSVReportDataRow, options As CSVExportOptions)
        Dim values As New List(Of String)
        values.Add(item.Id) '1 Interne ID
        values.Add(item.Number) '2 OrderNo
        values.Add(item.Reference) '3 Order ID
        values.Add(item.Description) '4 Description
        values.Add(item.StateName) '5 State
        values.Add(item.SlaveName) '6 Slave
        values.Add(item.EndTypeText)

        values.Add(CSVExport.FormatDateTime(item.RealBeginTime)) '8 Real Begin Date
        values.Add(CSVExport.FormatDateTime(item.RealEndTime)) '9 Real End Date
        values.Add(CSVExport.FormatDateTime(item.TargetBeginTime)) '10 Target Begin Date
        values.Add(CSVExport.FormatDateTime(item.TargetEndTime)) '11 Target End Date

        'Rüstzeit
        AddNullableTimeSpanOrDefault(values, item.RealSetupTime, TimeSpanComponent.TotalMinutes, 0) '12
        AddNullableTimeSpanOrDefault(values, item.TargetGrossSetupTime, TimeSpanComponent.TotalMinutes, 0) '13
        'reine Rüstzeit
        AddNullableTimeSpanOrDefault(values, item.RealNetSetupTime, TimeSpanComponent.TotalMinutes, 0) '14
        AddNullableTimeSpanOrDefault(values, item.TargetSetupTime, TimeSpanComponent.TotalMinutes, 0) '15

        'Laufzeit
        AddNullableTimeSpanOrDefault(values, item.RealTotalProductionTime, TimeSpanComponent.TotalHours, 1) '16
        AddNullableTimeSpanOrDefault(values, item.TargetProductionTime, TimeSpanComponent.TotalHours, 1) '17
        'reine Laufzeit
        AddNullableTimeSpanOrDefault(values, item.RealTotalNetProductionTime, TimeSpanComponent.TotalHours, 1) '18
        AddNullableTimeSpanOrDefault(values, item.TargetNetProductionTime, TimeSpanComponent.TotalHours, 1) '19

        ' Amounts, target total, correction and factor use the row's own AmountDecimals.
        ' Completion and productivity use 0 decimals, and the two cycle times use 1.
        values.Add(CSVExport.FormatDecimal(CType(item.RealCurrentAmount, Nullable(Of Decimal)), item.AmountDecimals)) '20 real current amount
        values.Add(CSVExport.FormatDecimal(CType(item.TargetCurrentAmount, Nullable(Of Decimal)), item.AmountDecimals)) '21 target current amount
        values.Add(CSVExport.FormatDecimal(CType(item.RealTotalCompletition, Nullable(Of Decimal)), 0)) '22 completition
        values.Add(CSVExport.FormatDecimal(CType(item.RealCurrentProductivity, Nullable(Of Decimal)), 0)) '23 Productivity
        values.Add(CSVExport.FormatDecimal(CType(item.TargetTotalAmount, Nullable(Of Decimal)), item.AmountDecimals)) '24

        'Terminabweichung
        AddNullableTimeSpanOrDefault(values, item.ScheduleDeviation, TimeSpanComponent.TotalHours, 1) '25
        values.Add(CSVExport.FormatDecimal(CType(item.CorrectionAmount, Nullable(Of Decimal)), item.AmountDecimals)) '26
        values.Add(CSVExport.FormatDecimal(CType(item.Factor, Nullable(Of Decimal)), item.AmountDecimals)) '27

        'Aktuelle Taktzeit
        values.Add(CSVExport.FormatDecimal(CType(item.RealCurrentTimePerSignal, Nullable(Of Decimal)), 1)) '28
        'Soll Taktzeit
        values.Add(CSVExport.FormatDecimal(CType(item.TargetTimePerSignal, Nullable(Of Decimal)), 1)) '29

        stream.WriteLine(CSVExport.GetLine(values, options))
    End Sub

    ''' <summary>
    ''' Selects which TimeSpan total AddNullableTimeSpanOrDefault converts.
    ''' </summary>
    Private Enum TimeSpanComponent
        TotalMinutes
        TotalHours
    End Enum

    ''' <summary>
    ''' Each call appends one entry or throws. That entry is the converted value when present,
    ''' otherwise defaultValue. The Case Else branch is reached only by a scope value outside the
    ''' two enum members.
    ''' </summary>
    Private Sub AddNullableTimeSpanOrDefault(list As List(Of String), value As Nullable(Of TimeSpan), scope As TimeSpanComponent, decimals As Integer, Optional defaultValue As String = "")
        If value.HasValue Then
            Select Case scope
                Case TimeSpanComponent.TotalMinutes
                    list.Add(CSVExport.FormatDecimal(CType(value.Value.TotalMinutes, Decimal?), decimals))
                    Exit Select
                Case TimeSpanComponent.TotalHours
                    list.Add(CSVExport.FormatDecimal(CType(value.Value.TotalHours, Decimal?), decimals))
                    Exit Select
                Case Else
                    Throw New InvalidEnumException(_C("No such value '{0}'", CStr(CInt(scope))))
            End Select
        Else
            list.Add(defaultValue)
        End If
    End Sub

    ''' <summary>
    ''' Compares two statistics by a single field and returns only the sign of the ordering.
    ''' Description, Reference and SlaveName compare case-insensitively. Number, and any field
    ''' without its own case, falls to the numeric difference.
    ''' </summary>
    Private Class OrderStatisticComparer
        Implements IComparer(Of OrderStatistic)

        Public Property SortField As OrderStatisticSortFieldEnum

        Public Sub New(sortField As OrderStatisticSortFieldEnum)
            Me.SortField = sortField
        End Sub

        Public Function Compare(x As OrderStatistic, y As OrderStatistic) As Integer Implements IComparer(Of OrderStatistic).Compare
            Select Case Me.SortField
                Case OrderStatisticSortFieldEnum.Description
                    Return String.Compare(x.Description, y.Description, True)
                Case OrderStatisticSortFieldEnum.Fulfillment
                    ' Equal completion values give 0, a larger x gives 1, and anything else gives
                    ' -1.
                    If x.RealTotalCompletition = y.RealTotalCompletition Then
                        Return 0
                    End If
                    If x.RealTotalCompletition > y.RealTotalCompletition Then
                        Return 1
                    Else
                        Return -1
                    End If
                Case OrderStatisticSortFieldEnum.Reference
                    Return String.Compare(x.Reference, y.Reference, True)
                Case OrderStatisticSortFieldEnum.SlaveName
                    Return String.Compare(x.SlaveName, y.SlaveName, True)
                Case OrderStatisticSortFieldEnum.State
                    ' State is compared by the difference of its Short values, so the enum's
                    ' numeric order decides.
                    Return CShort(x.State) - CShort(y.State)
                Case Else
                    Return x.Number - y.Number
            End Select
        End Function
    End Class

End Class

''' <summary>
''' Produces the default tabular order report, whose rows are OrderJobDefaultReportDataRow objects
''' built from each statistic.
''' </summary>
Public Class OrderJobDefaultReportProvider
    Inherits OrderJobReportProviderBase(Of OrderJobDefaultReport)
    Implements IOrderReport, GARNELIA.WIN.Reporting.Export.ICustomXlsxExport

    ''' <summary>
    ''' DirectCast throws InvalidCastException when the argument is not an OrderDataSourceArgument.
    ''' Me.GetCurrentData resolves to the shadowing version below, so the caller receives wrapped
    ''' rows, not raw statistics.
    ''' </summary>
    Public Overrides Function GetDataSource(app As DB.Application, dataSourceArgument As Object, progressInfo As IProgress) As Object
        Dim arg = DirectCast(dataSourceArgument, OrderDataSourceArgument)
        Return Me.GetCurrentData(app, arg, progressInfo)
    End Function

    ''' <summary>
    ''' Shadows hides the base method only for callers typed as this class or IOrderReport. A call
    ''' through a base-typed reference still returns the unwrapped, sorted statistics. The wrapping
    ''' keeps the base sort order.
    ''' </summary>
    Public Shadows Function GetCurrentData(app As DB.Application, options As OrderDataSourceArgument, progressInfo As IProgress) As Object Implements IOrderReport.GetCurrentData
        Dim result As New List(Of OrderJobDefaultReportDataRow)()
        Dim resultset = MyBase.GetCurrentData(app, options, progressInfo)

        For Each item In resultset
            result.Add(New OrderJobDefaultReportDataRow(item))
        Next

        Return result
    End Function

    Public Overrides ReadOnly Property ReportDisplayName As String
        Get
            Dim rtv As String = _T("Aufträge - Standard")
            Return _NT("Aufträge - Standard")
        End Get
    End Property

    Public Overrides ReadOnly Property Title As String
        Get
            Return _T("Tabellarische Darstellung der Daten")
        End Get
    End Property

    Public Overrides ReadOnly Property Description As String
        Get
            Return _T("Optimiert für die Weiterverarbeitung der Daten")
        End Get
    End Property

    ''' <summary>
    ''' Sort key among the selectable reports.
    ''' </summary>
    Public Overrides ReadOnly Property DisplayOrder As Integer
        Get
            Return 10
        End Get
    End Property

    Public Overrides ReadOnly Property Image As Image
        Get
            Return UIImageCache.Instance.ReportOrderDefaultImage32x32
        End Get
    End Property

    ''' <summary>
    ''' Gives the xlsx export the element type of the list that GetCurrentData returns.
    ''' </summary>
    Public Function GetRowType() As Type Implements GARNELIA.WIN.Reporting.Export.ICustomXlsxExport.GetRowType
        Return GetType(OrderJobDefaultReportDataRow)
    End Function
End Class

''' <summary>
''' Query settings for GetCurrentData. SortField picks the primary comparison, and SortAscending
''' sets the direction of both that field and the Number tiebreak.
''' </summary>
Public Class OrderDataSourceArgument
    Public Property Filter As OrderFilter
    Public Property SortField As OrderStatisticSortFieldEnum
    Public Property SortAscending As Boolean
End Class

End Namespace
