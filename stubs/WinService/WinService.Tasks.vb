' Stand-in for the WIN service's background tasks: a call's ...Begin starts one, GetTaskInfo
' reports whether it has finished, the call's ...End fetches its result.
Imports System.Collections.Concurrent
Imports GARNELIA.WIN.Client.Task

Partial Public Class WinService

    Private Shared ReadOnly mTasks As New ConcurrentDictionary(Of Guid, Threading.Tasks.Task(Of Object))

    Private Function StartTask(work As Func(Of Object)) As TaskInfo
        Dim id As Guid = Guid.NewGuid()
        mTasks(id) = Threading.Tasks.Task.Run(work)
        Return GetTaskInfo(id)
    End Function

    Public Function GetTaskInfo(id As Guid) As TaskInfo
        Dim task As Threading.Tasks.Task(Of Object) = Nothing
        If Not mTasks.TryGetValue(id, task) Then Throw New ArgumentException(String.Format("Die Aufgabe {0} existiert nicht.", id))
        Return New TaskInfo With {.Id = id, .State = If(task.IsCompleted, TaskStateEnum.Finished, TaskStateEnum.Running)}
    End Function

    ''' <summary>Waits for the task and hands over its result; the task is forgotten.</summary>
    Private Function EndTask(Of T)(id As Guid) As T
        Dim task As Threading.Tasks.Task(Of Object) = Nothing
        If Not mTasks.TryRemove(id, task) Then Throw New ArgumentException(String.Format("Die Aufgabe {0} existiert nicht.", id))
        Return DirectCast(task.Result, T)
    End Function

End Class
