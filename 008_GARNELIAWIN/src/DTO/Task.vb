' Describes a configured task: its identity, active flag, an action to run and the slaves it
' covers. Each TaskSlave carries four tier flags with durations, current and last counter and
' progression values, and notified flags. Task.Clone gives the copy its own Slaves list and items,
' while TaskSlave.Clone is a plain member-wise copy.
Imports System.Threading.Tasks

Namespace DTO
	Public Class Task
		Implements ICloneable

		Public Property Id As String
		Public Property Name As String
		Public Property Description As String
		Public Property IsActive As Boolean
		Public Property Slaves As List(Of TaskSlave)
		Public Property Action As TaskAction.ITaskActionInfo
		Public Property WaitForExit As Boolean

		Public Sub New()
			Slaves = New List(Of TaskSlave)
		End Sub

		''' <summary>
		''' Slaves is rebuilt from cloned TaskSlave items and Action is cloned, so editing the copy
		''' leaves the original as it is. Throws if Slaves was set to Nothing.
		''' </summary>
		Public Function Clone() As Object Implements ICloneable.Clone
			Dim toReturn As New Task
			toReturn = DirectCast(Me.MemberwiseClone, Task)
			toReturn.Slaves = (From qItem In Me.Slaves Select DirectCast(qItem.Clone, TaskSlave)).ToList
			' When Action is Nothing, the null-conditional leaves the copy's Action as Nothing
			' instead of throwing.
			toReturn.Action = Me.Action?.Clone()
			Return toReturn
		End Function
	End Class

	Public Class TaskSlave
		Implements ICloneable

		Public Property SlaveName As String
		Public Property MacId As String
		Public Property RunOnTier1Changed As Boolean
		Public Property RunOnTier2Changed As Boolean
		Public Property RunOnTier3Changed As Boolean
		Public Property RunOnTier4Changed As Boolean
		Public Property Tier1Duration As Integer
		Public Property Tier2Duration As Integer
		Public Property Tier3Duration As Integer
		Public Property Tier4Duration As Integer
		Public Property OrderProgression As Decimal
		Public Property CounterValue As Decimal
		Public Property NotifyAppOnCounterValueChanged As Boolean
		Public Property LastOrderProgression As Decimal
		Public Property LastCounterValue As Decimal
		Public Property LastOrderProgressionNotified As Boolean
		Public Property LastCounterValueNotified As Boolean

		''' <summary>
		''' All fields are values or strings, so the member-wise copy shares nothing mutable with
		''' the original.
		''' </summary>
		Public Function Clone() As Object Implements ICloneable.Clone
			Dim toReturn As New TaskSlave
			toReturn = DirectCast(Me.MemberwiseClone, TaskSlave)
			Return toReturn
		End Function

	End Class
End Namespace
