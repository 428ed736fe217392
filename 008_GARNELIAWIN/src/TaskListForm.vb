' Shows the task cache as a sorted grid and lets the user add, copy, edit, delete, activate,
' import and export tasks. Each change goes through TaskInfoItemCache, then
' SetTaskListViewDataSource rebuilds the grid list from the cache, and then SaveCache persists it;
' that order keeps grid and cache in step. Grid rows are TaskListRow objects that carry the task
' DTO, and row handles are mapped back to tasks and re-focused after each rebuild. The
' WinServiceClient given to the constructor is passed on to cache updates, the wizard and the
' import dialog.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports GARNELIA.WIN.Cache
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Handler

Public Class TaskListForm

    ''' <summary>
    ''' Template for the online manual address; the {VERSION} and {LANG} placeholders are filled in
    ''' by menuHandbuch_ItemClick.
    ''' </summary>
    Private Const MANUAL_WEBSITE As String = "http://www.vendor.example/win/manual/v_{VERSION}/l_{LANG}/"

    Private mServiceClient As WinServiceClient


    ''' <summary>
    ''' Subscribes to task execution state changes and then calls the handler once, so the status
    ''' menu item matches the current state before any event has fired.
    ''' </summary>
    Public Sub New(ByVal serviceClient As WinServiceClient)
        InitializeComponent()
        mServiceClient = serviceClient
        SetAppIcon()
        AddHandler TaskHandler.TaskExecutionActiveChanged,
            New EventHandler(Of EventArgs)(AddressOf TaskActionHandlerStateChanged)
        TaskActionHandlerStateChanged()
    End Sub

    ''' <summary>
    ''' The status info menu item is hidden while task execution is active and shown while it is
    ''' inactive.
    ''' </summary>
    Private Sub TaskActionHandlerStateChanged()
        If TaskHandler.IsTaskExecutionActive = True Then
            menuStatusInfo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            menuStatusInfo.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If
    End Sub

    ''' <summary>
    ''' Chooses the active or inactive icon from the execution state at the time of the call; the
    ''' constructor is the only caller here.
    ''' </summary>
    Private Sub SetAppIcon()
        If TaskHandler.IsTaskExecutionActive = True Then
            Me.Icon = My.Resources.WINtoApplication_Active
        Else
            Me.Icon = My.Resources.WINtoApplication_Inactive
        End If
    End Sub

    ''' <summary>
    ''' A new task gets a fresh GUID id and a process execution action, then opens in the wizard; it
    ''' reaches the cache only if the wizard is confirmed.
    ''' </summary>
    Private Sub cmdAddTask_Click(sender As Object, e As EventArgs) Handles cmdAddTask.Click
        Dim newTask As New DTO.Task
        newTask.Id = Guid.NewGuid().ToString()
        newTask.Action = New TaskAction.ExecuteProcessTaskActionInfo()
        EditTaskItem(newTask)
    End Sub

    Private Sub cmdEditTask_Click(sender As Object, e As EventArgs) Handles cmdEditTask.Click
        Dim editTask As DTO.Task = GetFocusedTask()
        If editTask IsNot Nothing Then
            EditTaskItem(editTask)
        End If
    End Sub

    ''' <summary>
    ''' Duplicates the focused task under a new id, stores it, and opens the copy in the wizard;
    ''' with no focused task nothing is copied and only the focus is reset.
    ''' </summary>
    Private Sub cmdCopyTask_Click(sender As Object, e As EventArgs) Handles cmdCopyTask.Click
        Dim copyTaskSource As DTO.Task = Nothing
        Dim copyTaskDestination As DTO.Task = Nothing
        Dim newTaskRowHandle As Integer

        '### Get in editing task row handle and copy of task ###
        copyTaskSource = GetFocusedTask()
        newTaskRowHandle = viewTaskList.FocusedRowHandle

        If copyTaskSource IsNot Nothing Then
            copyTaskDestination = copyTaskSource.Clone()
            copyTaskDestination.Id = Guid.NewGuid().ToString()
            ' The copy starts inactive regardless of the source's state.
            copyTaskDestination.IsActive = False 'see SCS-2813
            TaskInfoItemCache.AddNewTask(copyTaskDestination, mServiceClient)
            SetTaskListViewDataSource()
            TaskInfoItemCache.SaveCache()
            ' The list was rebuilt and re-sorted, so the copy's handle must be looked up again
            ' rather than taken from the source row.
            newTaskRowHandle = GetRowHandleForTask(copyTaskDestination)
        End If

        '### Edit task copy in editing dialog ###
        viewTaskList.FocusedRowHandle = newTaskRowHandle
        If copyTaskDestination IsNot Nothing Then
            EditTaskItem(copyTaskDestination)
        End If
    End Sub

    ''' <summary>
    ''' Finds the task's row by id in the current data source list and turns its list index into a
    ''' grid row handle; if the task is absent or the data source is not a TaskListRow list, it
    ''' returns 0, the first row.
    ''' </summary>
    Private Function GetRowHandleForTask(ByVal task As DTO.Task) As Integer
        Dim newTaskRowHandle As Integer = 0
        If gridTaskList.DataSource IsNot Nothing Then
            Dim listView As List(Of TaskListRow) = TryCast(gridTaskList.DataSource, List(Of TaskListRow))
            If listView IsNot Nothing Then
                Dim newTaskRowItem = (From u In listView Where u.Id = task.Id).FirstOrDefault
                If newTaskRowItem IsNot Nothing Then
                    Dim newTaskListIndex As Integer = listView.IndexOf(newTaskRowItem)
                    newTaskRowHandle = viewTaskList.GetRowHandle(newTaskListIndex)
                End If
            End If
        End If
        Return newTaskRowHandle
    End Function

    ''' <summary>
    ''' Asks for confirmation, removes the focused task from the cache, rebuilds and saves, then
    ''' restores focus to the same position.
    ''' </summary>
    Private Sub cmdDeleteTask_Click(sender As Object, e As EventArgs) Handles cmdDeleteTask.Click
        Dim dBaseTask As DTO.Task = GetFocusedTask()
        Dim focusedTaskIndex As Integer = viewTaskList.FocusedRowHandle

        If dBaseTask IsNot Nothing Then
            'If a task is deleted ask the user
            Dim Value As DialogResult = GlobalFunctions.MsgBox(Translate._T("Wollen Sie den Eintrag wirklich löschen?"), MessageBoxButtons.YesNo,
                                                                 MessageBoxDefaultButton.Button1, MessageBoxIcon.Question, Me)
            If Value = Windows.Forms.DialogResult.Yes Then
                TaskInfoItemCache.DeleteTask(dBaseTask)
                SetTaskListViewDataSource()
                TaskInfoItemCache.SaveCache()
            End If
        End If

        'Set focus to next record
        'De facto the focus is set to the next record automatically so only the last record has to be dealt with
        If viewTaskList.RowCount <= focusedTaskIndex Then
            focusedTaskIndex = focusedTaskIndex - 1
        End If
        viewTaskList.FocusedRowHandle = focusedTaskIndex
    End Sub

    Private Sub TaskListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetTaskListViewDataSource()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the cache; an empty list disables refresh, edit, copy and delete,
    ''' while a non-empty list enables only refresh here and leaves the other buttons to
    ''' viewTaskList_FocusedRowChanged.
    ''' </summary>
    Private Sub SetTaskListViewDataSource()
        Dim viewData As List(Of TaskListRow) = Nothing

        viewData = GetTaskListViewDataSource()
        Me.gridTaskList.DataSource = viewData
        If viewData.Any = True Then
            Me.cmdRefresh.Enabled = True
        Else
            Me.cmdDeleteTask.Enabled = False 'see SCS-2813
            Me.cmdCopyTask.Enabled = False 'see SCS-2813
            Me.cmdRefresh.Enabled = False
            Me.cmdEditTask.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds one row per cached item from its config and log, then sorts active tasks first and
    ''' each group by name, so row handles can change after any rebuild.
    ''' </summary>
    Private Function GetTaskListViewDataSource() As List(Of TaskListRow)
        Dim viewData As List(Of TaskListRow) = New List(Of TaskListRow)

        For Each infoItem As DTO.TaskInfoItem In TaskInfoItemCache.GetAll()
            Dim row As TaskListRow = TaskListRow.GetRowFromTaskItem(infoItem.TaskConfig, infoItem.TaskLog)
            viewData.Add(row)
        Next
        Return (From u In viewData Order By u.IsActive Descending, u.Name).ToList

    End Function


    ''' <summary>
    ''' Appends an entry for every slave known to the service that the task does not list yet, then
    ''' lets the wizard edit a clone; the cache is updated only when the dialog returns OK.
    ''' </summary>
    Private Sub EditTaskItem(ByVal task As DTO.Task)
        Dim focusedTaskIndex As Integer = viewTaskList.FocusedRowHandle
        Using taskWizard As New TaskWizardForm(mServiceClient)
            Dim masterSlaveItem As DTO.SlaveInfo()
            ' Both ordinary slaves and USB slaves are requested by combining the two filter flags.
            masterSlaveItem = mServiceClient.GetAllSlavesConfig(DeviceTypeFilter.Slave Or DeviceTypeFilter.UsbWhbSlave)
            For Each singleSlaveItem As DTO.SlaveInfo In masterSlaveItem

                Dim hasCurrentSlave As Boolean = task.Slaves.Any(Function(s) s.MacId = singleSlaveItem.MacId)
                If hasCurrentSlave = False Then
                    Dim newSlave As New DTO.TaskSlave
                    ' New slave entries start with zero counters, no tier change triggers and a
                    ' duration of 20 for each of the four tiers.
                    newSlave.CounterValue = 0
                    newSlave.OrderProgression = 0
                    newSlave.RunOnTier1Changed = False
                    newSlave.RunOnTier2Changed = False
                    newSlave.RunOnTier3Changed = False
                    newSlave.RunOnTier4Changed = False
                    newSlave.MacId = singleSlaveItem.MacId
                    newSlave.SlaveName = singleSlaveItem.Name
                    newSlave.Tier1Duration = 20
                    newSlave.Tier2Duration = 20
                    newSlave.Tier3Duration = 20
                    newSlave.Tier4Duration = 20
                    task.Slaves.Add(newSlave)
                End If
            Next

            ' The wizard works on a clone, so edits made before cancelling do not reach the task
            ' held by the grid row.
            taskWizard.Task = task.Clone()
            If taskWizard.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim editedTask As DTO.Task = taskWizard.Task
                TaskInfoItemCache.UpdateTask(editedTask, mServiceClient)
                SetTaskListViewDataSource()
                TaskInfoItemCache.SaveCache()
                'Set focus to new task
                focusedTaskIndex = GetRowHandleForTask(editedTask)

            End If
            viewTaskList.FocusedRowHandle = focusedTaskIndex
        End Using
    End Sub

    ''' <summary>
    ''' Returns the task of the focused grid row, or Nothing when no data row is focused.
    ''' </summary>
    Private Function GetFocusedTask() As DTO.Task
        Dim focusedTask As DTO.Task = Nothing

        Dim focusedRowTask As TaskListRow = Nothing
        focusedRowTask = viewTaskList.GetFocusedRow()
        If focusedRowTask IsNot Nothing Then
            focusedTask = focusedRowTask.TaskDTO
        End If
        Return focusedTask
    End Function

    ''' <summary>
    ''' Negative row handles, which the grid uses for rows that are not data rows, yield Nothing
    ''' without reading a row.
    ''' </summary>
    Private Function GetTaskDTOFromRowHandle(ByVal rowHandle As Integer) As DTO.Task
        Dim resultTask As DTO.Task = Nothing
        Dim focusedRowTask As Object = Nothing

        If rowHandle >= 0 Then
            focusedRowTask = viewTaskList.GetRow(rowHandle)
            If focusedRowTask IsNot Nothing Then
                Dim taskListViewRow As TaskListRow = DirectCast(focusedRowTask, TaskListRow)
                If taskListViewRow IsNot Nothing Then
                    resultTask = taskListViewRow.TaskDTO
                End If
            End If
        End If

        Return resultTask
    End Function


    ''' <summary>
    ''' Converts the mouse position to grid coordinates to find the row under the double click, so
    ''' clicks outside data rows open nothing.
    ''' </summary>
    Private Sub gridTaskList_DoubleClick(sender As Object, e As EventArgs) Handles gridTaskList.DoubleClick
        Dim senderControl As Control = TryCast(sender, Control)
        If senderControl IsNot Nothing Then
            Dim hitInfo As GridHitInfo = Me.viewTaskList.CalcHitInfo(senderControl.PointToClient(MousePosition))
            Dim editTask As DTO.Task = Nothing
            editTask = GetTaskDTOFromRowHandle(hitInfo.RowHandle)
            If editTask IsNot Nothing Then
                EditTaskItem(editTask)
            End If
        End If
    End Sub

    Private Sub menuExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles menuExit.ItemClick
        ' Saves before closing; FormClosing saves again as well.
        TaskInfoItemCache.SaveCache()
        Me.Close()
    End Sub

    Private Sub menuInfo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles menuInfo.ItemClick
        Using infoForm As New InfoForm()
            infoForm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The import form is created inside Try so that Finally disposes it even if construction or
    ''' the dialog throws.
    ''' </summary>
    Private Sub menuImport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles menuImport.ItemClick
        Dim importForm As ImportTaskListForm = Nothing

        Try
            importForm = New ImportTaskListForm(mServiceClient)
            importForm.ShowDialog(Me)
            ' The list is rebuilt and saved whatever the dialog result, so anything the import
            ' wrote to the cache is shown and persisted.
            SetTaskListViewDataSource() ' refresh causes empty run log! [see SCS-1524,3958]
            TaskInfoItemCache.SaveCache()
        Finally
            If importForm IsNot Nothing Then
                importForm.Dispose()
                importForm = Nothing
            End If
        End Try
    End Sub

    Private Sub menuExport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles menuExport.ItemClick
        Using exportForm As New ExportTaskListForm()
            exportForm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub menuSettings_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles menuSettings.ItemClick
        Using settingsForm As New SettingsForm()
            settingsForm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Notes the focused task's handle before rebuilding so that focus can be put back on that
    ''' handle afterwards.
    ''' </summary>
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        Dim rowHandle As Integer = -1
        Dim selectedTask As DTO.Task = GetFocusedTask()

        rowHandle = GetRowHandleForTask(selectedTask)
        SetTaskListViewDataSource()
        viewTaskList.FocusedRowHandle = rowHandle
    End Sub

    ''' <summary>
    ''' Supplies tooltips for the grid: the State column shows the task's log, one line per entry,
    ''' and the Description column shows the task description; other cells get no tooltip.
    ''' </summary>
    Private Sub gridToolTipController_GetActiveObjectInfo(ByVal sender As Object, ByVal e As ToolTipControllerGetActiveObjectInfoEventArgs) Handles gridToolTipController.GetActiveObjectInfo
        If e.SelectedControl Is gridTaskList Then
            Try
                Dim toolTip As ToolTipControlInfo = Nothing

                Dim hotControl As Control = e.SelectedControl
                Dim viewInfo As GridHitInfo = viewTaskList.CalcHitInfo(hotControl.PointToClient(MousePosition))
                If viewInfo Is Nothing Then Return

                If viewInfo.InRowCell Then
                    If viewInfo.Column.Name = colState.Name Then
                        Dim cell As CellToolTipInfo = New CellToolTipInfo(viewInfo.RowHandle, colState, Translate._C("cell"))
                        Dim task As DTO.Task = Nothing
                        task = GetTaskDTOFromRowHandle(viewInfo.RowHandle)
                        If task Is Nothing Then Return 'No need to show tooltip if no task could be determined!

                        ' The log is read from the cache entry matched by task id, not from the
                        ' grid row.
                        Dim dBaseTask As DTO.TaskInfoItem = (From u In TaskInfoItemCache.GetAll Where u.TaskConfig.Id = task.Id).FirstOrDefault
                        If dBaseTask Is Nothing Then Return

                        'set ToolTip text for State cell
                        Dim strBu As New Text.StringBuilder
                        For Each logEntry As DTO.TaskLogEntry In dBaseTask.TaskLog
                            ' Timestamps use the invariant culture, so the format does not follow
                            ' the user's regional settings.
                            strBu.AppendLine(logEntry.Timestamp.ToString(Globalization.CultureInfo.InvariantCulture) & ": " & logEntry.Message)
                        Next
                        toolTip = New ToolTipControlInfo(cell, strBu.ToString())

                    End If
                    If viewInfo.Column.Name = colDescription.Name Then
                        Dim cell As CellToolTipInfo = New CellToolTipInfo(viewInfo.RowHandle, colDescription, Translate._C("cell"))
                        Dim task As DTO.Task = Nothing
                        task = GetTaskDTOFromRowHandle(viewInfo.RowHandle)
                        If task Is Nothing Then Return 'No need to show tooltip if no task could be determined!

                        toolTip = New ToolTipControlInfo(cell, task.Description)
                    End If
                End If
                ' Exceptions are caught and ignored here, so a failure leaves e.Info unset and
                ' simply shows no tooltip.
                e.Info = toolTip

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Treats the edited cell value as the task's active flag, updates the cache through the
    ''' service client, rebuilds, saves and re-focuses the edited row handle.
    ''' </summary>
    Private Sub viewTaskList_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles viewTaskList.CellValueChanged
        Dim task As DTO.Task = Nothing
        task = GetTaskDTOFromRowHandle(e.RowHandle)
        If task IsNot Nothing Then
            task.IsActive = CBool(e.Value)
            TaskInfoItemCache.UpdateTask(task, mServiceClient)
            SetTaskListViewDataSource()
            TaskInfoItemCache.SaveCache()
            viewTaskList.FocusedRowHandle = e.RowHandle
        End If
    End Sub

    Private Sub TaskListForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        TaskInfoItemCache.SaveCache()
    End Sub

    Private Sub menuHandbuch_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles menuHandbuch.ItemClick
        ' Both placeholders are swapped for the application version and the hyperlink language
        ' before the address is opened.
        Dim url As String = MANUAL_WEBSITE.Replace(Translate._C("{VERSION}"), Util.GetAppVersion()).Replace(Translate._C("{LANG}"), Util.GetHyperlinkLanguage())
        Try
            Process.Start(url)
        Catch ex As Exception
            'is only thrown if the browser couldn't be opened
            GlobalFunctions.MsgBox(Translate._T("Die Anleitung befindet sich auf der folgenden Seite: %1", url), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Copy, delete and edit are enabled only while the focused row maps to a task, which also
    ''' re-enables them after a rebuild turned them off.
    ''' </summary>
    Private Sub viewTaskList_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles viewTaskList.FocusedRowChanged 'see SCS-2813
        If GetFocusedTask() Is Nothing Then
            cmdCopyTask.Enabled = False
            cmdDeleteTask.Enabled = False
            cmdEditTask.Enabled = False
        Else
            cmdCopyTask.Enabled = True
            cmdDeleteTask.Enabled = True
            cmdEditTask.Enabled = True
        End If
    End Sub
End Class
