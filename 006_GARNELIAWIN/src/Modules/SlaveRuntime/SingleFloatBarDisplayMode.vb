Namespace Modules.SlaveRuntime

    ''' <summary>What the runtime bar of one slave draws: the states, the counter (run) bar or both; an SPC device its values.</summary>
    <Flags>
    Public Enum SingleFloatBarDisplayMode
        State = 1
        RunCounter = 2
        Combined = State Or RunCounter
        PaintSpc = 4
    End Enum

End Namespace
