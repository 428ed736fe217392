' Stand-in for the WIN service's calls of the client's runtime module: a shift and whether the slaves'
' current shift assignments hold it.
Imports GARNELIA.WIN.DTO

Partial Public Class WinService

    ''' <summary>The shift with its working times; Nothing when there is none of that id.</summary>
    Public Function GetShiftById(shiftId As Integer) As Shift
        Dim row As DataRow = mHost.DB.GetDataRow("SELECT [id], [name], [displayOrder] FROM [shift] WHERE [id]=?", shiftId)
        If row Is Nothing Then Return Nothing
        Return New Shift With {.Id = CInt(row("id")), .Name = row("name").ToString(), .DisplayOrder = CInt(row("displayOrder")),
            .ShiftTimes = mHost.DB.GetDataTable("SELECT [id], [startDayOfWeek], [endDayOfWeek], [startTime], [endTime] FROM [shiftTime] WHERE [shiftId]=?", shiftId).Rows.Cast(Of DataRow).
                Select(Function(t) New ShiftTime With {.Id = CInt(t("id")), .StartDayOfWeek = CInt(t("startDayOfWeek")), .EndDayOfWeek = CInt(t("endDayOfWeek")),
                    .StartTime = Date.MinValue + TimeSpan.Parse(t("startTime").ToString()), .EndTime = Date.MinValue + TimeSpan.Parse(t("endTime").ToString())}).ToList()}
    End Function

    ''' <summary>True when a slave of these has the shift assigned now.</summary>
    Public Function VerifyCurrentAssociatedShiftsContainShift(slaveIds As Integer(), shiftId As Integer?) As Boolean
        Return slaveIds.Any(Function(id) GetSlaveConfigShiftInfo(id).Any(Function(s) s.ShiftId = shiftId AndAlso Not s.ValidTo.HasValue))
    End Function

End Class
