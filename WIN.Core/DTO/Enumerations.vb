Namespace DTO

    ''' <summary>Which kinds of slaves GetAllSlavesConfig returns.</summary>
    <Flags>
    Public Enum DeviceTypeFilter
        Tastercode = 1
        WinControl = 2
        PneuTec = 4
        ''' <summary>Every kind of radio slave.</summary>
        Slave = Tastercode Or WinControl Or PneuTec
        UsbWhbSlave = 8
    End Enum

    ''' <summary>The state of one lamp (tier) of a slave.</summary>
    Public Enum SlaveTierState
        Off = 0
        [On] = 1
        Blink = 2
        ''' <summary>The slave reports no 24 V signal for the tier.</summary>
        No24V = 3
        ''' <summary>The state of the tier is not known.</summary>
        Undefined = 4
    End Enum

    ''' <summary>The state a tier of a WIN slave control is switched to; same values as SlaveTierState.</summary>
    Public Enum SlaveControlTierState
        ''' <summary>No state to switch to is known (the tier shows what it has).</summary>
        Unknown = -1
        Off = 0
        [On] = 1
        Blink = 2
    End Enum

    ''' <summary>[order].[orderState].</summary>
    Public Enum OrderState
        Stopped = 0
        Suspended = 1
        Working = 2
        Completed = 3
    End Enum

    ''' <summary>[order].[waitMode]: what starts a waiting order.</summary>
    Public Enum OrderWaitForStartMode
        None = 0
        ''' <summary>The first counter signal of its slave.</summary>
        Counter = 1
        ''' <summary>A tier of its slave with the order-signal colour turning on.</summary>
        OrderSignal = 2
    End Enum

End Namespace
