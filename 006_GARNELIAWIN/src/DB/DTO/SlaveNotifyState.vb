Namespace DB.DTO
Public Class SlaveNotifyState : Implements ICloneable

    ''' <summary>
    ''' The fields below come in per-tier groups of three, so adding a tier means adding all three.
    ''' </summary>
    Public Property SlaveId As Integer

    ' Time of last data received from this slave
    Public Property LastReceived As Date

    ' Current state of slave (on tier 1)
    Public Property CurrentStateTier1 As SlaveTierState

    ' State of last notified state (tier 1)
    Public Property LastNotifiedStateTier1 As SlaveTierState

    ' Time received state of tier 1
    Public Property ReceivedTier1 As Date

    ' Current state of slave (on tier 2)
    Public Property CurrentStateTier2 As SlaveTierState

    ' State of last notified state (tier 2)
    Public Property LastNotifiedStateTier2 As SlaveTierState

    ' Time received state of tier 2
    Public Property ReceivedTier2 As Date

    ' Current state of slave (on tier 3)
    Public Property CurrentStateTier3 As SlaveTierState

    ' State of last notified state (tier 3)
    Public Property LastNotifiedStateTier3 As SlaveTierState

    ' Time received state of tier 3
    Public Property ReceivedTier3 As Date

    ' Current state of slave (on tier 4)
    Public Property CurrentStateTier4 As SlaveTierState

    ' State of last notified state (tier 4)
    Public Property LastNotifiedStateTier4 As SlaveTierState

    ' Time received state of tier 4
    Public Property ReceivedTier4 As Date

    ''' <summary>
    ''' SlaveId stays 0 and all dates stay Date.MinValue until set.
    ''' </summary>
    Public Sub New()
        'For serialization
    End Sub

    Public Sub New(slaveId As Integer)
        Me.SlaveId = slaveId
    End Sub

    ''' <summary>
    ''' This is a shallow copy: tier states are shared with the original if SlaveTierState is a
    ''' class.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return MemberwiseClone()
    End Function

End Class
End Namespace
