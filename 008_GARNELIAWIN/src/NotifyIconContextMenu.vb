' Provides a tray context menu that turns item clicks into calls on delegates assigned by its
' owner. The constructor binds each item's CommandAction to a private handler. It also routes the
' strip's ItemClicked event to the clicked item's action. Start, stop and exit ask for a Yes
' answer before invoking their delegate, while the task list and info items invoke theirs
' directly. The enabled state of the start and stop items follows
' TaskHandler.IsTaskExecutionActive through its change event, and it is also set directly after a
' confirmed start or stop.
Imports GARNELIA.WIN.Handler

Public Class NotifyIconContextMenu
    Inherits ContextMenuStrip

#Region " Klassenvariablen "

    ''' <summary>
    ''' These callbacks are supplied by the menu's owner and may stay Nothing. Each handler checks
    ''' for Nothing before invoking, so an unassigned one makes its command do nothing after any
    ''' prompt.
    ''' </summary>
    Private _ExitApplication As ExitApplicationDelegate
    Private _ShowTaskListForm As ShowTaskListFormDelegate
    Private _ActivateTaskExecution As ActivateTaskExecutionDelegate
    Private _DeActivateTaskExecution As DeActivateTaskExecutionDelegate
    Private _ShowInfoForm As ShowInfoFormDelegate

#End Region

#Region " Eigenschaften "

    Public Property ExitApplication As ExitApplicationDelegate
        Set(value As ExitApplicationDelegate)
            _ExitApplication = value
        End Set
        Get
            Return _ExitApplication
        End Get
    End Property

    Public Property ShowTaskListForm As ShowTaskListFormDelegate
        Set(value As ShowTaskListFormDelegate)
            _ShowTaskListForm = value
        End Set
        Get
            Return _ShowTaskListForm
        End Get
    End Property

    Public Property ActivateTaskExecution As ActivateTaskExecutionDelegate
        Set(value As ActivateTaskExecutionDelegate)
            _ActivateTaskExecution = value
        End Set
        Get
            Return _ActivateTaskExecution
        End Get
    End Property

    Public Property DeActivateTaskExecution As DeActivateTaskExecutionDelegate
        Set(value As DeActivateTaskExecutionDelegate)
            _DeActivateTaskExecution = value
        End Set
        Get
            Return _DeActivateTaskExecution
        End Get
    End Property

    Public Property ShowInfoForm As ShowInfoFormDelegate
        Set(value As ShowInfoFormDelegate)
            _ShowInfoForm = value
        End Set
        Get
            Return _ShowInfoForm
        End Get
    End Property

#End Region

#Region " Konstruktoren / Destruktor "

    Public Sub New()
        InitializeComponent()

        ctxmenuExit.CommandAction = AddressOf HandleExitApplicationCommand
        ctxActivateTaskExecution.CommandAction = AddressOf ActivateTaskExecutionCommand
        ctxmenuShowTaskList.CommandAction = AddressOf HandleShowTaskListFormCommand
        ctxmenuShowInfo.CommandAction = AddressOf HandleShowInfoFormCommand
        ctxDeactivateTaskExecution.CommandAction = AddressOf DeActivateTaskExecutionCommand
        ' The strip's ItemClicked event is the single dispatch point. The items attach no Click
        ' handler of their own and only hold the action to run.
        AddHandler MyBase.ItemClicked, AddressOf ContextMenuItemClicked
        ' Listening to TaskHandler keeps the start and stop items in step with changes made
        ' outside this menu, not just those made through it.
        AddHandler TaskHandler.TaskExecutionActiveChanged, AddressOf TaskHandlerStatusChanged
    End Sub

#End Region

#Region " Methoden "

    Private Sub TaskHandlerStatusChanged()
        ' Exactly one of the pair is enabled at a time. When execution is active, only the stop
        ' item is enabled; when it is inactive, only the start item is.
        ctxActivateTaskExecution.Enabled = Not TaskHandler.IsTaskExecutionActive
        ctxDeactivateTaskExecution.Enabled = TaskHandler.IsTaskExecutionActive
    End Sub

    Private Sub ContextMenuItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        ' Only NotifyIconContextMenuItem entries carry a CommandAction. Any other item placed on
        ' the strip is ignored by this dispatch.
        If e.ClickedItem IsNot Nothing AndAlso TypeOf (e.ClickedItem) Is NotifyIconContextMenuItem Then
            Dim senderItem = TryCast(e.ClickedItem, NotifyIconContextMenuItem)
            If senderItem IsNot Nothing AndAlso senderItem.CommandAction IsNot Nothing Then
                senderItem.CommandAction.Invoke()
            End If
        End If
    End Sub

    Private Sub ActivateTaskExecutionCommand()
        ' Button1 (Yes) is the default button, so pressing Enter confirms. A No answer leaves the
        ' state and the items untouched.
        If (GlobalFunctions.MsgBox(Translate._T("Möchten Sie die Aufgabenverarbeitung wirklich starten?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1, MessageBoxIcon.Question, Me) = DialogResult.Yes) Then
            If ActivateTaskExecution IsNot Nothing Then
                ActivateTaskExecution.Invoke()
                ' The toggle is set right after the call, without waiting for
                ' TaskExecutionActiveChanged. If that event fires later, it overwrites these
                ' values from IsTaskExecutionActive.
                ctxActivateTaskExecution.Enabled = False
                ctxDeactivateTaskExecution.Enabled = True
            End If
        End If
    End Sub

    Private Sub DeActivateTaskExecutionCommand()
        If (GlobalFunctions.MsgBox(Translate._T("Möchten Sie die Aufgabenverarbeitung wirklich stoppen?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1, MessageBoxIcon.Question, Me) = DialogResult.Yes) Then
            If DeActivateTaskExecution IsNot Nothing Then
                DeActivateTaskExecution.Invoke()
                ' This mirrors the start handler: after a confirmed stop, start becomes available
                ' and stop is disabled.
                ctxActivateTaskExecution.Enabled = True
                ctxDeactivateTaskExecution.Enabled = False
            End If
        End If
    End Sub

    Private Sub HandleShowInfoFormCommand()
        ' Showing a form needs no confirmation, unlike the start, stop and exit commands.
        If ShowInfoForm IsNot Nothing Then
            ShowInfoForm.Invoke()
        End If
    End Sub

    Private Sub HandleExitApplicationCommand()
        If (GlobalFunctions.MsgBox(Translate._T("Möchten Sie die WINtoApplication wirklich beenden?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1, MessageBoxIcon.Question, Me) = DialogResult.Yes) Then
            ' Shutting down is left to the owner's delegate; this menu only asks for confirmation.
            If ExitApplication IsNot Nothing Then
                ExitApplication.Invoke()
            End If
        End If
    End Sub

    Private Sub HandleShowTaskListFormCommand()
        If ShowTaskListForm IsNot Nothing Then
            ShowTaskListForm.Invoke()
        End If
    End Sub

#End Region

End Class
