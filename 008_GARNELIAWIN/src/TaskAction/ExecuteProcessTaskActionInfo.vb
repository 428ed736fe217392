' Holds the executable path and argument template for ExecuteProcessTaskAction, along with the
' slave state and task it runs for.
Imports GARNELIA.WIN.DTO

Namespace TaskAction
  Public Class ExecuteProcessTaskActionInfo
    Implements ITaskActionInfo

    Public Property SlaveStateInfo As SlaveStateInfo Implements ITaskActionInfo.SlaveStateInfo
    Public Property FileName As String
    Public Property Arguments As String
    Public Property TaskInfo As TaskInfoItem Implements ITaskActionInfo.TaskInfo


    ''' <summary>
    ''' This is a shallow copy, so the clone shares the same SlaveStateInfo and TaskInfo objects.
    ''' </summary>
    Public Function Clone() As Object Implements ITaskActionInfo.Clone
      Return CType(Me.MemberwiseClone(), ExecuteProcessTaskActionInfo)
    End Function
  End Class
End Namespace
