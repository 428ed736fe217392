Namespace DTO

    Partial Public Class SlaveInfo
        Public Property MasterId As Integer
        Public Property MasterMacId As String
        Public Property FWRevision As UShort
        Public Property Tier1 As New SlaveTierInfo
        Public Property Tier2 As New SlaveTierInfo
        Public Property Tier3 As New SlaveTierInfo
        Public Property Tier4 As New SlaveTierInfo
        Public Property NotifyMailConfig As New SlaveNotifyMailConfig
    End Class

    ''' <summary>A tier of a slave ([slaveDeviceTier]): whether the service switches it.</summary>
    Public Class SlaveTierInfo
        Public Property IsControl As Boolean
    End Class

    ''' <summary>Which states of a tier notify ([configNotifySlaveState]).</summary>
    Public Class ConfigNotifySlaveStateTier
        Implements ICloneable
        Public Property NotifyValue As NotifySlaveState

        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>The e-mails of a slave: at tier states, at an amount and at a completion (percent) of its order.</summary>
    Public Class SlaveNotifyMailConfig
        Public Property NotifyStatesTier1 As New ConfigNotifySlaveStateTier
        Public Property NotifyStatesTier2 As New ConfigNotifySlaveStateTier
        Public Property NotifyStatesTier3 As New ConfigNotifySlaveStateTier
        Public Property NotifyStatesTier4 As New ConfigNotifySlaveStateTier
        Public Property OrderAmount As Decimal?
        Public Property OrderCompletition As Decimal?
    End Class

    Partial Public Class ClientSetting
        Public Property SlaveStateOffColor As Color
        Public Property SlaveStateConnectionErrorColor As Color
    End Class

End Namespace

Namespace Client.Task

    Partial Public Class TaskInfo
        Public Property Progress As TaskProgressInfo
    End Class

    Public Class TaskProgressInfo
        Public Property Info As String
    End Class

End Namespace

Namespace DTO

    Partial Public Class CounterInfo
        Public Property SlaveId As Short
        ''' <summary>The counted amount: the raw value (signals) times the pieces per signal of the running order.</summary>
        Public Property CounterValue As Decimal
    End Class

    Partial Public Class ControlTargetState
        Public Property Tier1State As SlaveControlTierState = SlaveControlTierState.Unknown
        Public Property Tier2State As SlaveControlTierState = SlaveControlTierState.Unknown
        Public Property Tier3State As SlaveControlTierState = SlaveControlTierState.Unknown
        Public Property Tier4State As SlaveControlTierState = SlaveControlTierState.Unknown
    End Class

    Partial Public Class SlaveInfo
        ''' <summary>The id of the master (MasterId).</summary>
        Public ReadOnly Property IdAsignedMaster As Integer
            Get
                Return MasterId
            End Get
        End Property
    End Class

End Namespace

Namespace DTO

    Partial Public Class SlaveSignalStateInfo
        ''' <summary>The slave cannot be reached: its tiers report no 24 V.</summary>
        Public Function IsErrorState() As Boolean
            Return {Tier1State, Tier2State, Tier3State, Tier4State}.Contains(SlaveTierState.No24V)
        End Function
    End Class

End Namespace
