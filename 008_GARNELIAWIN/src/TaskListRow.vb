' Builds a grid row from a task DTO. It copies the id, name, description and active flag, keeps
' the DTO itself, and picks a state icon from the log entries passed in.
Imports GARNELIA.WIN.DTO

Public Class TaskListRow
    Public Property Id As String
    Public Property Name As String
    Public Property Description As String
    Public Property IsActive As Boolean
    Public Property Log As String = ""
    Public Property HasErrors As Boolean
    Public Property TaskDTO As GARNELIA.WIN.DTO.Task
    Public Property StateImage As Image

    Public Shared Function GetRowFromTaskItem(item As GARNELIA.WIN.DTO.Task, logEntries As List(Of GARNELIA.WIN.DTO.TaskLogEntry)) As TaskListRow
        Dim row As New TaskListRow
        If item Is Nothing Then
            Throw New ArgumentNullException("item")
        End If

        row.TaskDTO = item
        row.Description = item.Description
        row.Id = item.Id
        row.IsActive = item.IsActive
        row.Name = item.Name
        row.StateImage = My.Resources.TaskState_Unknown_10x10
        ' Only the first log entry decides the icon, so the caller's ordering matters. Info and
        ' Running both show the running icon, and an empty list keeps the unknown icon. logEntries
        ' itself must not be Nothing.
        If logEntries.Any Then
            Select Case logEntries(0).EntryType
                Case TaskLogEntryType.Error : row.StateImage = My.Resources.TaskState_Error_16x16
                Case TaskLogEntryType.Info : row.StateImage = My.Resources.TaskState_Running_16x16
                Case TaskLogEntryType.Running : row.StateImage = My.Resources.TaskState_Running_16x16
                Case TaskLogEntryType.Success : row.StateImage = My.Resources.ok_16x16
                Case Else : row.StateImage = My.Resources.TaskState_Unknown_10x10
            End Select
        End If

        Return row
    End Function

End Class
