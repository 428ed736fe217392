' Holds the live state of one slave within a task: four tier states, counter value, order
' progression, change and notified flags, and the slave's state. Both classes clone member by
' member.
Namespace DTO
	Public Class TaskSlaveRuntimeInfo
		Implements ICloneable

		Public Property TierState1 As TaskSlaveRuntimeTierInfo
		Public Property TierState2 As TaskSlaveRuntimeTierInfo
		Public Property TierState3 As TaskSlaveRuntimeTierInfo
		Public Property TierState4 As TaskSlaveRuntimeTierInfo
		Public Property CounterValue As Decimal
		Public Property OrderProgression As Decimal
		Public Property CounterValueChanged As Boolean
		Public Property CounterValueNotified As Boolean
		Public Property OrderProgressionNotified As Boolean
		Public Property SlaveStateInfo As SlaveStateInfo

		''' <summary>
		''' The four TierState objects are copied as references, so a clone and its original share
		''' and mutate the same tier instances.
		''' </summary>
		Public Function Clone() As Object Implements ICloneable.Clone
			Dim toReturn As New TaskSlaveRuntimeInfo
			toReturn = DirectCast(Me.MemberwiseClone, TaskSlaveRuntimeInfo)
			Return toReturn
		End Function

	End Class

	Public Class TaskSlaveRuntimeTierInfo
		Implements ICloneable
		Public Property State As SlaveTierState
		Public Property ReceivedTime As DateTime
		Public Property IsNotified As Boolean

		Public Function Clone() As Object Implements ICloneable.Clone
			Dim toReturn As New TaskSlaveRuntimeTierInfo
			toReturn = DirectCast(Me.MemberwiseClone, TaskSlaveRuntimeTierInfo)
			Return toReturn
		End Function
	End Class

End Namespace
