''' <summary>
''' Event data naming a slave by id, a tier position and the state to switch that tier to; the empty
''' constructor leaves all three at their zero defaults.
''' </summary>
Public Class SwitchSlaveControlTierEventArgs
    Inherits EventArgs

    Public Property SlaveId As Integer

    Public Property TierPos As Integer

    Public Property TierState As SlaveTierState

    Public Sub New()

    End Sub

    Public Sub New(ByVal slaveId As Integer, ByVal tierPos As Integer, ByVal tierState As SlaveTierState)
        Me.SlaveId = slaveId
        Me.TierPos = tierPos
        Me.TierState = tierState
    End Sub

End Class
