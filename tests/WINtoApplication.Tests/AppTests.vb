Imports System.IO
Imports System.Xml.Serialization
Imports GARNELIA.WIN.Cache
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Handler
Imports GARNELIA.WIN.Serialization
Imports Xunit

''' <summary>WINtoApplication's jobs as its user starts them, behind the licence check, against the stand-in service.</summary>
Public Class AppTests

    ''' <summary>
    ''' The task list file in the local application data folder, read back by several tests.
    ''' </summary>
    Private Shared Function TaskFile() As String
        Return Path.Combine(Configuration.LocalAppDataDir, "tasks.xml")
    End Function

    <Fact>
    Public Sub StartUpLoadsTasksAndCountersBlinksAndShowsTaskListWithS()
        Reset()
        Dim task As DTO.Task = NewTask("Start", "0483A3", "/bin/true", "")
        TaskListSerializer.SaveTaskListConfiguration({task}.ToList())
        ' A counter log entry for the same task and MAC: counter value 7, already notified.
        Using stream As FileStream = File.Create(Path.Combine(Configuration.LocalAppDataDir, "CounterNotifyLog.xml"))
            Call New XmlSerializer(GetType(List(Of CounterNotifyLogEntry))).Serialize(stream, New List(Of CounterNotifyLogEntry) From {
                New CounterNotifyLogEntry With {.TaskId = task.Id, .MacId = "0483A3", .LastCounterValue = 7, .LastCounterValueNotified = True}})
        End Using

        ' With True, the start shows exactly one TaskListForm, and the saved tasks and counter log
        ' are loaded by then.
        Using app As New AppContext(True)
            ' The counter value from the log file has been merged into the loaded task's only
            ' slave.
            Assert.Equal(7D, TaskInfoItemCache.GetAll().Single().TaskConfig.Slaves.Single().LastCounterValue)
            Assert.Single(Application.OpenForms.OfType(Of TaskListForm)())
            Assert.False(TaskHandler.IsTaskExecutionActive)
            ' The private icon timer runs while task execution is off.
            Assert.True(Field(Of Timer)(app, "mIconChangeTimer").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TaskMadeInWizardRunsItsProgramWhenTierOneIsSwitchedOn()
        ' Slave 2's first tier is set to 0 before the task exists, so the later switch to 1 is a
        ' change the task sees.
        Host.Command("state 2 0 0 0 0")
        Reset()
        Dim output As String = Path.Combine(DataDir, "tier1.txt")
        Using app As New AppContext(True)
            Dim list As TaskListForm = Application.OpenForms.OfType(Of TaskListForm)().Single()
            ' The wizard is modal and cmdAddTask's PerformClick returns only once it closes, so
            ' its answers are set up first. Each cmdOK click moves on a page, as the digits in the
            ' control names follow, and the last click finishes.
            OnDialog(Of TaskWizardForm)(
                Sub(wizard)
                    wizard.txt2Taskname.Text = "Stufe 1"
                    wizard.chk2TaskIsActive.Checked = True
                    wizard.cmdOK.PerformClick()
                    wizard.txt3Application.Text = NewProgram(output)
                    ' The output program receives these values: slave id, slave name, tier-1 state
                    ' number and tier-1 state name.
                    wizard.txt3Parameter.Text = "%slaveid% %name% %state1% %statename1%"
                    wizard.cmdOK.PerformClick()
                    ' Focuses the one row whose slave is Saw2. Single fails unless exactly one row
                    ' matches.
                    wizard.viewSlaveList.FocusedRowHandle = Enumerable.Range(0, wizard.viewSlaveList.RowCount).Single(Function(i) wizard.viewSlaveList.GetRow(i).SlaveName = "Saw2")
                    wizard.chk4RunOnTier1.Checked = True
                    ' A duration of 0, so the task is due as soon as the tier changes.
                    wizard.txt4DurationTier1.Text = "0"
                    wizard.cmdOK.PerformClick()
                    wizard.cmdOK.PerformClick()
                End Sub)
            list.cmdAddTask.PerformClick()
            ' Execution is switched on only after the task is saved.
            TaskHandler.IsTaskExecutionActive = True

            ' The expected output is id 2, name Saw2, tier-1 state 1 and that state's name.
            Host.Command("state 2 1 0 0 0")
            WaitUntil(Function() File.Exists(output))
            Assert.Equal("2 Saw2 1 Produktion", File.ReadAllText(output).Trim())
            ' The run is also logged, and its first log entry must be a success.
            WaitUntil(Function() TaskInfoItemCache.GetAll().Single().TaskLog.FirstOrDefault()?.EntryType = TaskLogEntryType.Success)
            ' The task made in the wizard was written to the task file.
            Assert.Contains("<Name>Stufe 1</Name>", File.ReadAllText(TaskFile))
        End Using
    End Sub

    ''' <summary>A shown task list with one task per name, each for Saw2 with a program that does not exist.</summary>
    Private Shared Function NewTaskList(client As WinServiceClient, ParamArray names() As String) As TaskListForm
        For Each name As String In names
            TaskInfoItemCache.AddNewTask(NewTask(name, "0483A1", "/fehlt", ""), client)
        Next
        Dim list As New TaskListForm(client)
        ' Shown so that its buttons respond to PerformClick.
        list.Show()
        Return list
    End Function

    <Fact>
    Public Sub CopyMakesAnInactiveCopyAndEditsOnlyIt()
        Using list As TaskListForm = NewTaskList(Reset(), "Original")
            OnDialog(Of TaskWizardForm)(Sub(wizard)
                                            ' The copy wizard opens with the active box cleared.
                                            Assert.False(wizard.chk2TaskIsActive.Checked)
                                            wizard.txt2Taskname.Text = "Kopie"
                                            wizard.cmdOK.PerformClick()
                                            wizard.txt3Application.Text = "/bin/true"
                                            wizard.txt3Parameter.Text = "neu"
                                            wizard.cmdOK.PerformClick()
                                            ' A question comes up on the next step and is answered
                                            ' Yes before the click that shows it.
                                            AnswerMessageBox("Yes")
                                            wizard.cmdOK.PerformClick()
                                            wizard.cmdOK.PerformClick()
                                        End Sub)
            list.cmdCopyTask.PerformClick()

            ' Sorted by name, so the copy comes first. It has its own id and the new parameters,
            ' while the original keeps its empty ones.
            Dim tasks As List(Of DTO.Task) = TaskInfoItemCache.GetAll().Select(Function(i) i.TaskConfig).OrderBy(Function(t) t.Name).ToList()
            Assert.Equal({"Kopie", "Original"}, tasks.Select(Function(t) t.Name))
            Assert.False(tasks(0).IsActive)
            Assert.NotEqual(tasks(0).Id, tasks(1).Id)
            Assert.Equal({"neu", ""}, tasks.Select(Function(t) DirectCast(t.Action, TaskAction.ExecuteProcessTaskActionInfo).Arguments))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAsksAndRemovesTheTask()
        Using list As TaskListForm = NewTaskList(Reset(), "Weg", "Bleibt")
            ' Row 1 holds Weg, the task to delete. Bleibt must remain.
            list.viewTaskList.FocusedRowHandle = 1
            ' Collects the text of the question and answers Yes. Exactly one question must be
            ' asked.
            Dim asked As List(Of String) = AnswerMessageBox("Yes")
            list.cmdDeleteTask.PerformClick()

            Assert.Equal({"Wollen Sie den Eintrag wirklich löschen?"}, asked)
            Assert.Equal("Bleibt", TaskInfoItemCache.GetAll().Single().TaskConfig.Name)
            ' The deletion is saved to the task file at once.
            Assert.DoesNotContain("Weg", File.ReadAllText(TaskFile()))
        End Using
    End Sub

    <Fact>
    Public Sub ActiveCheckBoxSwitchesTheTaskAndSavesIt()
        Using list As TaskListForm = NewTaskList(Reset(), "Schalter")
            ' Editing the active cell in the grid switches the cached task and rewrites the task
            ' file.
            list.viewTaskList.SetRowCellValue(0, list.colIsActive, False)

            Assert.False(TaskInfoItemCache.GetAll().Single().TaskConfig.IsActive)
            Assert.Contains("<IsActive>false</IsActive>", File.ReadAllText(TaskFile()))
            ' Saving no list fails and leaves the saved tasks in place.
            Assert.ThrowsAny(Of Exception)(Sub() TaskListSerializer.SaveTaskListConfiguration(Nothing))
            Assert.Contains("<IsActive>false</IsActive>", File.ReadAllText(TaskFile()))
        End Using
    End Sub

    <Fact>
    Public Sub ManualMenuNamesTheManualOfThisVersion()
        ' No web browser is installed here, so the menu ends in its message with the address.
        Using list As TaskListForm = NewTaskList(Reset())
            ' Collects the message text. It must name the manual of the version that
            ' Util.GetAppVersion returns.
            Dim asked As List(Of String) = AnswerMessageBox("OK")
            list.menuHandbuch.PerformClick()
            Assert.Equal({"Die Anleitung befindet sich auf der folgenden Seite: http://www.vendor.example/win/manual/v_" & Util.GetAppVersion() & "/l_de/"}, asked)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshShowsTheFailedRunAndTheToolTipItsLog()
        ' Tier 1 starts at 0, so the later 1 is a change.
        Host.Command("state 2 0 0 0 0")
        Dim client As WinServiceClient = Reset()
        ' The program /fehlt does not exist, so the run fails and logs an error.
        TaskInfoItemCache.AddNewTask(NewTask("Fehlt", "0483A1", "/fehlt", "", Sub(s) s.RunOnTier1Changed = True), client)
        Using list As TaskListForm = NewTaskList(client)
            Host.Command("state 2 1 0 0 0")
            ' The state event is dated one minute back before the due tasks are run.
            TaskInfoItemCache.UpdateTaskSlaveRuntimeInfos(New EventNotifyInfo With {.EventID = EventId.SlaveStateChanged, .SlaveState = client.GetSlaveState(2), .LocalUtcTimestamp = Date.UtcNow.AddMinutes(-1)})
            TaskHandler.IsTaskExecutionActive = True
            TaskHandler.ExecuteDueTasks()
            WaitUntil(Function() TaskInfoItemCache.GetAll().Single().TaskLog.Any())
            ' Refresh brings the logged run into the grid.
            list.cmdRefresh.PerformClick()

            ' The tooltip arguments carry no position, so the cursor is placed just inside the
            ' cell at column 3, row 0.
            Dim cell As Rectangle = list.gridTaskList.GetCellDisplayRectangle(3, 0, False)
            Cursor.Position = list.gridTaskList.PointToScreen(New Point(cell.X + 5, cell.Y + 5))
            Dim args As New DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs(list.gridTaskList)
            ' The private tooltip handler is invoked by reflection, as the tooltip controller
            ' would call it, and it fills args.Info.
            list.GetType().GetMethod("gridToolTipController_GetActiveObjectInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {Nothing, args})
            ' The tooltip shows the error of the failed run, which is logged as Error.
            Assert.Contains("Die Anwendungsdatei wurde nicht gefunden.", args.Info.Text)
            Assert.Equal(TaskLogEntryType.Error, TaskInfoItemCache.GetAll().Single().TaskLog.First().EntryType)
        End Using
    End Sub

    <Fact>
    Public Sub ExportedListIsImportedAgain()
        Dim client As WinServiceClient = Reset()
        Dim file As String = Path.Combine(DataDir, "export.xml")
        Using list As TaskListForm = NewTaskList(client, "Eins", "Zwei")
            Dim asked As List(Of String) = Nothing
            ' The first OK, with no file name, shows a message that is answered OK. A second
            ' action for the same export form then enters the file name and confirms.
            OnDialog(Of ExportTaskListForm)(Sub(export)
                                                asked = AnswerMessageBox("OK")
                                                export.cmdOK.PerformClick()
                                                OnDialog(Of ExportTaskListForm)(Sub(stillOpen)
                                                                                    stillOpen.txtFilename.Text = file
                                                                                    stillOpen.cmdOK.PerformClick()
                                                                                End Sub)
                                            End Sub)
            list.menuExport.PerformClick()
            ' Exactly one message was shown, the one about the missing file, and the export file
            ' exists.
            Assert.Equal({"Es wurde keine Datei ausgewählt."}, asked)
            Assert.True(IO.File.Exists(file))
            ' Eins is removed from the cache so that the import must bring it back. With replace
            ' on, the result is exactly Eins and Zwei, with Zwei not doubled.
            TaskInfoItemCache.DeleteTask(TaskInfoItemCache.GetAll().First(Function(i) i.TaskConfig.Name = "Eins").TaskConfig)
            OnDialog(Of ImportTaskListForm)(Sub(import)
                                                import.txtFilename.Text = file
                                                import.chkReplaceTasks.Checked = True
                                                import.cmdOK.PerformClick()
                                            End Sub)
            list.menuImport.PerformClick()

            Assert.Equal({"Eins", "Zwei"}, TaskInfoItemCache.GetAll().Select(Function(i) i.TaskConfig.Name).OrderBy(Function(n) n))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsSwitchTaskExecutionForTheNextStartAndAutorun()
        Reset()
        Using app As New AppContext(True)
            ' Both boxes are checked and confirmed through the settings menu of the shown task
            ' list.
            OnDialog(Of SettingsForm)(Sub(settings)
                                          settings.chkAutostartTaskHandler.Checked = True
                                          settings.chkAutstartApplication.Checked = True
                                          settings.cmdOK.PerformClick()
                                      End Sub)
            Application.OpenForms.OfType(Of TaskListForm)().Single().menuSettings.PerformClick()
        End Using
        ' Checked after the AppContext is disposed. Autorun is switched back off in Finally,
        ' whatever the asserts find.
        Try
            Assert.True(Configuration.ActivateTaskHandlerOnApplicationStartup)
            Assert.True(Configuration.GetWinToApplicationAutorun())
        Finally
            Configuration.SetWinToApplicationAutorun(False)
        End Try
    End Sub

    <Fact>
    Public Sub TrayStartsAndStopsTaskExecutionAndShowsInfo()
        Reset()
        Using app As New AppContext(False)
            ' With False, the test works through the tray menu, which it reads from a private
            ' field.
            Dim menu As NotifyIconContextMenu = Field(Of NotifyIconContextMenu)(app, "mContextMenu")
            ' Starting execution asks a question, answered Yes. Execution is then on, remembered
            ' for the next start, and the icon timer stops.
            AnswerMessageBox("Yes")
            Click(menu, menu.ctxActivateTaskExecution)
            Assert.True(TaskHandler.IsTaskExecutionActive)
            Assert.True(Configuration.ActivateTaskHandlerOnApplicationStartup)
            Assert.False(Field(Of Timer)(app, "mIconChangeTimer").Enabled)

            ' Stopping also asks. The startup setting is cleared and the icon timer runs again.
            AnswerMessageBox("Yes")
            Click(menu, menu.ctxDeactivateTaskExecution)
            Assert.False(Configuration.ActivateTaskHandlerOnApplicationStartup)
            Assert.True(Field(Of Timer)(app, "mIconChangeTimer").Enabled)

            Click(menu, menu.ctxmenuShowInfo)
            ' Show Info makes the private info form visible.
            Assert.True(Field(Of InfoForm)(app, "mInfoForm").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TrayExitSavesTasksAndCounterLog()
        Dim client As WinServiceClient = Reset()
        ' Adds 3 to slave 4's counter before the app starts.
        Host.Command("count 4 3")
        Using app As New AppContext(False)
            TaskInfoItemCache.AddNewTask(NewTask("Zähler", "0483A3", "/fehlt", ""), client)
            ' Exit asks for confirmation, answered Yes. Leaving saves the task list and the
            ' counter log.
            AnswerMessageBox("Yes")
            Dim menu As NotifyIconContextMenu = Field(Of NotifyIconContextMenu)(app, "mContextMenu")
            Click(menu, menu.ctxmenuExit)
        End Using

        Assert.Contains("<Name>Zähler</Name>", File.ReadAllText(TaskFile()))
        Dim entry As CounterNotifyLogEntry = CounterNotifyLogSerializer.ReadCounterNotify().Single()
        Assert.Equal("0483A3", entry.MacId)
        ' The logged value is the service's current raw counter of slave 4.
        Assert.Equal(client.GetSlaveState(4).CounterInfo.RawCounterValue, entry.LastCounterValue)
    End Sub

    <Fact>
    Public Sub ChangedConnectFileAsksForARestart()
        Reset()
        Using app As New AppContext(False)
            ' Each AppContext of this test run listens (the program makes one); every one asks.
            Dim listeners As [Delegate] = GetType(Tools.IniFileWatcher).GetField("IniFileChangedEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            Dim answers As List(Of List(Of String)) = listeners.GetInvocationList().Select(Function(l) AnswerMessageBox("OK")).ToList()
            INI.SetValue(Configuration.DBConfigPath, "Service", "Server", "localhost")
            Try
                GetType(Tools.IniFileWatcher).GetMethod("Timer_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
            Finally
                INI.SetValue(Configuration.DBConfigPath, "Service", "Server", "127.0.0.1")
            End Try
            ' Every listener showed exactly one message, the notice that the configuration
            ' changed.
            Assert.All(answers, Sub(shown) Assert.StartsWith("Die Konfigurationsdatei der Anwendung wurde geändert.", shown.Single()))
        End Using
    End Sub

    <Fact>
    Public Sub ServiceErrorRetriesOnlyWhenAsked()
        Dim handler As New ServiceExceptionHandler("WIN Service")
        Dim retry As Boolean = False
        ' Cancel on the error form leaves retry False after a connect error. OK sets it True after
        ' a service error.
        OnDialog(Of ServiceExceptionForm)(Sub(form) form.cmdCancel.PerformClick())
        handler.ConnectException(New IOException("weg"), 1, retry)
        Assert.False(retry)
        OnDialog(Of ServiceExceptionForm)(Sub(form) form.cmdOK.PerformClick())
        handler.ServiceException(New IOException("weg"), 2, retry)
        Assert.True(retry)
    End Sub

End Class
