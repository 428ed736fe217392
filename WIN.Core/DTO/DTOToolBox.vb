Imports GARNELIA.WIN.DTO

' Rules and helpers of the DTOs that the programs and the service share.
Namespace DTOToolBox

    Public NotInheritable Class Shift

        Public Shared Function CreateNewShiftDto(name As String, displayOrder As Integer?) As DTO.Shift
            Return New DTO.Shift With {.Name = name, .DisplayOrder = displayOrder}
        End Function

        ''' <summary>True when a time ends before (or where) it starts; a time does not run over the end of the week.</summary>
        Public Shared Function ShiftTimespansAreMisordered(times As IEnumerable(Of ShiftTime)) As Boolean
            Return times.Any(Function(t) GetWeekMinute(t.EndDayOfWeek, t.EndTime.TimeOfDay) <= GetWeekMinute(t.StartDayOfWeek, t.StartTime.TimeOfDay))
        End Function

        Public Shared Function ShiftTimesHaveTimespanOverlap(times As IEnumerable(Of ShiftTime)) As Boolean
            Dim spans = times.Select(Function(t) New With {.Start = GetWeekMinute(t.StartDayOfWeek, t.StartTime.TimeOfDay), .End = GetWeekMinute(t.EndDayOfWeek, t.EndTime.TimeOfDay)}).
                OrderBy(Function(s) s.Start).ToList()
            Return Enumerable.Range(1, Math.Max(spans.Count - 1, 0)).Any(Function(i) spans(i).Start < spans(i - 1).End)
        End Function

        Private Shared Function GetWeekMinute(day As Integer, time As TimeSpan) As Double
            Return (day - 1) * 1440 + time.TotalMinutes
        End Function

    End Class

    Public NotInheritable Class ControlRule

        ''' <summary>The property of a tier in a rule's code that is true in the state.</summary>
        Public Shared Function GetStateFunctionName(state As SlaveTierState) As String
            Select Case state
                Case SlaveTierState.On
                    Return "IsOn"
                Case SlaveTierState.Blink
                    Return "IsBlinking"
                Case SlaveTierState.Off
                    Return "IsOff"
                Case Else
                    Return "IsConnectionError"
            End Select
        End Function

        ''' <summary>The code of a logic function of its input states: Slave("mac").TierN.IsOn And ...</summary>
        Public Shared Function GetExpressionCode(expression As ControlRuleExpression) As String
            Dim terms As IEnumerable(Of String) = expression.EvalStates.Select(
                Function(s) String.Format("Slave(""{0}"").Tier{1}.{2}", s.SlaveMacId, s.Pos, GetStateFunctionName(s.State)))
            Select Case expression.OperatorType
                Case RuleOperatorTypeEnum.And
                    Return String.Join(" And ", terms)
                Case RuleOperatorTypeEnum.Or
                    Return String.Join(" Or ", terms)
                Case RuleOperatorTypeEnum.Xor
                    Return String.Join(" Xor ", terms)
                Case RuleOperatorTypeEnum.Nor
                    Return "Not (" & String.Join(" Or ", terms) & ")"
                Case Else
                    Return expression.Code
            End Select
        End Function

    End Class

    Public NotInheritable Class SlaveConfig

        ''' <summary>The tier (1-4) has a blinking state.</summary>
        Public Shared Function CanTierBlink(slave As SlaveInfo, pos As Integer) As Boolean
            Return GetType(SlaveInfo).GetProperty("Tier" & pos & "Blink").GetValue(slave) IsNot Nothing
        End Function

    End Class

    Public NotInheritable Class Order

        ''' <summary>A new order with the data of the order, not started; the service gives it a number of its own.</summary>
        Public Shared Function GetNewOrderCopy(order As OrderProperties) As OrderProperties
            Dim copy As OrderProperties = DirectCast(Newtonsoft.Json.JsonConvert.DeserializeObject(Newtonsoft.Json.JsonConvert.SerializeObject(order), GetType(OrderProperties)), OrderProperties)
            copy.Id = Nothing
            copy.Number = Nothing
            copy.OrderState = OrderState.Stopped
            copy.RealBeginTime = Nothing
            copy.RealEndTime = Nothing
            copy.RealSignals = 0
            copy.RealSetupTime = 0
            copy.RawRealAmount = 0
            copy.CounterDataCleared = False
            Return copy
        End Function

    End Class

    Public NotInheritable Class OrderTemplate

        ''' <summary>
        ''' The plan of a template from its begin date and week days: the end date of repeatCount
        ''' orders, or the number of orders up to endDate; neither for an endless plan.
        ''' </summary>
        Public Shared Function GetOrderTemplateScheduleInfo(template As OrderTemplateProperties, endDate As DateTime?, repeatCount As Integer?) As OrderTemplateScheduleTimeInfo
            Dim days As Boolean() = {template.DaySun, template.DayMon, template.DayTue, template.DayWed, template.DayThu, template.DayFri, template.DaySat}
            Dim result As New OrderTemplateScheduleTimeInfo
            If Not days.Any(Function(d) d) OrElse (endDate Is Nothing AndAlso repeatCount Is Nothing) Then Return result
            Dim day As DateTime = template.ScheduleBeginDate.Date
            Dim count As Integer = 0
            Do
                If days(day.DayOfWeek) Then
                    If endDate.HasValue AndAlso day > endDate.Value.Date Then Exit Do
                    count += 1
                    result.ScheduleEndDate = day
                    If repeatCount.HasValue AndAlso count >= repeatCount.Value Then Exit Do
                ElseIf endDate.HasValue AndAlso day > endDate.Value.Date Then
                    Exit Do
                End If
                day = day.AddDays(1)
            Loop
            result.RepeatCount = count
            If endDate.HasValue Then result.ScheduleEndDate = endDate.Value.Date
            Return result
        End Function

    End Class

    Public NotInheritable Class MasterDevice

        ''' <summary>A new password for the connection to an ethernet master (8 hex digits).</summary>
        Public Shared Function GenerateMasterPW() As String
            Dim data(3) As Byte
            Using rng As New Security.Cryptography.RNGCryptoServiceProvider()
                rng.GetBytes(data)
            End Using
            Return BitConverter.ToString(data).Replace("-", "").ToLower()
        End Function

    End Class

    Public NotInheritable Class DateTimeToolBox

        Public Shared Function DateTimeWithMinutePrecision(value As DateTime) As DateTime
            Return New DateTime(value.Year, value.Month, value.Day, value.Hour, value.Minute, 0, value.Kind)
        End Function

    End Class

End Namespace
