' Pairs a task configuration with per-slave runtime state and a task log. Clone copies both lists
' item by item, but TaskConfig stays the same object, so a change made through either instance's
' TaskConfig shows in both.
Namespace DTO
	Public Class TaskInfoItem
		Implements ICloneable

		Public Property TaskConfig As Task
		Public Property SlaveRuntimeInfo As List(Of TaskSlaveRuntimeInfo)
		Public Property TaskLog As List(Of TaskLogEntry)

		Public Sub New()
			SlaveRuntimeInfo = New List(Of TaskSlaveRuntimeInfo)
			TaskLog = New List(Of TaskLogEntry)
		End Sub

		Public Function Clone() As Object Implements ICloneable.Clone
			Dim toReturn As New TaskInfoItem
			toReturn = DirectCast(Me.MemberwiseClone, TaskInfoItem)
			toReturn.SlaveRuntimeInfo = (From qItem In Me.SlaveRuntimeInfo Select DirectCast(qItem.Clone, TaskSlaveRuntimeInfo)).ToList
			toReturn.TaskLog = (From qItem In Me.TaskLog Select DirectCast(qItem.Clone, TaskLogEntry)).ToList
			Return toReturn
		End Function

	End Class
End Namespace
