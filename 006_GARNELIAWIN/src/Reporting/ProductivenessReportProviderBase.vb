' Builds the row lists that feed the productivity reports: four fixed sample rows for the report
' designer, and, for real runs, rows built from a server-side productivity calculation.
' GetCurrentData drives the real path. It maps the options into calculation options, starts the
' calculation and polls it until it finishes. It then turns each selected slave's result into a
' ProductivityPanelInfo and derives one display mask from all of them. Each info becomes a detail
' row through FromDataRow; the rows are sorted by slave name, a header-only row is put in front
' and an optional total row goes at the end. Both FromDataRow overloads start from
' GetDataRowPrototype and renumber DisplayPosition last, while subclasses supply the report name,
' the selection metadata and GetDataSource.
Imports DevExpress.XtraReports.UI
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Reporting

Namespace Reporting
Public MustInherit Class ProductivenessReportProviderBase(Of ReportType As XtraReport)
    Inherits ReportProvider(Of ReportType)
    Implements IReportSelectionUI

    Public MustOverride Overrides ReadOnly Property ReportDisplayName As String

    ''' <summary>
    ''' These four members satisfy IReportSelectionUI and are left to each concrete report, so the
    ''' base class carries no selection metadata of its own.
    ''' </summary>
    Public MustOverride ReadOnly Property DisplayOrder As Integer Implements IReportSelectionUI.DisplayOrder
    Public MustOverride ReadOnly Property Title As String Implements IReportSelectionUI.Title
    Public MustOverride ReadOnly Property Description As String Implements IReportSelectionUI.Description
    Public MustOverride ReadOnly Property Image As Image Implements IReportSelectionUI.Image

    Protected Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns four rows with the same content, so the designer has a short list to lay out. Each
    ''' row gets its own header instance covering the hour that ends now.
    ''' </summary>
    Public Overrides Function GetDesignerDataSource(clientSetting As ClientSetting) As Object
        Dim lst As New List(Of ProductivenessDetailDataRow)
        'Simple rows for the designer
        Dim toDay As Date = Now.AddHours(-1)
        Dim toDate As Date = Now

        Dim row1 As New ProductivenessDetailDataRow With {
            .HeaderInfo = New ProductivenessReportHeaderInfo With {
                .ViewName = Translate._T("Hauptansicht"),
                .ViewStartDate = toDay,
                .ViewEndDate = toDate
            },
            .DisplayTimeInPercent = False
        }

        Dim row2 As New ProductivenessDetailDataRow With {
            .HeaderInfo = New ProductivenessReportHeaderInfo With {
                .ViewName = Translate._T("Hauptansicht"),
                .ViewStartDate = toDay,
                .ViewEndDate = toDate
            },
            .DisplayTimeInPercent = False
        }

        Dim row3 As New ProductivenessDetailDataRow With {
            .HeaderInfo = New ProductivenessReportHeaderInfo With {
                .ViewName = Translate._T("Hauptansicht"),
                .ViewStartDate = toDay,
                .ViewEndDate = toDate
            },
            .DisplayTimeInPercent = False
        }

        Dim row4 As New ProductivenessDetailDataRow With {
            .HeaderInfo = New ProductivenessReportHeaderInfo With {
                .ViewName = Translate._T("Hauptansicht"),
                .ViewStartDate = toDay,
                .ViewEndDate = toDate
            },
            .DisplayTimeInPercent = False
        }

        ' The shared sample values come from one helper; clientSetting is passed along only for
        ' the off and connection-error colors and texts.
        SetDesignerRowProperties(clientSetting, row1)
        SetDesignerRowProperties(clientSetting, row2)
        SetDesignerRowProperties(clientSetting, row3)
        SetDesignerRowProperties(clientSetting, row4)

        lst.Add(row1)
        lst.Add(row2)
        lst.Add(row3)
        lst.Add(row4)

        Return lst
    End Function

    ''' <summary>
    ''' Fills a row with internally consistent sample numbers: the 75/25 productivity chart matches
    ''' the 0.75/0.25 fractions and the "00:45"/"00:15" texts. Six tier chart items of 10 each line
    ''' up with six tier rows at display positions 1 to 6.
    ''' </summary>
    Private Shared Sub SetDesignerRowProperties(clientSetting As ClientSetting, item1 As ProductivenessDetailDataRow)

        item1.SlaveName = Translate._T("%performanceslave% 1")
        item1.DeviceType = DeviceTypeEnum.PerformanceSlave
        item1.Productivity = 80
        item1.ProductivityChartItems = New List(Of ProductivenessSeries) From {
            New ProductivenessSeries With {.Name = Translate._NT("DesignerDataSource"), .Argument = 1, .Value = 75, .IsHatched = False, .Color = Color.Green},
            New ProductivenessSeries With {.Name = Translate._NT("DesignerDataSource"), .Argument = 2, .Value = 25, .IsHatched = False, .Color = Color.Red}
        }
        item1.ProductivityConfigured = True
        item1.TierChartItems = New List(Of ProductivenessSeries) From {
            New ProductivenessSeries With {.Name = Translate._NT("DesignerDataSource"), .Argument = 1, .Color = Configuration.Colors.ColorGreen, .IsHatched = False, .Value = 10},
            New ProductivenessSeries With {.Name = Translate._NT("DesignerDataSource"), .Argument = 2, .Color = Configuration.Colors.ColorYellow, .IsHatched = False, .Value = 10},
            New ProductivenessSeries With {.Name = Translate._NT("DesignerDataSource"), .Argument = 3, .Color = Configuration.Colors.ColorYellow, .IsHatched = True, .Value = 10},
            New ProductivenessSeries With {.Name = Translate._NT("DesignerDataSource"), .Argument = 4, .Color = Configuration.Colors.ColorRed, .IsHatched = False, .Value = 10},
            New ProductivenessSeries With {.Name = Translate._NT("DesignerDataSource"), .Argument = 5, .Color = clientSetting.SlaveStateOffColor, .IsHatched = False, .Value = 10},
            New ProductivenessSeries With {.Name = Translate._NT("DesignerDataSource"), .Argument = 6, .Color = clientSetting.SlaveStateConnectionErrorColor, .IsHatched = False, .Value = 10}
        }
        ' The first four entries are TierInfo rows with TierPos 1, 1, 2, 3. The off and
        ' connection-error entries are SlaveInfo rows with TierPos 0, which is the same split the
        ' real per-slave rows use.
        item1.TierInfoList = New List(Of ProductivenessDetailTierDataRow) From {
            New ProductivenessDetailTierDataRow With {.Color = Configuration.Colors.ColorGreen, .Blink = False, .DisplayPosition = 1, .ActiveTime = 10, .ActiveTimeText = Translate._C("00:10"), .Name = Translate._T("Betriebsbereit"), .TierPos = 1, .Type = ProductivenessDetailTierDataRow.RowType.TierInfo},
            New ProductivenessDetailTierDataRow With {.Color = Configuration.Colors.ColorYellow, .Blink = False, .DisplayPosition = 2, .ActiveTime = 10, .ActiveTimeText = Translate._C("00:10"), .Name = Translate._T("Warnung 1"), .TierPos = 1, .Type = ProductivenessDetailTierDataRow.RowType.TierInfo},
            New ProductivenessDetailTierDataRow With {.Color = Configuration.Colors.ColorYellow, .Blink = True, .DisplayPosition = 3, .ActiveTime = 10, .ActiveTimeText = Translate._C("00:10"), .Name = Translate._T("Warnung 2"), .TierPos = 2, .Type = ProductivenessDetailTierDataRow.RowType.TierInfo},
            New ProductivenessDetailTierDataRow With {.Color = Configuration.Colors.ColorRed, .Blink = False, .DisplayPosition = 4, .ActiveTime = 10, .ActiveTimeText = Translate._C("00:10"), .Name = Translate._T("Störung"), .TierPos = 3, .Type = ProductivenessDetailTierDataRow.RowType.TierInfo},
            New ProductivenessDetailTierDataRow With {.Color = clientSetting.SlaveStateOffColor, .Blink = False, .DisplayPosition = 5, .ActiveTime = 10, .ActiveTimeText = Translate._C("00:10"), .Name = clientSetting.SlaveStateOffText, .TierPos = 0, .Type = ProductivenessDetailTierDataRow.RowType.SlaveInfo},
            New ProductivenessDetailTierDataRow With {.Color = clientSetting.SlaveStateConnectionErrorColor, .Blink = False, .DisplayPosition = 6, .ActiveTime = 10, .ActiveTimeText = Translate._C("00:10"), .Name = clientSetting.SlaveStateConnectionErrorText, .TierPos = 0, .Type = ProductivenessDetailTierDataRow.RowType.SlaveInfo}
        }
        item1.TargetTimePerPiecesLegendText = Translate._T("Soll Taktzeit (Sek.)")
        item1.TargetTimePerPiecesValue = 15
        item1.RealTimePerPiecesLegendText = Translate._T("Ist Taktzeit (Sek.)")
        item1.RealTimePerPiecesValue = 10
        item1.TotalUnproductiveTimeText = Translate._C("00:15")
        ' Percentages are stored as fractions, so 0.25 means 25%. This is the same scale
        ' FromDataRow produces by dividing the server's percent values by 100.
        item1.TotalUnproductivePercentage = 0.25
        item1.TotalProductiveTimeText = Translate._C("00:45")
        item1.TotalProductivePercentage = 0.75
        item1.TotalProductiveTime = 60
    End Sub

    Public MustOverride Overrides Function GetDataSource(app As DB.Application, dataSourceArgument As Object, progressInfo As IProgress) As Object

    ''' <summary>
    ''' Runs the calculation synchronously on the calling thread and returns a list whose first
    ''' element is always a header-only row. Detail rows follow in slave-name order, and a total row
    ''' comes last when one is requested and available.
    ''' </summary>
    Public Function GetCurrentData(app As DB.Application, viewId As Integer, showTotalProductivity As Boolean, options As DB.DTO.CalculateSlaveProductivityOptions, progressInfo As IProgress) As Object
        Dim result As New List(Of ProductivenessDetailDataRow)
        Dim rawResult As New List(Of ProductivityPanelInfo) 'from CalculateSlaveProductivityEnd
        Dim displayMask As StateDisplayMask

        ' The view is used only for its NameWithoutHotkey, in the shared header and as the label
        ' of the total row.
        Dim [view] As DTO.ViewInfo = app.Service.GetViewById(viewId)

        'start calc. of productivity
        Dim scpo As New DTO.SlaveProductivityCalculationOptions With {
            .CalculationEndTimestamp = options.EndDate,
            .CalculationStartTimestamp = options.StartDate,
            .SlaveIds = (From qItem In options.SelectedSlaves Select qItem.SlaveId).ToList
        }
        scpo.ShiftId = options.ShiftId
        scpo.SlaveShiftResolveMode = options.SlaveShiftResolveMode
        scpo.IgnoreDoNotEvaluateStates = options.IgnoreNotEvaluated

        ' The status message goes out before the task starts; the two zero arguments stay the same
        ' throughout polling.
        Progress.Report(progressInfo, 0, 0, Nothing, Translate._T("Berechne Produktivität der %slaves%"))

        ' Begin returns a task handle. The loop has no exit other than the Finished state, so it
        ' keeps polling for as long as the server reports any other state.
        Dim scpt As Client.Task.TaskInfo = app.Service.CalculateSlaveProductivityBegin(scpo)
        Do Until scpt.State = Client.Task.TaskStateEnum.Finished
            ' Progress?.Info passes Nothing while the task has no progress object yet.
            Progress.Report(progressInfo, 0, 0, Nothing, scpt.Progress?.Info)
            ' Waits two seconds by blocking on the delay task, so this method keeps its calling
            ' thread occupied for the whole calculation.
            System.Threading.Tasks.Task.Delay(TimeSpan.FromSeconds(2)).Wait()
            ' The handle is fetched again by Id on each pass, because the state and progress are
            ' only read from the latest TaskInfo.
            scpt = app.Service.GetTaskInfo(scpt.Id)
        Loop

        Dim scpr As DTO.SlaveProductivityCalculationResult = Nothing
        If scpt.State = Client.Task.TaskStateEnum.Finished Then
            ' The End call fetches the result for the finished task id; the SlaveProductivityList
            ' read below comes from it.
            scpr = app.Service.CalculateSlaveProductivityEnd(scpt.Id)
        End If

        'add data to result
        For Each selectedSlave In options.SelectedSlaves
            ' Results are matched to selections by SlaveId. A selected slave with no entry in the
            ' result gets no detail row at all, rather than an empty one.
            Dim prodInfo As DTO.SlaveProductivity = scpr.SlaveProductivityList.FirstOrDefault(Function(x) x.SlaveId = selectedSlave.SlaveId)
            If prodInfo IsNot Nothing Then
                ' IgnoreRestPeriod is applied here, during conversion to panel info, and not in
                ' the calculation request.
                Dim slvPppi As ProductivityPanelInfo = ProductivenessToolbox.GetSlavePanelInfoFromCalculationResult(prodInfo, options.IgnoreRestPeriod)
                rawResult.Add(slvPppi)
            End If
        Next

        ' One mask is derived from all collected panel infos and passed to every FromDataRow call,
        ' so each row is filtered by the same set of tier and state flags.
        displayMask = ProductivenessToolbox.GetStateDisplayMask(rawResult, options.IgnoreNotEvaluated)

        ' This single header instance is shared by reference between the header row, every detail
        ' row and the total row, so a change to it shows up in all of them.
        Dim rht As New ProductivenessReportHeaderInfo With {
            .ShiftDisplayText = options.ShiftDisplayText,
            .ShiftSelectionUnsupportedTotalMessage = Translate._T("Der %slave% ist der ausgewählten Schicht im Betrachtungszeitraum nicht zugeordnet."),
            .ShiftSelectionUnsupportedDetailMessage = Translate._T("Der %slave% ist der ausgewählten Schicht im Betrachtungszeitraum nicht zugeordnet." & vbCrLf & vbCrLf &
                "Daher können keine Daten für diesen %slave% ermittelt werden."),
            .ViewEndDate = options.EndDate,
            .ViewName = [view].NameWithoutHotkey,
            .ViewStartDate = options.StartDate,
            .NoProductiveStatesConfiguredMessage = Translate._T("Es sind keine produktiven Zustände konfiguriert."),
            .NoSlaveStateDataDetailMessage = Translate._T("Der %slave% hat keine Zustände, die den Selektions- und Filterkriterien entsprechen.")
        }

        For Each info In rawResult
            result.Add(FromDataRow(info, options, displayMask, rht))
        Next

        ' Sorting happens before the header is inserted and before the total is appended. That
        ' keeps the header at index 0 and the total last, whatever their names.
        result = result.OrderBy(Function(qItem) qItem.SlaveName).ToList()

        'add header info
        Dim rowHeader As New ProductivenessDetailDataRow With {
            .IsDataRow = False,
            .HeaderInfo = rht
        }
        ' The header row is marked IsDataRow = False and carries nothing but HeaderInfo.
        result.Insert(0, rowHeader)

        If showTotalProductivity Then
            Progress.Report(progressInfo, 0, 0, Nothing, Translate._T("Berechne Gesamtproduktivität..."))
            ' The total comes from the same calculation result; when the toolbox returns Nothing,
            ' no total row is added.
            Dim total As TotalProductivityPanelInfo = ProductivenessToolbox.GetTotalPanelInfoFromCalculationResult(scpr)
            If total IsNot Nothing Then
                result.Add(FromDataRow([view].NameWithoutHotkey, total, options, rht))
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Gives every row non-null empty TierInfoList and TierChartItems lists, so both FromDataRow
    ''' overloads can add to them directly. Productivity starts at 0 and IsTotalProductivity at
    ''' False.
    ''' </summary>
    Private Function GetDataRowPrototype(displayTimeInPercent As Boolean, headerInfo As ProductivenessReportHeaderInfo) As ProductivenessDetailDataRow
        Dim result As New ProductivenessDetailDataRow
        result.HeaderInfo = headerInfo
        result.IsTotalProductivity = False
        result.DisplayTimeInPercent = displayTimeInPercent
        result.Productivity = 0
        result.TierInfoList = New List(Of ProductivenessDetailTierDataRow)
        result.TierChartItems = New List(Of ProductivenessSeries)
        Return result
    End Function

    ''' <summary>
    ''' Builds the total row from the aggregate panel info. The view name takes the place of a slave
    ''' name, and the time texts follow DisplayTimeInPercent.
    ''' </summary>
    Private Function FromDataRow(viewName As String, ppi As DB.DTO.TotalProductivityPanelInfo, options As DB.DTO.CalculateSlaveProductivityOptions, headerInfo As ProductivenessReportHeaderInfo) As ProductivenessDetailDataRow
        Dim result As ProductivenessDetailDataRow

        Dim csds As New ProductivenessChartDataService
        result = GetDataRowPrototype(options.DisplayTimeInPercent, headerInfo)

        'setup row
        result.SlaveName = Translate._T("", viewName)
        ' This overrides the prototype's False, so the row counts as a total row only when the
        ' CalcTotalProductivity option is set.
        result.IsTotalProductivity = options.CalcTotalProductivity
        result.ProductivityConfigured = Not ppi.IsNoProductiveStateConfigured
        result.DisplayTimeInPercent = options.DisplayTimeInPercent
        result.IsShiftSelectionSupported = True

        result.TotalProductiveTime = ppi.TotalProductiveTime
        ' In percent mode the value is formatted with N0, so 37.6 becomes "38%". Otherwise the
        ' time is divided by 60 before MinutesToString, so it is treated as seconds. CInt rounds
        ' halves to even: 150 s gives 2.5, which becomes 2, while 210 s gives 3.5, which becomes
        ' 4.
        result.TotalProductiveTimeText = If(options.DisplayTimeInPercent, ppi.TotalProductivePercentage.ToString(Translate._C("N0")) & Translate._C("%"), UtilOld.MinutesToString(CInt(ppi.TotalProductiveTime / 60)))
        ' The server's percent value is scaled to a fraction, so 75 becomes 0.75, matching the
        ' per-slave rows.
        result.TotalProductivePercentage = ppi.TotalProductivePercentage / 100

        result.TotalUnproductiveTime = ppi.TotalUnproductiveTime
        result.TotalUnproductiveTimeText = If(options.DisplayTimeInPercent, ppi.TotalUnproductivePercentage.ToString(Translate._C("N0")) & Translate._C("%"), UtilOld.MinutesToString(CInt(ppi.TotalUnproductiveTime / 60)))
        result.TotalUnproductivePercentage = ppi.TotalUnproductivePercentage / 100

        result.TotalUndefinedTime = ppi.TotalUndefinedTime
        result.TotalUndefinedTimeText = If(options.DisplayTimeInPercent, ppi.TotalUndefinedPercentage.ToString(Translate._C("N0")) & Translate._C("%"), UtilOld.MinutesToString(CInt(ppi.TotalUndefinedTime / 60)))
        result.TotalUndefinedPercentage = ppi.TotalUndefinedPercentage / 100

        result.ProductivityChartItems = csds.GetTotalSeries(ppi, New ChartDataServiceOptions(options.ShowOnlyProductivity,
                                                                                                      options.IgnoreNotEvaluated))
        ' With total-productivity mode on, the tier chart uses the very same list instance as the
        ' productivity chart. The tier rows are replaced by exactly three fixed entries
        ' (productive, unproductive, undefined) whose texts are already formatted.
        If options.CalcTotalProductivity Then
            result.TierChartItems = result.ProductivityChartItems
            result.TierInfoList.Clear()
            result.TierInfoList.Add(New ProductivenessDetailTierDataRow With {
                .TierPos = 1, .Type = ProductivenessDetailTierDataRow.RowType.SlaveInfo, .Name = ppi.ProductiveName,
                .DisplayPosition = 1, .ActiveTimeText = result.TotalProductiveTimeText, .Color = ppi.ColorProductive})
            result.TierInfoList.Add(New ProductivenessDetailTierDataRow With {
                .TierPos = 2, .Type = ProductivenessDetailTierDataRow.RowType.SlaveInfo, .Name = ppi.UnproductiveName,
                .DisplayPosition = 2, .ActiveTimeText = result.TotalUnproductiveTimeText, .Color = ppi.ColorUnproductive})
            result.TierInfoList.Add(New ProductivenessDetailTierDataRow With {
                .TierPos = 3, .Type = ProductivenessDetailTierDataRow.RowType.SlaveInfo, .Name = ppi.UndefinedName,
                .DisplayPosition = 3, .ActiveTimeText = result.TotalUndefinedTimeText, .Color = ppi.ColorUndefined})
        Else
            ' Otherwise the tier chart gets its own copy of the total series, and one tier row is
            ' added per state. States are ordered by active time descending, then by name, and nr
            ' numbers their TierPos 1, 2, 3 in that order.
            Dim nr As Integer = 1
            result.TierChartItems.AddRange(csds.GetTotalSeries(ppi, New ChartDataServiceOptions(options.ShowOnlyProductivity,
                                                                                                      options.IgnoreNotEvaluated)))
            For Each tierInfo In ppi.States.OrderByDescending(Function(qItem) qItem.ActiveTime).ThenBy(Function(qItem) qItem.Name)
                result.TierInfoList.Add(GetTierDataRow(nr, tierInfo, options))
                nr += 1
            Next
        End If
        result.ChartType = options.ChartType

        ' DisplayPosition is renumbered from 1 in list order, so it always matches the final
        ' position in the list.
        For i = 0 To result.TierInfoList.Count - 1
            result.TierInfoList(i).DisplayPosition = i + 1
        Next

        Return result
    End Function

    ''' <summary>
    ''' Builds one slave's detail row. Tier rows are filtered through the shared display mask, the
    ''' off and connection-error rows are added next, and the tier chart is then derived from the
    ''' finished tier list.
    ''' </summary>
    Private Function FromDataRow(ppi As ProductivityPanelInfo, options As DB.DTO.CalculateSlaveProductivityOptions, displayMask As StateDisplayMask, headerInfo As ProductivenessReportHeaderInfo) As ProductivenessDetailDataRow
        Dim csds As New ProductivenessChartDataService
        Dim result As ProductivenessDetailDataRow

        result = GetDataRowPrototype(options.DisplayTimeInPercent, headerInfo)

        result.IsTotalProductivity = False
        result.SlaveName = ppi.SlaveName
        result.DeviceType = ppi.DeviceType
        result.IsShiftSelectionSupported = ppi.ShiftFilterSupported

        'add tier info items
        If IsTierToAdd(ppi.State1Solid, StateDisplayMask.Tier1, displayMask, options.IgnoreNotEvaluated) Then
            result.TierInfoList.Add(GetTierDataRow(1, ppi.State1Solid, options))
        End If
        If IsTierToAdd(ppi.State1Blink, StateDisplayMask.Tier1Blink, displayMask, options.IgnoreNotEvaluated) Then
            result.TierInfoList.Add(GetTierDataRow(1, ppi.State1Blink, options))
        End If
        If IsTierToAdd(ppi.State2Solid, StateDisplayMask.Tier2, displayMask, options.IgnoreNotEvaluated) Then
            result.TierInfoList.Add(GetTierDataRow(2, ppi.State2Solid, options))
        End If
        If IsTierToAdd(ppi.State2Blink, StateDisplayMask.Tier2Blink, displayMask, options.IgnoreNotEvaluated) Then
            result.TierInfoList.Add(GetTierDataRow(2, ppi.State2Blink, options))
        End If
        If IsTierToAdd(ppi.State3Solid, StateDisplayMask.Tier3, displayMask, options.IgnoreNotEvaluated) Then
            result.TierInfoList.Add(GetTierDataRow(3, ppi.State3Solid, options))
        End If
        If IsTierToAdd(ppi.State3Blink, StateDisplayMask.Tier3Blink, displayMask, options.IgnoreNotEvaluated) Then
            result.TierInfoList.Add(GetTierDataRow(3, ppi.State3Blink, options))
        End If
        If IsTierToAdd(ppi.State4Solid, StateDisplayMask.Tier4, displayMask, options.IgnoreNotEvaluated) Then
            result.TierInfoList.Add(GetTierDataRow(4, ppi.State4Solid, options))
        End If
        If IsTierToAdd(ppi.State4Blink, StateDisplayMask.Tier4Blink, displayMask, options.IgnoreNotEvaluated) Then
            result.TierInfoList.Add(GetTierDataRow(4, ppi.State4Blink, options))
        End If

        'add off and connection error info;
        If displayMask.HasFlag(StateDisplayMask.Off) AndAlso ppi.ProductiveOffState <> ProductiveState.Undefined OrElse (ppi.ProductiveOffState = ProductiveState.Undefined AndAlso Not options.IgnoreNotEvaluated) Then
            Dim ptri As New ProductivenessDetailTierDataRow With {
                    .Type = ProductivenessDetailTierDataRow.RowType.SlaveInfo,
                    .Name = ppi.StateOffName
                }
            ' The off row leaves TierPos at its default and Blink at False. The time is rounded
            ' for ActiveTime and divided by 60 for the text, the same as the tier rows.
            ptri.ActiveTime = Math.Round(ppi.OffTime)
            ptri.ActiveTimePercentage = ppi.OffPercentage / 100
            ptri.ActiveTimeText = UtilOld.MinutesToString(CInt(ppi.OffTime / 60))
            ptri.Color = ppi.ColorOff
            ptri.DisplayTimeInPercent = options.DisplayTimeInPercent
            result.TierInfoList.Add(ptri)
        End If
        If displayMask.HasFlag(StateDisplayMask.Error) AndAlso ppi.ProductiveErrorState <> ProductiveState.Undefined OrElse (ppi.ProductiveErrorState = ProductiveState.Undefined AndAlso Not options.IgnoreNotEvaluated) Then
            ' The connection-error time is total time minus connected time, so 3600 − 3300 gives
            ' 300 s and a text built from 5 minutes. The percentage is taken from
            ' TotalConnectionErrorPercentage and not derived from this difference.
            Dim errorTime As Double = ppi.TotalTime - ppi.TotalConnectedTime
            Dim ptri As New ProductivenessDetailTierDataRow With {
                    .Type = ProductivenessDetailTierDataRow.RowType.SlaveInfo,
                    .Name = ppi.StateErrorName
                }
            ptri.ActiveTime = Math.Round(errorTime)
            ptri.ActiveTimePercentage = ppi.TotalConnectionErrorPercentage / 100
            ptri.ActiveTimeText = UtilOld.MinutesToString(CInt(errorTime / 60))
            ptri.Color = ppi.ColorError
            ptri.DisplayTimeInPercent = options.DisplayTimeInPercent
            result.TierInfoList.Add(ptri)
        End If

        ' Productivity stays 0 unless the slave is a counter with range data. Only then are the
        ' target and real time-per-piece values set.
        result.Productivity = 0
        'add counter info
        If ppi.IsCounter AndAlso ppi.RangeProductivity IsNot Nothing Then
            result.RealTimePerPiecesLegendText = Translate._T("Ist Taktzeit (Sek.)")
            result.RealTimePerPiecesValue = ppi.RangeProductivity.RealTimePerSignal
            result.TargetTimePerPiecesLegendText = Translate._T("Soll Taktzeit (Sek.)")
            result.TargetTimePerPiecesValue = ppi.RangeProductivity.TargetTimePerSignal
            result.Productivity = ppi.RangeProductivity.Productivity
        End If

        ' One chart item is made per tier row, after the off and error rows are in the list, so
        ' the tier chart mirrors the tier list entry for entry. ActiveTime is narrowed with CInt
        ' for the chart.
        For Each item In result.TierInfoList
            result.TierChartItems.Add(ProductivenessSeries.Create(Translate._NT("ProductivenessDetail"),
                                                                  item.TierPos, CInt(item.ActiveTime), CDbl(item.ActiveTimePercentage), item.Color, item.Blink, False))
        Next

        result.TotalProductiveTime = ppi.TotalProductiveTime
        ' Unlike in the total row, these texts are always time strings, whatever
        ' DisplayTimeInPercent says.
        result.TotalProductiveTimeText = UtilOld.MinutesToString(CInt(ppi.TotalProductiveTime / 60))
        result.TotalProductivePercentage = ppi.TotalProductivePercentage / 100

        result.TotalUnproductiveTime = ppi.TotalUnproductiveTime
        result.TotalUnproductiveTimeText = UtilOld.MinutesToString(CInt(ppi.TotalUnproductiveTime / 60))
        result.TotalUnproductivePercentage = ppi.TotalUnproductivePercentage / 100

        result.TotalUndefinedTime = ppi.TotalUndefinedTime
        result.TotalUndefinedTimeText = UtilOld.MinutesToString(CInt(ppi.TotalUndefinedTime / 60))
        result.TotalUndefinedPercentage = ppi.TotalUndefinedPercentage / 100

        ' Unlike the total row, the productivity series here also receives the display mask.
        result.ProductivityChartItems = New List(Of ProductivenessSeries)
        result.ProductivityChartItems.AddRange(csds.GetSeries(ppi, New ChartDataServiceOptions(options.ShowOnlyProductivity,
                                                                                                      options.IgnoreNotEvaluated), displayMask))
        result.ProductivityConfigured = Not ppi.IsNoProductiveStateConfigured
        result.ChartType = options.ChartType

        For i = 0 To result.TierInfoList.Count - 1
            result.TierInfoList(i).DisplayPosition = i + 1
        Next

        Return result
    End Function

    ''' <summary>
    ''' Converts one state into a TierInfo row at the given TierPos. The active time is rounded,
    ''' turned into a minutes text from seconds / 60, and its percentage is scaled to a fraction.
    ''' </summary>
    Private Function GetTierDataRow(pos As Integer, ppti As DB.DTO.IProductivityPanelTierInfo, options As DB.DTO.CalculateSlaveProductivityOptions) As ProductivenessDetailTierDataRow
        Dim ptri As New ProductivenessDetailTierDataRow
        ptri.Name = ppti.Name
        ptri.TierPos = pos
        ptri.Blink = ppti.Blink
        ptri.Type = ProductivenessDetailTierDataRow.RowType.TierInfo
        ptri.Color = ppti.Color
        ptri.ActiveTime = Math.Round(ppti.ActiveTime)
        ptri.ActiveTimeText = UtilOld.MinutesToString(CInt(ppti.ActiveTime / 60))
        ptri.ActiveTimePercentage = ppti.ActiveTimePercentage / 100
        ptri.DisplayTimeInPercent = options.DisplayTimeInPercent

        Return ptri
    End Function

    ''' <summary>
    ''' A tier is skipped for any of three reasons: the slave has no such tier, the shared mask
    ''' lacks that tier's flag, or not-evaluated states are ignored and this tier's productive state
    ''' is Undefined.
    ''' </summary>
    Private Function IsTierToAdd(tier As DB.DTO.ProductivityPanelTierInfo, tierMask As StateDisplayMask, displayMask As StateDisplayMask, ignoreNotEvaluated As Boolean) As Boolean
        If tier Is Nothing Then
            Return False
        End If
        If Not displayMask.HasFlag(tierMask) Then
            Return False
        End If
        If ignoreNotEvaluated AndAlso tier.StateProductive = ProductiveState.Undefined Then
            Return False
        End If
        Return True
    End Function

End Class
End Namespace
