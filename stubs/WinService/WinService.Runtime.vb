' Stand-in for the WIN service's call of the client's runtime module: whether the slaves' current shift
' assignments hold a shift.
Imports GARNELIA.WIN.DTO

Partial Public Class WinService

    ''' <summary>True when a slave of these has the shift assigned now.</summary>
    Public Function VerifyCurrentAssociatedShiftsContainShift(slaveIds As Integer(), shiftId As Integer?) As Boolean
        Return slaveIds.Any(Function(id) GetSlaveConfigShiftInfo(id).Any(Function(s) s.ShiftId = shiftId AndAlso Not s.ValidTo.HasValue))
    End Function

End Class
