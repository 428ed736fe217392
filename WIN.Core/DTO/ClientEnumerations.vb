''' <summary>How a slave's panel is drawn ([viewSlaves].[displayMode]): size, lamps and title.</summary>
Public Enum SlaveDisplayMode
    StandardSmallSizeTwoLevels = 0
    StandardBigSizeTwoLevels = 1
    StandardWithAdditionalTitleSmallSizeTwoLevels = 2
    StandardSmallSizeFourLevels = 3
    StandardSmallSizeSingleLamp = 4
    StandardBigSizeSingleLamp = 5
    ''' <summary>The single lamp as an error symbol only; StandardSmallSizeSingleLamp_MouseOver while the mouse is on it.</summary>
    ErrorSymbolSmallSize = 6
    StandardSmallSizeSingleLamp_MouseOver = 7
    CounterSmallSize = 8
End Enum

''' <summary>[productiveState].[id].</summary>
Public Enum ProductiveState
    Productive = 1
    Unproductive = 2
    NotToEvaluate = 3
    Undefined = 4
End Enum

Public Enum RuleOperatorTypeEnum
    [And] = 1
    [Or] = 2
    Nor = 3
    [Xor] = 4
    Inverter = 5
    EndLess = 6
    Code = 100
    Eval = 101
End Enum

''' <summary>The chart of the productivity view.</summary>
Public Enum ProductivenessFormChartType
    None
    Bar
    Pie
    Donut
End Enum

''' <summary>The default entry of the shift filters.</summary>
Public Enum DefaultShiftComboboxEntryOldOptions
    ApplyAll
    ApplyNone
End Enum

Namespace DTO

    ''' <summary>[viewSlaves].[productiveSize].</summary>
    Public Enum ProductivePanelSize
        NormalSize = 0
        ZoomedSize = 1
    End Enum

    ''' <summary>[viewSlaves].[productiveStyle]: pieces, or the range of the cycle time (performance slaves).</summary>
    Public Enum ProductiveDisplayStyle
        Piece = 0
        Range = 1
    End Enum

    ''' <summary>[slaveState].[internalState].</summary>
    Public Enum SlaveStateInternalState
        Normal = 0
        Off = 1
        ConnectionError = 2
        Counter = 3
    End Enum

    ''' <summary>Which shift a calculation applies: the active one of each slave, none, or the one selected.</summary>
    Public Enum ShiftResolveMode
        ResolveAll
        DoeNotResolve
        ResolveSingle
    End Enum

    Public Enum SaveDTOMode
        Add
        Update
        ''' <summary>Updates the row without reloading the caches.</summary>
        UpdateOnly
        SimpleSave
        ''' <summary>Refuses the save when the row has changed since it was read.</summary>
        OptimisticCheckSave
    End Enum

    ''' <summary>How a master reaches the service.</summary>
    Public Enum ConnectionType
        Usb
        Ethernet
        GmetFunk
    End Enum

    Public Enum OrderTypeEnum
        Order
        OrderTemplate
    End Enum

    Public Enum SlaveControlRuleTransmissionState
        Success
        Transmitting
        ErrorTransmission
        ErrorBlinkConfig
    End Enum

    Public Enum SlaveControlRuleCompileState
        Success
        DisabledRule
        CompileError
    End Enum

    ''' <summary>The states of a tier that notify ([configNotifySlaveState].[notifyStatesTierN]).</summary>
    <Flags>
    Public Enum NotifySlaveState
        [On] = 1
        Blink = 2
        Off = 4
        ConnectionError = 8
        All = [On] Or Blink Or Off Or ConnectionError
    End Enum

End Namespace
