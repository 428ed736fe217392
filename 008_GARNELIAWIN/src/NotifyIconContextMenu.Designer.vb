Partial Class NotifyIconContextMenu

#Region " Steuerelemente "

    Friend WithEvents ctxmenuExit As NotifyIconContextMenuItem
    Friend WithEvents ctxmenuShowInfo As NotifyIconContextMenuItem
    Friend WithEvents ctxActivateTaskExecution As NotifyIconContextMenuItem
    Friend WithEvents ctxmenuShowTaskList As NotifyIconContextMenuItem
    Friend WithEvents ctxDeactivateTaskExecution As NotifyIconContextMenuItem

#End Region

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NotifyIconContextMenu))
        Me.ctxmenuShowTaskList = New NotifyIconContextMenuItem()
        Me.ctxActivateTaskExecution = New NotifyIconContextMenuItem()
        Me.ctxDeactivateTaskExecution = New NotifyIconContextMenuItem()
        Me.ctxmenuShowInfo = New NotifyIconContextMenuItem()
        Me.ctxmenuExit = New NotifyIconContextMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SuspendLayout()
        '
        'ctxmenuShowTaskList
        '
        Me.ctxmenuShowTaskList.CommandAction = Nothing
        Me.ctxmenuShowTaskList.Image = My.Resources.Resources.TaskList_16x16
        resources.ApplyResources(Me.ctxmenuShowTaskList, Translate._C("ctxmenuShowTaskList"))
        Me.ctxmenuShowTaskList.Name = Translate._C("ctxmenuShowTaskList")
        '
        'ctxActivateTaskExecution
        '
        Me.ctxActivateTaskExecution.CommandAction = Nothing
        Me.ctxActivateTaskExecution.Image = My.Resources.Resources.start_16x16
        resources.ApplyResources(Me.ctxActivateTaskExecution, Translate._C("ctxActivateTaskExecution"))
        Me.ctxActivateTaskExecution.Name = Translate._C("ctxActivateTaskExecution")
        '
        'ctxDeactivateTaskExecution
        '
        Me.ctxDeactivateTaskExecution.CommandAction = Nothing
        Me.ctxDeactivateTaskExecution.Image = My.Resources.Resources.stop_16x16
        resources.ApplyResources(Me.ctxDeactivateTaskExecution, Translate._C("ctxDeactivateTaskExecution"))
        Me.ctxDeactivateTaskExecution.Name = Translate._C("ctxDeactivateTaskExecution")
        '
        'ctxmenuShowInfo
        '
        Me.ctxmenuShowInfo.CommandAction = Nothing
        Me.ctxmenuShowInfo.Image = My.Resources.Resources.Info_16x16
        resources.ApplyResources(Me.ctxmenuShowInfo, Translate._C("ctxmenuShowInfo"))
        Me.ctxmenuShowInfo.Name = Translate._C("ctxmenuShowInfo")
        '
        'ctxmenuExit
        '
        Me.ctxmenuExit.CommandAction = Nothing
        Me.ctxmenuExit.Image = My.Resources.Resources.Exit_16x16
        resources.ApplyResources(Me.ctxmenuExit, Translate._C("ctxmenuExit"))
        Me.ctxmenuExit.Name = Translate._C("ctxmenuExit")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = Translate._C("ToolStripSeparator1")
        resources.ApplyResources(Me.ToolStripSeparator1, Translate._C("ToolStripSeparator1"))
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = Translate._C("ToolStripSeparator2")
        resources.ApplyResources(Me.ToolStripSeparator2, Translate._C("ToolStripSeparator2"))
        '
        'NotifyIconContextMenu
        '
        Me.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxmenuShowTaskList, Me.ToolStripSeparator1, Me.ctxActivateTaskExecution, Me.ctxDeactivateTaskExecution, Me.ToolStripSeparator2, Me.ctxmenuShowInfo, Me.ctxmenuExit})
        resources.ApplyResources(Me, Translate._C("$this"))
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator

End Class
