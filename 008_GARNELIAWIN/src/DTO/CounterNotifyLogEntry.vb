' Holds one task-and-slave pair's last counter value and order progression plus their notified
' flags; all fields are values or strings, so Clone gives an independent copy.
Namespace DTO
	Public Class CounterNotifyLogEntry
		Implements ICloneable

		Public Property TaskId As String
		Public Property MacId As String
		Public Property LastOrderProgression As Decimal
		Public Property LastCounterValue As Decimal
		Public Property LastOrderProgressionNotified As Boolean
		Public Property LastCounterValueNotified As Boolean

		Public Function Clone() As Object Implements ICloneable.Clone
			Dim toReturn As New CounterNotifyLogEntry
			toReturn = DirectCast(Me.MemberwiseClone, CounterNotifyLogEntry)
			Return toReturn
		End Function

	End Class
End Namespace
