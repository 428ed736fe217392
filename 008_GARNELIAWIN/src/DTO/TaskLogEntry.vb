' One timestamped log message with its entry type; Clone copies each field member by member into a
' new entry.
Namespace DTO
	Public Class TaskLogEntry
		Implements ICloneable

		Public Property Timestamp As DateTime
		Public Property Message As String
		Public Property EntryType As TaskLogEntryType

		Public Function Clone() As Object Implements ICloneable.Clone
			Dim toReturn As New TaskLogEntry
			toReturn = DirectCast(Me.MemberwiseClone, TaskLogEntry)
			Return toReturn
		End Function

	End Class
End Namespace
