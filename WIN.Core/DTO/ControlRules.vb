Namespace DTO

    ''' <summary>A control rule: it switches its tiers on (solid or blinking) while its expressions are true.</summary>
    Public Class ControlRule
        Public Property Id As Integer
        Public Property Name As String = ""
        Public Property Enabled As Boolean = True
        Public Property PreferBlink As Boolean
        Public Property SolidExpression As ControlRuleExpression
        Public Property BlinkExpression As ControlRuleExpression
        Public Property SwitchTiers As New List(Of ControlRuleSwitchTier)

        Public Function Clone() As ControlRule
            Dim copy As ControlRule = DirectCast(MemberwiseClone(), ControlRule)
            copy.SolidExpression = SolidExpression?.Clone()
            copy.BlinkExpression = BlinkExpression?.Clone()
            copy.SwitchTiers = SwitchTiers.Select(Function(t) DirectCast(t.Clone(), ControlRuleSwitchTier)).ToList()
            Return copy
        End Function
    End Class

    ''' <summary>A logic function of input states (EvalStates) or, as code, Code; true only after MinStateDuration seconds.</summary>
    Public Class ControlRuleExpression
        Public Property OperatorType As RuleOperatorTypeEnum
        Public Property EvalStates As New List(Of ControlRuleEvalState)
        Public Property MinStateDuration As Integer
        Public Property Code As String = ""

        Public Function Clone() As ControlRuleExpression
            Dim copy As ControlRuleExpression = DirectCast(MemberwiseClone(), ControlRuleExpression)
            copy.EvalStates = EvalStates.Select(Function(s) DirectCast(s.Clone(), ControlRuleEvalState)).ToList()
            Return copy
        End Function
    End Class

    ''' <summary>An input: the state of a slave's tier.</summary>
    Public Class ControlRuleEvalState
        Public Property SlaveId As Short
        Public Property SlaveName As String
        Public Property SlaveMacId As String
        Public Property Pos As Integer
        Public Property State As SlaveTierState

        Public Function Clone() As Object
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>An output: a tier of a WIN slave control.</summary>
    Public Class ControlRuleSwitchTier
        Public Property SlaveId As Short
        Public Property SlaveName As String
        Public Property SlaveMacId As String
        Public Property Pos As Integer

        Public Function Clone() As Object
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>A rule as the service runs it now.</summary>
    Public Class ControlRuleState
        Public Property Id As Integer
        Public Property Name As String
        Public Property Definition As ControlRule
        Public Property Enabled As Boolean
        Public Property Result As SlaveTierState
        Public Property TransmissionState As SlaveControlRuleTransmissionState
        Public Property CompileState As SlaveControlRuleCompileState
    End Class

End Namespace
