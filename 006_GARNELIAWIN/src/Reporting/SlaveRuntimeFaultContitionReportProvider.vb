' Builds a report that adds up, per machine and fault reason, how many fault markers overlap a
' chosen time window and how long they lasted inside it. GetDataSource casts its argument and
' passes it to GetCurrentData. GetCurrentData queries the marker rows and cuts each one to the
' window. It then merges them into one row per slave and fault condition pair, and sorts the rows
' by total duration, then count, then name. When nothing matches, it returns a single non-data row
' carrying the selection and window, which ExportCSV skips when writing the CSV file.
Imports GARNELIA.WIN.Reporting.Export
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.Data

Namespace Reporting
    Public Class SlaveRuntimeFaultContitionReportProvider
        Inherits ReportProvider(Of SlaveRuntimeFaultConditionReport)
        Implements ISlaveRuntimeReport
        Implements IReportSelectionUI
        Implements ICustomCSVExport
        Implements ICustomXlsxExport

        ''' <summary>
        ''' The Xlsx export gets the row type here; it matches the element type of the lists built
        ''' by GetDesignerDataSource and GetCurrentData.
        ''' </summary>
        Public Overloads Function GetRowType() As System.Type Implements ICustomXlsxExport.GetRowType
            Return GetType(SlaveRuntimeFaultContitionDataRow)
        End Function

        Public Overrides ReadOnly Property ReportDisplayName As String
            Get
                Dim translated As String = _T("Laufzeit - Störgründe kumuliert")
                Return _NT("Laufzeit - Störgründe kumuliert")
            End Get
        End Property

        ''' <summary>
        ''' SlaveRuntimeJobsReportProvider in this namespace returns 40 for the same property.
        ''' </summary>
        Public ReadOnly Property DisplayOrder As Integer Implements IReportSelectionUI.DisplayOrder
            Get
                Return 30
            End Get
        End Property

        Public ReadOnly Property Title As String Implements IReportSelectionUI.Title
            Get
                Return _T("Tabellarische Darstellung der Störgründe")
            End Get
        End Property

        Public ReadOnly Property Description As String Implements IReportSelectionUI.Description
            Get
                Return _T("Kumulierte Darstellung der Störgründe")
            End Get
        End Property

        Public ReadOnly Property Image As Image Implements IReportSelectionUI.Image
            Get
                Return UIImageCache.Instance.ReportFaultConditionImage32x32
            End Get
        End Property

        ''' <summary>
        ''' Supplies sample data for the layout designer. The three rows share one slave and fault
        ''' condition and differ only in Count, so the sample does not merge pairs the way
        ''' GetCurrentData does.
        ''' </summary>
        Public Overrides Function GetDesignerDataSource(ByVal clientSetting As DTO.ClientSetting) As Object
            Dim result As New List(Of SlaveRuntimeFaultContitionDataRow)()

            ' The sample window is the seven days up to the moment of the call.
            Dim startDate As DateTime = Now.AddDays(-7), endDate As DateTime = Now

            Dim rowA As New SlaveRuntimeFaultContitionDataRow()
            rowA.ViewStartDate = startDate
            rowA.ViewEndDate = endDate
            rowA.SlaveId = 1
            rowA.SlaveName = _T("%performanceslave% %1", UtilOld.FormatMAC(_C("000000")))
            rowA.FaultCondition = _T("Test Störgrund")
            rowA.FaultConditionDuration = TimeSpan.FromSeconds(60)
            rowA.Count = 1

            Dim rowB As New SlaveRuntimeFaultContitionDataRow()
            rowB.ViewStartDate = startDate
            rowB.ViewEndDate = endDate
            rowB.SlaveId = 1
            rowB.SlaveName = _T("%performanceslave% %1", UtilOld.FormatMAC(_C("000000")))
            rowB.FaultCondition = _T("Test Störgrund")
            rowB.FaultConditionDuration = TimeSpan.FromSeconds(60)
            rowB.Count = 2

            Dim rowC As New SlaveRuntimeFaultContitionDataRow()
            rowC.ViewStartDate = startDate
            rowC.ViewEndDate = endDate
            rowC.SlaveId = 1
            rowC.SlaveName = _T("%performanceslave% %1", UtilOld.FormatMAC(_C("000000")))
            rowC.FaultCondition = _T("Test Störgrund")
            rowC.FaultConditionDuration = TimeSpan.FromSeconds(60)
            rowC.Count = 3

            result.Add(rowA)
            result.Add(rowB)
            result.Add(rowC)

            Return result
        End Function

        Public Overrides Function GetDataSource(ByVal app As Application, ByVal dataSourceArgument As Object, ByVal progressInfo As IProgress) As Object
            Dim options As SlaveRuntimeDataSourceArgument = DirectCast(dataSourceArgument, SlaveRuntimeDataSourceArgument)
            Return GetCurrentData(app, options, progressInfo)
        End Function

        Public Function GetCurrentData(ByVal app As Application, ByVal options As SlaveRuntimeDataSourceArgument, ByVal progressInfo As IProgress) As Object Implements ISlaveRuntimeReport.GetCurrentData
            Dim result As New List(Of SlaveRuntimeFaultContitionDataRow)()

            ' The slave ids are joined with ", " and concatenated into the SQL IN list.
            Dim sSlaves As String = String.Join(_C(", "), options.SlaveIds)

            Progress.Report(progressInfo, 0, 0, Nothing, _T("Daten abfragen..."))

            ' The WHERE clause keeps markers that overlap the window, meaning they end after
            ' StartDate and start before EndDate. A marker can therefore begin before the window
            ' or end after it, and the clipping below handles that. The LEFT JOIN keeps markers
            ' without a template, giving them a null template id and name.
            Dim tblResult As DataTable = app.DB.GetDataTable(_C("SELECT [slaveDevice].[id] AS [slaveId], [slaveDevice].[name] AS [slaveName], [markerTemplate].[id] AS [faultContitionId], [markerTemplate].[name] AS [faultContition], [slaveStateMarker].[datStart], [slaveStateMarker].[datEnd] FROM [slaveDevice] INNER JOIN [slaveStateMarker] ON [slaveDevice].[id]=[slaveStateMarker].[slaveId] LEFT JOIN [markerTemplate] ON [slaveStateMarker].[markerTemplateId]=[markerTemplate].[id] WHERE [slaveDevice].[id] IN (") & sSlaves & _C(") AND [slaveStateMarker].[datEnd]>? AND [slaveStateMarker].[datStart]<?"), ToolBox.SqlFormatDateTime(options.StartDate), ToolBox.SqlFormatDateTime(options.EndDate))
            For Each curRow As DataRow In tblResult.Rows
                Dim slaveId As Integer = CType(curRow.Item(_C("slaveId")), Integer)
                ' A null template id becomes 0, so all markers without a template fall into one
                ' group per slave.
                Dim faultContitionId As Integer = CType(If(curRow.Item(_C("faultContitionId")) Is DBNull.Value, 0, curRow.Item(_C("faultContitionId"))), Integer)

                Dim dataRow As SlaveRuntimeFaultContitionDataRow

                Dim startTime As Date = CDate(curRow.Item(_C("datStart")))
                Dim endTime As Date = CDate(curRow.Item(_C("datEnd")))

                ' Each marker is cut to the window before its duration is added. Example: with a
                ' window of 08:00–16:00, a marker from 07:30 to 09:00 counts as 08:00–09:00, which
                ' is one hour.
                If endTime > options.EndDate Then
                    endTime = options.EndDate
                End If

                If startTime < options.StartDate Then
                    startTime = options.StartDate
                End If

                ' result.Count is the number of groups built so far, not the number of markers
                ' read. The message is sent for each marker processed while the group count is 0,
                ' 100, 200 and so on.
                If result.Count Mod 100 = 0 Then
                    Progress.Report(progressInfo, 0, 0, Nothing, _T("Verarbeite Datensatz %1", CStr(result.Count + 1)))
                End If

                ' This is a linear search over the existing groups. SingleOrDefault finds at most
                ' one match, because a group is only added when none exists for the pair.
                dataRow = result.Where(
                    Function(qItem As SlaveRuntimeFaultContitionDataRow)
                        Return qItem.SlaveId = slaveId And qItem.FaultConditionId = faultContitionId
                    End Function).SingleOrDefault

                ' The first marker of a pair creates its group, so the slave name and fault name
                ' come from that marker.
                If dataRow Is Nothing Then
                    dataRow = New SlaveRuntimeFaultContitionDataRow()
                    dataRow.FaultConditionId = faultContitionId
                    dataRow.SlaveId = slaveId
                    dataRow.SlaveName = CStr(curRow.Item(_C("slaveName")))

                    ' A null or empty fault name, including every marker without a template, gets
                    ' the placeholder text.
                    If NTS(curRow.Item(_C("faultContition"))) = "" Then
                        dataRow.FaultCondition = _T("<keine Angabe>")
                    Else
                        dataRow.FaultCondition = NTS(curRow.Item(_C("faultContition")))
                    End If

                    dataRow.Selection = options.Selection
                    dataRow.ViewStartDate = options.StartDate
                    dataRow.ViewEndDate = options.EndDate

                    result.Add(dataRow)
                End If

                ' FaultConditionDuration starts as Nothing on a new group, so the first marker
                ' sets it and later markers add to it. Example: markers of 10 and 5 minutes give
                ' 15 minutes with Count 2.
                If dataRow.FaultConditionDuration.HasValue Then
                    dataRow.FaultConditionDuration = dataRow.FaultConditionDuration.Value.Add(endTime.Subtract(startTime))
                Else
                    dataRow.FaultConditionDuration = endTime.Subtract(startTime)
                End If

                dataRow.Count += 1
            Next

            ' When no markers match, one row with IsDataRow False is returned so the report still
            ' shows the selection and window.
            If result.Count = 0 Then
                Dim errorItem As New SlaveRuntimeFaultContitionDataRow()
                errorItem.Selection = options.Selection
                errorItem.ViewStartDate = options.StartDate
                errorItem.ViewEndDate = options.EndDate
                errorItem.IsDataRow = False
                result.Add(errorItem)
            End If


            ' Rows are sorted by longest total duration first, then by higher count, then by fault
            ' name in ascending order. ToList returns the List type that ExportCSV casts to.
            Return result.OrderByDescending(Function(qItem As SlaveRuntimeFaultContitionDataRow)
                                                Return qItem.FaultConditionDuration
                                            End Function) _
                .ThenByDescending(Function(qItem As SlaveRuntimeFaultContitionDataRow)
                                      Return qItem.Count
                                  End Function) _
                .ThenBy(Function(qItem As SlaveRuntimeFaultContitionDataRow)
                            Return qItem.FaultCondition
                        End Function) _
                .ToList()
        End Function

        ''' <summary>
        ''' Expects the list returned by GetCurrentData. Returns False without writing any rows when
        ''' CreateCSVFile returns Nothing.
        ''' </summary>
        Public Function ExportCSV(ByVal filename As String, ByVal data As Object, ByVal options As CSVExportOptions) As Boolean Implements ICustomCSVExport.ExportCSV
            Dim listDates As List(Of SlaveRuntimeFaultContitionDataRow) = DirectCast(data, List(Of SlaveRuntimeFaultContitionDataRow))
            Dim stream As IO.StreamWriter = CSVExport.CreateCSVFile(filename, New String() {_T("Interne ID"), _T("Maschine"), _T("Störgrund"), _T("Anzahl"), _T("Dauer (Sek.)")}, options)

            If stream Is Nothing Then
                Return False
            End If

            For Each item In listDates
                ' Skips the non-data row that GetCurrentData adds when nothing matched.
                If Not item.IsDataRow Then Continue For

                ExportItem(stream, item, options)
            Next

            stream.Close()
            Return True
        End Function

        Private Sub ExportItem(ByVal stream As System.IO.StreamWriter, ByVal item As SlaveRuntimeFaultContitionDataRow, ByVal options As CSVExportOptions)
            Dim list As New List(Of String)
            ' The "Interne ID" column holds FaultConditionId, which is 0 for markers without a
            ' template. The numeric values are converted to strings implicitly when added to the
            ' list.
            list.Add(item.FaultConditionId)
            list.Add(item.SlaveName)
            list.Add(item.FaultCondition)
            list.Add(item.Count)
            ' Each data row received at least one marker in GetCurrentData, so its duration has a
            ' value here.
            list.Add(item.FaultConditionDurationSeconds.Value)

            stream.WriteLine(CSVExport.GetLine(list, options))
        End Sub

    End Class

End Namespace
