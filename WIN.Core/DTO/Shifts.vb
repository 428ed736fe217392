Namespace DTO

    ''' <summary>A shift ([shift]) with its working times; Id is Nothing for a new one.</summary>
    Public Class Shift
        Public Property Id As Integer?
        Public Property Name As String = ""
        Public Property DisplayOrder As Integer?
        Public Property IsDeleted As Boolean
        Public Property ShiftTimes As New List(Of ShiftTime)
        Public Property SlaveShifts As New List(Of SlaveShift)

        Public Function Clone() As Shift
            Dim copy As Shift = DirectCast(MemberwiseClone(), Shift)
            copy.ShiftTimes = ShiftTimes.Select(Function(t) DirectCast(t.Clone(), ShiftTime)).ToList()
            copy.SlaveShifts = SlaveShifts.Select(Function(s) DirectCast(s.Clone(), SlaveShift)).ToList()
            Return copy
        End Function
    End Class

    ''' <summary>A working time of a shift: days 1 = Monday ... 7 = Sunday (0 in a new one: not chosen yet).</summary>
    Public Class ShiftTime
        Public Property Id As Integer?
        Public Property StartDayOfWeek As Integer
        Public Property EndDayOfWeek As Integer
        ''' <summary>The time of day (the date is not used).</summary>
        Public Property StartTime As DateTime
        Public Property EndTime As DateTime

        Public Function Clone() As Object
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>The assignment of a shift to a slave; ValidTo is Nothing while it lasts.</summary>
    Public Class SlaveShift
        Public Property SlaveId As Short
        Public Property ShiftId As Integer
        Public Property ValidFrom As DateTime
        Public Property ValidTo As DateTime?

        Public Function Clone() As Object
            Return MemberwiseClone()
        End Function
    End Class

    Public Class ShiftAdministrationShiftInfo
        Public Property ShiftId As Integer
        Public Property ShiftName As String
        Public Property DisplayOrder As Integer?
        Public Property ShiftTimes As New List(Of ShiftTime)
    End Class

    ''' <summary>A shift assigned to a slave; equal when shift and validity are.</summary>
    Public Class SlaveConfigShiftInfo
        Public Property ShiftId As Integer
        Public Property ShiftName As String
        Public Property DisplayOrder As Integer?
        Public Property ValidFrom As DateTime
        Public Property ValidTo As DateTime?

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other As SlaveConfigShiftInfo = TryCast(obj, SlaveConfigShiftInfo)
            Return other IsNot Nothing AndAlso other.ShiftId = ShiftId
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return ShiftId.GetHashCode()
        End Function
    End Class

    Public Class SaveSlaveShiftAssignmentsOptions
        Public Property SlaveId As Integer
        Public Property CurrentAssignedShiftIds As List(Of Integer)
        Public Property NewAssignedShiftIds As List(Of Integer)
        Public Property ValidateOnly As Boolean
    End Class

    ''' <summary>Which shift a report applies (ShiftId with ResolveSingle).</summary>
    Public Class ResolveSlaveShiftOptions
        Public Property ResolveMode As ShiftResolveMode
        Public Property ShiftId As Integer?
    End Class

    Public Class SlaveShiftAssignmentInfo
        Public Property ShiftInfo As SlaveConfigShiftInfo
        Public Property IsAssignedToSlave As Boolean
    End Class

    ''' <summary>The shift active now on a slave (ActiveShift Nothing: none).</summary>
    Public Class ActiveSlaveShift
        Public Property SlaveId As Short
        Public Property HasShifts As Boolean
        Public Property ActiveShift As Shift
    End Class

End Namespace
