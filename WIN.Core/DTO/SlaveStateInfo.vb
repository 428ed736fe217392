Namespace DTO

    ''' <summary>A state that a tier of a slave shows, solid or blinking.</summary>
    Public Class SlaveStateRef
        Public Property Name As String
        Public Property Color As Color
    End Class

    ''' <summary>A slave's configuration; a tier that is not fitted has no state.</summary>
    Public Class SlaveInfo
        Public Property Id As Short
        Public Property MacId As String
        Public Property Name As String
        Public Property DeviceType As DeviceTypeEnum
        Public Property Tier1Solid As SlaveStateRef
        Public Property Tier2Solid As SlaveStateRef
        Public Property Tier3Solid As SlaveStateRef
        Public Property Tier4Solid As SlaveStateRef
        Public Property Tier1Blink As SlaveStateRef
        Public Property Tier2Blink As SlaveStateRef
        Public Property Tier3Blink As SlaveStateRef
        Public Property Tier4Blink As SlaveStateRef
    End Class

    Public Class SlaveSignalStateInfo
        Public Property Tier1State As SlaveTierState
        Public Property Tier2State As SlaveTierState
        Public Property Tier3State As SlaveTierState
        Public Property Tier4State As SlaveTierState
    End Class

    Public Class CounterInfo
        Public Property RawCounterValue As Decimal
        Public Property CounterDecimals As Integer
    End Class

    ''' <summary>Which tiers of a WIN slave control a control rule switches.</summary>
    Public Class ControlTargetState
        Public Property Tier1RuleSwitched As Boolean
        Public Property Tier2RuleSwitched As Boolean
        Public Property Tier3RuleSwitched As Boolean
        Public Property Tier4RuleSwitched As Boolean
    End Class

    ''' <summary>A slave as it is now; OrderInfo is Nothing while no order runs on it.</summary>
    Public Class SlaveStateInfo
        Public Property Config As SlaveInfo
        Public Property SignalState As New SlaveSignalStateInfo
        Public Property CounterInfo As New CounterInfo
        Public Property OrderInfo As OrderProperties
        Public Property ControlTargetState As ControlTargetState

        ''' <summary>A shallow copy: the parts are shared with this one.</summary>
        Public Function Clone() As Object
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>A tier (1-4) and the state to switch it to.</summary>
    Public Class ControlTierState
        Public Property Pos As Integer
        Public Property State As SlaveControlTierState
    End Class

    ''' <summary>The slaves of a control center view (view 0: all slaves).</summary>
    Public Class ControlCenterViewInfo
        Public Property SlaveStates As New List(Of SlaveStateInfo)
    End Class

End Namespace
