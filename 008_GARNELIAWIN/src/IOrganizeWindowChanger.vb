''' <summary>
''' Declares parameterless callback delegates for task, form and exit actions, plus the status
''' levels of task log entries.
''' </summary>
Public Delegate Sub ActivateTaskExecutionDelegate()
Public Delegate Sub DeActivateTaskExecutionDelegate()
Public Delegate Sub ExitApplicationDelegate()
Public Delegate Sub ShowInfoFormDelegate()
Public Delegate Sub ShowTaskListFormDelegate()

Public Enum TaskLogEntryType
    Info = 0
    Running = 1
    Success = 2
    [Error] = 3
End Enum
