Namespace Client.Task

    Public Enum TaskStateEnum
        Running
        Finished
    End Enum

    ''' <summary>A task that the WIN service runs in the background; the call's ...End(Id) fetches its result.</summary>
    Public Class TaskInfo
        Public Property Id As Guid
        Public Property State As TaskStateEnum
    End Class

    ''' <summary>How the wait dialog shows that the task runs.</summary>
    Public Class TaskWaitFormStyle
        Public Property ProgressBarStyle As ProgressBarStyle

        Public Shared Function GetMarqueeStyle() As TaskWaitFormStyle
            Return New TaskWaitFormStyle With {.ProgressBarStyle = ProgressBarStyle.Marquee}
        End Function
    End Class

    Public NotInheritable Class TaskProgressMonitor
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Shows a modal dialog with the text until the service's task has finished; asks the service
        ''' (the connect file's) every 200 ms. No caller lets the user abort or shows progress texts.
        ''' </summary>
        Public Shared Sub WaitDialog(text As String, canAbort As Boolean, taskId As Guid, style As TaskWaitFormStyle, showProgressText As Boolean, owner As IWin32Window)
            If canAbort OrElse showProgressText Then Throw New NotSupportedException()
            Using client As New WinServiceClient(Configuration.Language, Nothing),
                  form As New Form With {.Text = text, .FormBorderStyle = FormBorderStyle.FixedDialog, .ControlBox = False, .ShowInTaskbar = False,
                                         .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(300, 50)},
                  timer As New Timer With {.Interval = 200}
                form.Controls.Add(New ProgressBar With {.Style = style.ProgressBarStyle, .Bounds = New Rectangle(12, 15, 276, 20)})
                AddHandler timer.Tick, Sub() If client.GetTaskInfo(taskId).State = TaskStateEnum.Finished Then form.Close()
                AddHandler form.Shown, Sub() timer.Start()
                form.ShowDialog(owner)
            End Using
        End Sub
    End Class

End Namespace
