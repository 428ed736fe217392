Imports System.IO
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Preview
Imports GARNELIA.WIN.Reporting
Imports Xunit

''' <summary>GARNELIA-WIN.exe (006): the reports of the modules, as Util.ShowReport shows them, and their exports.</summary>
Public Class ReportsTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own started client, and
    ''' Dispose stops it again after the test's cleanup.
    ''' </summary>
    Private ReadOnly mMain As MainForm = StartClient()
    ''' <summary>
    ''' The name without an extension is typed into the export's file dialog. The tests read the
    ''' result back as mFile &amp; ".csv" or ".xlsx", and Dispose deletes every export.* file in
    ''' DataDir.
    ''' </summary>
    Private ReadOnly mFile As String = Path.Combine(DataDir, "export")
    ''' <summary>
    ''' These are the highest ids before the test, or 0 on an empty table through ISNULL. Dispose
    ''' removes only rows above them, so with a maximum of 7 the test's rows 8 and 9 go and the seed
    ''' rows stay.
    ''' </summary>
    Private ReadOnly mLastMarker As Integer = MainModule.gDB.GetSqlResult("SELECT ISNULL(MAX([id]), 0) FROM [slaveStateMarker]", 0)
    Private ReadOnly mLastTemplate As Integer = MainModule.gDB.GetSqlResult("SELECT ISNULL(MAX([id]), 0) FROM [markerTemplate]", 0)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The markers of a test stay out of the other tests.
        MainModule.gDB.Execute("DELETE FROM [slaveStateMarker] WHERE [id]>?", mLastMarker)
        MainModule.gDB.Execute("DELETE FROM [markerTemplate] WHERE [id]>?", mLastTemplate)
        ' Without this, the export of an earlier test could satisfy a later test's
        ' File.ReadAllText.
        For Each exported In Directory.GetFiles(DataDir, "export.*")
            File.Delete(exported)
        Next
        StopClient()
    End Sub

    ''' <summary>
    ''' Slaves 1 and 2 over the last three hours. The tests insert their markers and orders inside
    ''' this window, and "Halle 1" is printed as the report's first text.
    ''' </summary>
    Private Function Runtime() As SlaveRuntimeDataSourceArgument
        Return New SlaveRuntimeDataSourceArgument With {.SlaveIds = {1, 2}, .StartDate = Now.AddHours(-3), .EndDate = Now, .Selection = "Halle 1",
            .ShiftFilterInfo = New DTO.ResolveSlaveShiftOptions}
    End Function

    ''' <summary>
    ''' Shows the module's reports with the provider chosen; at idle time the dialogs are answered (OK,
    ''' the export file's name, no to opening it) and the preview runs the commands, then closes.
    ''' Returns the printed texts.
    ''' </summary>
    Private Function ShowReport(moduleInterface As Type, argument As Object, provider As String, ParamArray commands() As PrintingSystemCommand) As String
        ' The provider stored under the interface's name is the one the selection dialog has
        ' preselected, so each call chooses its report through the user configuration.
        INI.SetValue(Configuration.UserConfigPath, "DefaultReport", moduleInterface.Name, provider)
        ' Stays Nothing when no preview opens, as when the calculation fails.
        Dim texts As String = Nothing
        ' Holds the forms already handled. HashSet.Add returns False for them, so the Where below
        ' skips a form on later idle events while it is still open.
        Dim answered As New HashSet(Of Form)
        Dim handler As EventHandler =
            Sub()
                ' ToList takes a snapshot, because answering and closing forms changes
                ' Application.OpenForms during the loop.
                For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso answered.Add(x)).ToList()
                    If TypeOf f Is ReportSelectionForm Then
                        ' "Weiter" leads to the field selection of a custom report, answered at the next idle time.
                        DirectCast(f, ReportSelectionForm).cmdOK.PerformClick()
                        ' Removed again so that the same selection form, if it is still visible on
                        ' the next idle event, gets its button clicked once more.
                        answered.Remove(f)
                    ElseIf TypeOf f Is PrintPreviewRibbonFormEx Then
                        Dim preview = DirectCast(f, PrintPreviewRibbonFormEx)
                        ' The texts of all pages, in page order, are joined by "|", so the tests
                        ' look for neighbouring fields as "|a|b|". The first text has no leading
                        ' "|", which is why the notes test uses StartsWith. They are read before
                        ' the commands run and the preview closes.
                        texts = String.Join("|", preview.PrintingSystem.Document.Pages.SelectMany(Function(p) p.Texts).Select(Function(t) t.Text))
                        ' The dialogs an export command opens are answered by this same handler on
                        ' later idle events.
                        For Each cmd In commands
                            preview.ExecCommand(cmd)
                        Next
                        preview.Close()
                    ElseIf f.GetType().Name = "MessageBoxForm" Then
                        ' Setting DialogResult closes a modal form. No declines opening the
                        ' exported file and also dismisses an error box.
                        f.DialogResult = DialogResult.No
                    ElseIf f.AcceptButton IsNot Nothing Then
                        ' Looks only at top-level controls and their direct children. Any editable
                        ' combo box (DropDown style) among them gets the export name.
                        For Each box In f.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of ComboBox)().Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                            box.Text = mFile
                        Next
                        ' The accept button confirms export options and the file dialog alike.
                        f.AcceptButton.PerformClick()
                    End If
                Next
            End Sub
        AddHandler Application.Idle, handler
        ' The Finally removes the handler even when ShowReport throws, so later dialogs are not
        ' answered by it.
        Try
            ' Returns once the handler has closed the preview, or once the report has ended
            ' without one; texts is set by then.
            Reporting.Util.ShowReport(moduleInterface, argument, mMain)
        Finally
            RemoveHandler Application.Idle, handler
        End Try
        Return texts
    End Function

    <Fact>
    Public Sub NotesReportListsTheCommentsAndExportsThemAsCsv()
        ' Two markers on slave 2, both inside Runtime()'s three hours. The second one's text holds
        ' a line feed.
        MainModule.gDB.Execute("INSERT INTO [slaveStateMarker] ([slaveId], [datStart], [datEnd], [text], [color]) VALUES (?, ?, ?, ?, ?)", 2, Now.AddHours(-2), Now.AddHours(-1), "Werkzeug gewechselt", "FF0000")
        MainModule.gDB.Execute("INSERT INTO [slaveStateMarker] ([slaveId], [datStart], [datEnd], [text], [color]) VALUES (?, ?, ?, ?, ?)", 2, Now.AddHours(-3), Now.AddHours(-2), "Spindel geprüft" & vbLf & "Öl nachgefüllt", "00FF00")
        Dim texts = ShowReport(GetType(ISlaveRuntimeReport), Runtime(), "SlaveRuntimeNotesReport", PrintingSystemCommand.ExportCsv)
        Assert.StartsWith("Halle 1|Laufzeit - Kommentare|", texts)
        Assert.Contains("|Werkzeug gewechselt|", texts)
        ' The CSV file exists because the handler typed mFile into the file dialog and the
        ' format's extension was added.
        Assert.Contains("Werkzeug gewechselt", File.ReadAllText(mFile & ".csv"))
        ' A comment of two lines stays in its one record.
        Assert.Contains("Spindel geprüft Öl nachgefüllt", File.ReadAllText(mFile & ".csv"))
    End Sub

    <Fact>
    Public Sub FaultConditionReportSumsTheMarkersPerFault()
        ' A template for this test only; Dispose removes it through mLastTemplate.
        MainModule.gDB.Execute("INSERT INTO [markerTemplate] ([name], [text], [color]) VALUES (?, ?, ?)", "Materialmangel", "", "FFA500")
        ' MAX(id) is the template just inserted.
        Dim id = MainModule.gDB.GetSqlResult("SELECT MAX([id]) FROM [markerTemplate]", 0)
        ' Two 30-minute markers on slave 1, starting two hours and one hour ago, both inside the
        ' window.
        For Each hours In {2, 1}
            MainModule.gDB.Execute("INSERT INTO [slaveStateMarker] ([slaveId], [datStart], [datEnd], [markerTemplateId], [text], [color]) VALUES (?, ?, ?, ?, ?, ?)", 1, Now.AddHours(-hours), Now.AddHours(-hours).AddMinutes(30), id, "", "FF0000")
        Next
        Dim texts = ShowReport(GetType(ISlaveRuntimeReport), Runtime(), "SlaveRuntimeFaultConditionReport")
        ' Expected row: 2 markers, the template's name, 2 × 30 min = 1:00:00, then the slave's
        ' name.
        Assert.Contains("|2|Materialmangel|1:00:00|" & MainModule.gService.GetSlaveConfigById(1).Name & "|", texts)
    End Sub

    <Fact>
    Public Sub JobsReportShowsTheOrdersRunInThePeriodAndExportsThemAsXlsx()
        ' The slave's only order in the period (the seed's order numbers are no numbers).
        MainModule.gDB.Execute("UPDATE [order] SET [realBeginTime]=NULL, [orderState]=0 WHERE [slaveId] IN (1, 2)")
        ' After the reset above, this is the only order of slaves 1 and 2 that runs. StartOrder
        ' gives it a begin time inside the window.
        MainModule.gDB.Execute("INSERT INTO [order] ([number], [reference], [slaveId], [targetAmount]) VALUES (?, ?, ?, ?)", "4711", "Welle 12", 1, 80)
        MainModule.gService.StartOrder(MainModule.gDB.GetSqlResult("SELECT MAX([id]) FROM [order]", 0))
        Dim texts = ShowReport(GetType(ISlaveRuntimeReport), Runtime(), "SlaveRuntimeJobsReport", PrintingSystemCommand.ExportXlsx)
        ' The reference is followed by its target amount of 80.
        Assert.Contains("|Welle 12|80|", texts)
        ' Reads the used cells of the first worksheet of the XLSX export.
        Using book As New ClosedXML.Excel.XLWorkbook(mFile & ".xlsx")
            Assert.Contains("Welle 12", book.Worksheet(1).CellsUsed().Select(Function(c) c.GetString()))
        End Using
    End Sub

    ''' <summary>
    ''' Handed to the graph report through the argument's GraphGenerator property.
    ''' </summary>
    Private Class GraphGenerator
        Implements ISlaveRuntimeGraphGenerator

        ''' <summary>The runtime window's chart of several slaves, if given; else two blank pictures.</summary>
        Public Bar As MultipleFloatBar

        Public Function GetImages(size As Size, progressInfo As IProgress) As Image() Implements ISlaveRuntimeGraphGenerator.GetImages
            ' progressInfo is not used.
            If Bar IsNot Nothing Then Return Bar.GetImages(size)
            Return {New Bitmap(size.Width, size.Height), New Bitmap(size.Width, size.Height)}
        End Function
    End Class

    <Fact>
    Public Sub GraphReportPrintsAPictureOfEachGraphAndOffersNoExport()
        Dim argument = Runtime()
        argument.GraphGenerator = New GraphGenerator
        ' No commands are passed, so the preview is only read and then closed.
        Dim texts = ShowReport(GetType(ISlaveRuntimeReport), argument, "SlaveRuntimeGraphReport")
        Assert.Contains("|Halle 1|Laufzeit - Grafik|", texts)
    End Sub

    <Fact>
    Public Sub GraphReportPictureTakesTheBandsWidthOnWhite()
        Dim bar As New MultipleFloatBar
        ' One slave with no state data over the three hours.
        bar.SetDataSource(New DB.DTO.SlaveRuntimeResult With {.StartDate = Now.AddHours(-3), .EndDate = Now, .Slaves = {New DB.DTO.SlaveRuntimeInfo With {.SlaveName = SlaveName(1)}}.ToList()}, Nothing)
        Dim argument = Runtime()
        argument.GraphGenerator = New GraphGenerator With {.Bar = bar}
        ' The provider's data is taken directly, without a preview; the image of item 0 is the
        ' bar's picture.
        Dim picture = DirectCast(New SlaveRuntimeGraphReportProvider().GetCurrentData(Nothing, argument, Nothing)(0).Image, Bitmap)
        Dim report As New SlaveRuntimeGraphReport
        ' The printable width is the page width less the left and right margins, converted to
        ' pixels by Util.SizeToPixel.
        Dim printable = Reporting.Util.SizeToPixel(report, report.PageWidth - report.Margins.Left - report.Margins.Right, 300)
        ' To a pixel: the page's width is rounded to whole units.
        Assert.InRange(picture.Width, printable - 1, printable)
        ' The right-most column of the picture is white.
        Assert.Equal(Color.White.ToArgb(), picture.GetPixel(picture.Width - 1, 0).ToArgb())
    End Sub

    <Fact>
    Public Sub ReportChosenByItsRadioInTheSelectionOpens()
        ' The notes report is preselected; at idle time, before ShowReport's OK, the jobs report's radio is checked.
        Dim choose As EventHandler = Sub()
                                         ' choose is added before ShowReport's own handler, and
                                         ' Idle handlers run in the order they were added. So on
                                         ' the same idle event the radio is checked before OK is
                                         ' clicked.
                                         For Each dialog In Application.OpenForms.OfType(Of ReportSelectionForm)().Where(Function(f) f.Visible)
                                             ' First throws if no radio has that caption, which
                                             ' fails the test.
                                             dialog.grpData.Controls.OfType(Of DevExpress.XtraEditors.CheckEdit)().First(Function(c) c.Text = "Tabellarische Darstellung der Stückzahlen").Checked = True
                                         Next
                                     End Sub
        AddHandler Application.Idle, choose
        Try
            ' The printed title belongs to the checked report, not to the notes report set as the
            ' default.
            Assert.Contains("|Laufzeit - Stückzahlen|", ShowReport(GetType(ISlaveRuntimeReport), Runtime(), "SlaveRuntimeNotesReport"))
        Finally
            RemoveHandler Application.Idle, choose
        End Try
    End Sub

    <Fact>
    Public Sub ControlCenterStatesReportShowsTheSlavesOfTheView()
        ' The report for argument 1 must print the slave's name as a field of its own.
        Dim states = ShowReport(GetType(IControlCenterReport), New ControlCenterDataSourceArgument(1), "ControlCenterStatesReport")
        Assert.Contains("|" & MainModule.gService.GetSlaveConfigById(1).Name & "|", states)
        ' No field consisting of a lone "-" may appear.
        Assert.DoesNotContain("|-|", states)
    End Sub

    <Fact>
    Public Sub SavedLayoutIsTheCustomReportUntilReset()
        Dim provider = Reporting.Util.GetReportProvider("SlaveRuntimeNotesReport")
        ' GetPreparedReport(Nothing) gives the current layout. Renaming a control and saving it
        ' stores a custom layout for the provider.
        Dim report = provider.GetPreparedReport(Nothing)
        report.FindControl("CommentTitle", True).Text = "Bemerkung"
        provider.SaveReport(report)
        Assert.True(provider.IsCustomReport)
        Assert.Contains("|Bemerkung|", ShowReport(GetType(ISlaveRuntimeReport), Runtime(), "SlaveRuntimeNotesReport"))
        ' ResetReport drops the saved layout, so the caption is back to "Kommentar" and later
        ' tests see the default layout.
        provider.ResetReport()
        Assert.Equal("Kommentar", provider.GetPreparedReport(Nothing).FindControl("CommentTitle", True).Text)
    End Sub

    <Fact>
    Public Sub DesignerSavesTheLayoutThroughTheProvider()
        Dim provider = Reporting.Util.GetReportProvider("SlaveRuntimeFaultConditionReport")
        Using designer As New ReportUserDesignerForm()
            ' The report is opened before the dialog is shown. The Shown handler saves through the
            ' designer's own SaveFile command and then closes the form, so ShowDialog returns.
            designer.OpenReport(provider)
            AddHandler designer.Shown, Sub()
                                           designer.ReportDesigner1.ActiveDesignPanel.ExecCommand(DevExpress.XtraReports.UserDesigner.ReportCommand.SaveFile)
                                           designer.Close()
                                       End Sub
            designer.ShowDialog(mMain)
        End Using
        ' The designer's save reached the provider; the layout is reset afterwards.
        Assert.True(provider.IsCustomReport)
        provider.ResetReport()
    End Sub

    <Fact>
    Public Sub OrderReportListsTheFilteredOrders()
        ' An order on slave 4. The mask "Welle*" matches its reference, and the reference is
        ' printed before the description.
        MainModule.gDB.Execute("INSERT INTO [order] ([number], [reference], [description], [slaveId], [targetAmount], [autoStopTime]) VALUES (?, ?, ?, ?, ?, ?)", "4712", "Welle 14", "Wellen", 4, 60, Today)
        Dim texts = ShowReport(GetType(IOrderReport), New OrderDataSourceArgument With {.Filter = New DB.DTO.OrderFilter With {.OrderReferenceMask = "Welle*"}}, "OrderJobDefaultReport")
        Assert.Contains("|Aufträge - Standard|", texts)
        Assert.Contains("|Welle 14|Wellen|", texts)
    End Sub

    <Fact>
    Public Sub CustomOrderReportPrintsTheChosenFieldsWithTheirUnits()
        MainModule.gDB.Execute("INSERT INTO [order] ([number], [reference], [description], [slaveId], [targetAmount], [piecesPerSignal], [autoStopTime]) VALUES (?, ?, ?, ?, ?, ?, ?)", "4713", "Welle 15", "", 4, 60, 0.5, Today)
        ' The custom report's fields are stored per report name; only Reference and
        ' TargetTotalAmount are printed.
        INI.SetValue(Configuration.UserConfigPath, "DefaultReportFields", "OrderJobCustomReport", "Reference,TargetTotalAmount")
        Dim texts = ShowReport(GetType(IOrderReport), New OrderDataSourceArgument With {.Filter = New DB.DTO.OrderFilter With {.OrderReferenceMask = "Welle 15"}}, "OrderJobCustomReport")
        Assert.Contains("|(Stk.)|", texts)
        ' The target total 60 is printed after the reference, with one decimal and a comma.
        Assert.Contains("|Welle 15|60,0|", texts)
    End Sub

    ''' <summary>View 1 for 08:00-12:00 of the day: Press1 (slave 1) produces 1 h, Saw2 (slave 2) 4 h; shares in percent.</summary>
    Private Function Productivity(day As DateTime, total As Boolean) As ProductivenessDataSourceArgument
        ' Slave 1 gets a row from 08:00 to 09:00 and slave 2 one from 08:00 to 12:00, both with
        ' channel1 set. In the 4-hour window that is 25% and 100%.
        For Each s In {Tuple.Create(1, 9), Tuple.Create(2, 12)}
            MainModule.gDB.Execute("INSERT INTO [slaveData] ([slaveId], [datStart], [datEnd], [channel1], [channel2], [channel3], [channel4], [error]) VALUES (?, ?, ?, 1, 0, 0, 0, 0)", s.Item1, day.AddHours(8), day.AddHours(s.Item2))
        Next
        ' With total set, three flags are set together: total calculation, ignoring time that is
        ' not evaluated, and showing productivity only. Each call passes its own day, because
        ' these rows are not deleted and would otherwise fall into another test's window.
        Return New ProductivenessDataSourceArgument(1, New DB.DTO.CalculateSlaveProductivityOptions With {.StartDate = day.AddHours(8), .EndDate = day.AddHours(12),
            .SelectedSlaves = {1, 2}.Select(Function(id) New DB.DTO.SlaveSelection With {.SlaveId = id, .Selected = True}).ToList(), .ChartType = ProductivenessFormChartType.Bar,
            .DisplayTimeInPercent = True, .CalcTotalProductivity = total, .IgnoreNotEvaluated = total, .ShowOnlyProductivity = total}) With {.ShowTotalProductivity = True}
    End Function

    <Fact>
    Public Sub ProductivityDetailReportsShowEachSlavesStateShares()
        For Each day In {1, 2}
            ' Day 1 uses the table report and day 2 the graph report, each with its own rows.
            Dim texts = ShowReport(GetType(IProductivenessDetailReport), Productivity(New DateTime(2025, 6, day), False), {"ProductivenessDetailTableReport", "ProductivenessDetailGraphReport"}(day - 1))
            ' Slave 1's 1 h of 4 and slave 2's 4 h of 4.
            Assert.Contains("|25%|Produktion|", texts)
            Assert.Contains("|100%|Produktion|", texts)
            ' View 1's name is translated with an empty key, as the report prints it.
            For Each name In {SlaveName(1), SlaveName(2), Translate._T("", MainModule.gService.GetViewById(1).NameWithoutHotkey)}
                Assert.Contains("|" & name & "|", texts)
            Next
        Next
    End Sub

    <Fact>
    Public Sub ProductivityTotalReportsShowEachSlavesProductiveShare()
        Dim texts = ShowReport(GetType(IProductivenessTotalReport), Productivity(New DateTime(2025, 6, 3), True), "ProductivenessTotalTableReport")
        ' For each slave the three shares come first, then its name. Slave 1 has 25%, 0% and 75%
        ' for the three hours without rows. The view sums 5 h of 8 h: 62.5% is shown as 63% and
        ' 37.5% as 38%.
        Assert.Contains("|25%|0%|75%|" & SlaveName(1) & "|100%|0%|0%|" & SlaveName(2) & "|63%|0%|38%|" & Translate._T("", MainModule.gService.GetViewById(1).NameWithoutHotkey) & "|", texts)
        ' The graph report prints the name first and the shares in another order.
        texts = ShowReport(GetType(IProductivenessTotalReport), Productivity(New DateTime(2025, 6, 4), True), "ProductivenessTotalGraphReport")
        Assert.Contains("|" & SlaveName(1) & "|0%|75%|25%|", texts)
        Assert.Contains("|" & SlaveName(2) & "|0%|0%|100%|", texts)
        Assert.Contains("|" & Translate._T("", MainModule.gService.GetViewById(1).NameWithoutHotkey) & "|", texts)
    End Sub

    <Fact>
    Public Sub ProductivityDetailReportShowsACountingSlavesTimesPerSignal()
        ' Counter4 (slave 4) runs order 1006 (id 6, 10 s per signal) 10 minutes and counts 30 signals: 20 s each.
        Dim day = New DateTime(2025, 6, 6)
        ' Resets slave 4's orders: none running, no signals, 10 s planned per signal.
        MainModule.gDB.Execute("UPDATE [order] SET [orderState]=0, [realSignals]=0, [timePerSignal]=10 WHERE [slaveId]=4")
        MainModule.gService.StartOrder(6)
        ServiceCommand("count 4 30")
        ' The counted signals are written out before the order's times are overwritten below.
        MainModule.gService.FlushCounter()
        ' Order 6 then ran from 08:00 to 08:10 of the day: 600 s / 30 signals = 20 s per signal,
        ' against the planned 10 s.
        MainModule.gDB.Execute("UPDATE [order] SET [realBeginTime]=?, [realEndTime]=?, [orderState]=0 WHERE [id]=6", day.AddHours(8), day.AddHours(8).AddMinutes(10))
        Dim argument = Productivity(day, False)
        ' Only slave 4 is selected, replacing slaves 1 and 2 from Productivity; their rows are
        ' still inserted for this day.
        argument.Options.SelectedSlaves = {New DB.DTO.SlaveSelection With {.SlaveId = 4, .Selected = True}}.ToList()
        ' Both numbers are formatted with "n1" in the current culture, so the expectation matches
        ' the report's formatting.
        Assert.Contains("|" & (20D).ToString("n1") & "|" & (10D).ToString("n1") & "|", ShowReport(GetType(IProductivenessDetailReport), argument, "ProductivenessDetailTableReport"))
    End Sub

    <Fact>
    Public Sub ProductivityReportOfAFailedCalculationEndsWithTheError()
        ' The error goes to the program's handler as WMain sets it up: a message box (answered) and a report file.
        ExceptionHandler.Initialize(ExceptionHandlingAction.ShowBox)
        Dim argument = Productivity(New DateTime(2025, 6, 5), False)
        ' Slave 999 has no configuration, so the calculation fails with the message checked below.
        argument.Options.SelectedSlaves.Add(New DB.DTO.SlaveSelection With {.SlaveId = 999, .Selected = True})
        ' No preview opens, so texts stays Nothing.
        Assert.Null(ShowReport(GetType(IProductivenessDetailReport), argument, "ProductivenessDetailTableReport"))
        ' The handler has written an ErrorReport_*.xml file to TempDir that holds the message.
        Assert.Contains(Directory.GetFiles(Configuration.TempDir, "ErrorReport_*.xml"), Function(f) File.ReadAllText(f).Contains("Der Slave 999 existiert nicht."))
    End Sub

    Private Function SlaveName(id As Integer) As String
        Return MainModule.gService.GetSlaveConfigById(id).Name
    End Function

    <Fact>
    Public Sub ControlCenterOrderReportShowsTheRunningOrders()
        MainModule.gDB.Execute("INSERT INTO [order] ([number], [reference], [description], [slaveId], [targetAmount], [autoStopTime]) VALUES (?, ?, ?, ?, ?, ?)", "4714", "Welle 16", "Wellen", 4, 60, Today)
        ' Started so that the order counts as running in the control center.
        MainModule.gService.StartOrder(MainModule.gDB.GetSqlResult("SELECT MAX([id]) FROM [order]", 0))
        Dim texts = ShowReport(GetType(IControlCenterReport), New ControlCenterDataSourceArgument(0), "ControlCenterOrderReport")
        Assert.Contains("|4714|Wellen|Welle 16|" & MainModule.gService.GetSlaveConfigById(4).Name & "|", texts)
        ' The target amount (the XLSX column) is the order's target by now, here 0 (no time per signal), not its total.
        Dim row = DirectCast(New ControlCenterOrderReportProvider().GetCurrentData(MainModule.gApp, 0, Nothing), List(Of ControlCenterOrderDataRow)).First(Function(r) r.Description = "Wellen")
        Assert.Equal({60D, 0D}, {row.TotalAmount, row.TargetAmount})
    End Sub

End Class
