Imports GARNELIA.WIN.Client.Events

Namespace DTO
	''' <summary>
	''' A class that combines the Cloud event-id with the 
	''' state of the slave on the moment the event was raised.
	''' Together with the Event Id, this class contains the 
	''' timestamp when the event occured on the local time 
	''' of the Windows System (it represents the utctimestamp that 
	''' would get reported by the Cloud later).
	''' </summary>
	Public Class EventNotifyInfo
		Implements ICloneable

		''' <summary>
		''' The Id of the Event, as it appeared on the Cloud.
		''' </summary>
		Public Property EventID As EventId

		''' <summary>
		''' The state of the slave on the moment the event was raised.
		''' </summary>
		Public Property SlaveState As SlaveStateInfo

		''' <summary>
		''' The timestamp when the Event occurred as reported from the Cloud 
		''' (converted from UTC to LocalTime).
		''' </summary>
		Public Property LocalUtcTimestamp As DateTime

		''' <summary>
		''' Shallow copy: EventID and SlaveState are copied as they stand, not cloned, so any
		''' reference-type member stays shared with the original.
		''' </summary>
		Public Function Clone() As Object Implements ICloneable.Clone
			Dim toReturn As New EventNotifyInfo
			toReturn = DirectCast(Me.MemberwiseClone, EventNotifyInfo)
			Return toReturn
		End Function

	End Class
End Namespace
