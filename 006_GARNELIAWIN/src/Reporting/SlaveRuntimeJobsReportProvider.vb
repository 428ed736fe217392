' Builds a per-order piece-count report for selected machines over a time window. GetCurrentData
' passes the window, slave selection and shift filter to a service call and converts each returned
' DTO row into a report row. All rows are built with one shared header-info object, then sorted by
' start time and machine name, and a non-data header row is put first. AnyClipping is set on the
' header object after the rows are built if any row was cut at a window edge. ExportCSV writes
' only the data rows, and GetDesignerDataSource supplies ten sample orders.
Imports GARNELIA.WIN.Reporting.Export
Imports GARNELIA.WIN.DB

Namespace Reporting
    Public Class SlaveRuntimeJobsReportProvider
        Inherits ReportProvider(Of SlaveRuntimeJobsReport)
        Implements ISlaveRuntimeReport
        Implements IReportSelectionUI
        Implements ICustomCSVExport
        Implements ICustomXlsxExport

        Public Overloads Function GetRowType() As System.Type Implements ICustomXlsxExport.GetRowType
            Return GetType(SlaveRuntimeJobsDataRow)
        End Function

        Public Overrides ReadOnly Property ReportDisplayName As String
            Get
                Dim translated As String = _T("Laufzeit - Stückzahlen")
                Return _NT("Laufzeit - Stückzahlen")
            End Get
        End Property

        Public ReadOnly Property DisplayOrder As Integer Implements IReportSelectionUI.DisplayOrder
            Get
                ' SlaveRuntimeFaultContitionReportProvider returns 30 for the same property.
                Return 40
            End Get
        End Property

        Public ReadOnly Property Title As String Implements IReportSelectionUI.Title
            Get
                Return _T("Tabellarische Darstellung der Stückzahlen")
            End Get
        End Property

        Public ReadOnly Property Description As String Implements IReportSelectionUI.Description
            Get
                Return _T("Optimiert für die Weiterverarbeitung der Daten")
            End Get
        End Property

        Public ReadOnly Property Image As Image Implements IReportSelectionUI.Image
            Get
                Return UIImageCache.Instance.ReportCounterImage32x32
            End Get
        End Property

        Public Overrides Function GetDesignerDataSource(ByVal clientSetting As DTO.ClientSetting) As Object
            Dim result As New List(Of SlaveRuntimeJobsDataRow)

            ' Order numbers run from 1000 to 1009, which gives ten sample rows.
            For n As Integer = 1000 To 1009
                result.Add(GetDummyItem(n))
            Next

            Return result
        End Function

        Private Function GetDummyItem(ByVal orderNo As Integer) As SlaveRuntimeJobsDataRow
            ' Each sample row covers the hour before the call, with 50000 of a target of 100000
            ' pieces counted.
            Dim result As New SlaveRuntimeJobsDataRow(New SlaveRuntimeReportHeaderInfo With {.ViewName = _T("Hauptansicht"), .ViewStartDate = Now.AddHours(-1), .ViewEndDate = Now})

            result.SlaveId = 1
            result.SlaveName = _T("%performanceslave% %1", 1)
            result.StartDate = Now.AddHours(-1)
            result.EndDate = Now
            result.RealCounterValue = 50000
            result.TargetCounterValue = 100000

            result.Order = New DTO.OrderProperties()
            result.Order.Id = 1
            result.Order.Id = orderNo
            result.Order.Number = orderNo
            result.Order.Reference = _T("AU-%1", CStr(orderNo))
            result.Order.Description = _T("Auftrag %1", CStr(orderNo))
            result.Order.SlaveId = CShort(result.SlaveId)
            result.Order.SlaveName = result.SlaveName
            result.Order.OrderState = OrderState.Completed
            result.Order.WaitMode = OrderWaitForStartMode.None
            result.Order.OrderTemplateId = Nothing
            result.Order.PiecesPerSignal = 1
            result.Order.TimePerSignal = 1
            result.Order.AmountCorrection = 0
            result.Order.TargetBeginTime = Now.AddHours(-1)
            result.Order.TargetEndTime = Now
            result.Order.TargetAmount = 100000
            result.Order.TargetSetupTime = 0
            result.Order.RealBeginTime = Now.AddHours(-1)
            result.Order.RealEndTime = Now
            result.Order.RealSignals = 50000
            result.Order.RealSetupTime = 0
            result.Order.CounterDataCleared = True

            Return result
        End Function

        Public Overrides Function GetDataSource(ByVal app As Application, ByVal dataSourceArgument As Object, ByVal progressInfo As IProgress) As Object
            Dim options As SlaveRuntimeDataSourceArgument = DirectCast(dataSourceArgument, SlaveRuntimeDataSourceArgument)
            Return GetCurrentData(app, options, progressInfo)
        End Function

        Public Function GetCurrentData(ByVal app As Application, ByVal options As SlaveRuntimeDataSourceArgument, ByVal progressInfo As IProgress) As Object Implements ISlaveRuntimeReport.GetCurrentData
            Dim result As New List(Of SlaveRuntimeJobsDataRow)
            ' The header-info object is created once, and every report row, including the header
            ' row, is built with it.
            Dim headerInfoTemplate As SlaveRuntimeReportHeaderInfo = CreateReportHeaderInfoTemplate(options)

            Progress.Report(progressInfo, 0, 0, Nothing, _T("Daten abfragen..."))

            ' The service call does the filtering by slaves, window and shift; this method only
            ' converts and sorts the results.
            Dim queryOptions As New DTO.SlaveRuntimeJobsReportOptions() With
            {
                .EndDate = options.EndDate,
                .StartDate = options.StartDate,
                .SelectedSlaves = options.SlaveIds,
                .ShiftId = options.ShiftFilterInfo.ShiftId,
                .ShiftResolveMode = options.ShiftFilterInfo.ResolveMode
            }

            Dim dtoData As IList(Of DTO.SlaveRuntimeJobsReportDataRow) = MainModule.gService.GetSlaveRuntimeJobsReportData(queryOptions)

            For Each dtoDataRow As DTO.SlaveRuntimeJobsReportDataRow In dtoData
                result.Add(ConvertToReportRow(dtoDataRow, headerInfoTemplate))
            Next

            Dim headerRow As New SlaveRuntimeJobsDataRow(headerInfoTemplate)
            headerRow.IsDataRow = False

            ' If any row has either clip flag set, AnyClipping is set on the shared header-info
            ' object.
            If result.Where(Function(qItem As SlaveRuntimeJobsDataRow)
                                Return qItem.ClipStartDate OrElse qItem.ClipEndDate
                            End Function).FirstOrDefault IsNot Nothing Then
                headerInfoTemplate.AnyClipping = True
            End If

            ' The rows are sorted before the header row is inserted, so the header row stays at
            ' index 0.
            result = result _
                .OrderBy(
                Function(x As SlaveRuntimeJobsDataRow)
                    Return x.StartDate
                End Function) _
                .ThenBy(
                Function(x As SlaveRuntimeJobsDataRow)
                    Return x.SlaveName
                End Function).ToList()

            ' ExportCSV skips this row through IsDataRow.
            result.Insert(0, headerRow)

            Return result
        End Function

        ''' <summary>
        ''' Copies the DTO fields one to one. OrderDto can be Nothing, and ExportItem handles that
        ''' case.
        ''' </summary>
        Private Function ConvertToReportRow(ByVal dataRow As DTO.SlaveRuntimeJobsReportDataRow, ByVal headerInfo As SlaveRuntimeReportHeaderInfo) As SlaveRuntimeJobsDataRow
            Dim result As New SlaveRuntimeJobsDataRow(headerInfo)
            result.SlaveId = dataRow.SlaveId
            result.SlaveName = dataRow.SlaveName
            result.Order = dataRow.OrderDto
            result.StartDate = dataRow.StartDate
            result.EndDate = dataRow.EndDate
            result.RealCounterValue = dataRow.RealCounterValue
            result.TargetCounterValue = dataRow.TargetCounterValue
            result.ClipEndDate = dataRow.ClipEndDate
            result.ClipStartDate = dataRow.ClipStartDate
            Return result
        End Function

        ''' <summary>
        ''' The view name comes from options.Selection. The window dates and shift text are taken
        ''' directly from the options.
        ''' </summary>
        Private Function CreateReportHeaderInfoTemplate(ByVal options As SlaveRuntimeDataSourceArgument) As SlaveRuntimeReportHeaderInfo
            Dim result As New SlaveRuntimeReportHeaderInfo()
            result.ShiftDisplayText = options.ShiftSelectionDisplayText
            result.ViewEndDate = options.EndDate
            result.ViewName = options.Selection
            result.ViewStartDate = options.StartDate
            Return result
        End Function


        ''' <summary>
        ''' Expects the list returned by GetCurrentData. Returns False without writing any rows when
        ''' CreateCSVFile returns Nothing.
        ''' </summary>
        Public Function ExportCSV(ByVal filename As String, ByVal data As Object, ByVal options As CSVExportOptions) As Boolean Implements ICustomCSVExport.ExportCSV
            Dim listDates As List(Of SlaveRuntimeJobsDataRow) = DirectCast(data, List(Of SlaveRuntimeJobsDataRow))
            Dim stream As System.IO.StreamWriter = CSVExport.CreateCSVFile(filename, New String() {_T("Interne ID"), _T("ID"), _T("Auftrags-Nr."), _T("Maschine"), _T("Start"), _T("Ende"), _T("Ist Stückzahl"), _T("Soll Stückzahl")}, options)

            If stream Is Nothing Then
                Return False
            End If

            For Each item In listDates
                ' Skips the header row that GetCurrentData inserts at index 0.
                If Not item.IsDataRow Then Continue For

                ExportItem(stream, item, options)
            Next

            stream.Close()
            Return True
        End Function

        Private Sub ExportItem(ByVal stream As System.IO.StreamWriter, ByVal item As SlaveRuntimeJobsDataRow, ByVal options As CSVExportOptions)
            Dim list As New List(Of String)

            ' For a row without an order, the ID, number, reference and target columns are left
            ' empty. The actual count is written with zero decimals because there is no
            ' PiecesPerSignal to use.
            If item.Order Is Nothing Then
                list.Add("")
                list.Add("")
                list.Add("")
                list.Add(item.SlaveName)
                list.Add(CSVExport.FormatDateTime(item.StartDate))
                list.Add(CSVExport.FormatDateTime(item.EndDate))
                list.Add(CSVExport.FormatDecimal(item.RealCounterValue, 0))
                list.Add("")
            Else
                ' Order.Id is read through .Value, so an order row is expected to carry an id.
                list.Add(item.Order.Id.Value)
                list.Add(item.Order.Number)
                list.Add(item.Order.Reference)
                list.Add(item.SlaveName)
                list.Add(CSVExport.FormatDateTime(item.StartDate))
                list.Add(CSVExport.FormatDateTime(item.EndDate))
                ' The decimal places for actual and target counts are derived from the order's
                ' PiecesPerSignal by GARNELIA.WIN.Util.GetDecimalsCount.
                list.Add(CSVExport.FormatDecimal(item.RealCounterValue, GARNELIA.WIN.Util.GetDecimalsCount(item.Order.PiecesPerSignal)))
                ' The target count uses the same decimal count as the actual count, so both
                ' columns have matching precision.
                list.Add(CSVExport.FormatDecimal(item.TargetCounterValue, GARNELIA.WIN.Util.GetDecimalsCount(item.Order.PiecesPerSignal)))
            End If

            stream.WriteLine(CSVExport.GetLine(list, options))
        End Sub

    End Class
End Namespace
