' Stand-in for the WIN service's rule engine: the control rules kept in [controlRule] (expressions as
' JSON) and [controlRuleSwitchTier], evaluated over the simulated slaves' states whenever they change.
Imports System.Text.RegularExpressions
Imports GARNELIA.WIN
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.DTO
Imports Newtonsoft.Json

Partial Public Class WinService

    Private mApplyingRules As Boolean

    Public Function Control_GetAllRules() As ControlRule()
        Return mHost.DB.GetDataTable("SELECT * FROM [controlRule] ORDER BY [name]").Rows.Cast(Of DataRow).Select(AddressOf ReadRule).ToArray()
    End Function

    Public Function Control_GetRule(ruleId As Integer) As ControlRule
        Dim row As DataRow = mHost.DB.GetDataRow("SELECT * FROM [controlRule] WHERE [id]=?", ruleId)
        If row Is Nothing Then Throw New UserMessageException(String.Format("Die Regel {0} existiert nicht.", ruleId))
        Return ReadRule(row)
    End Function

    Public Function Control_GetAllRuleStates() As ControlRuleState()
        Return Control_GetAllRules().Select(Function(r) New ControlRuleState With {.Id = r.Id, .Name = r.Name, .Definition = r, .Enabled = r.Enabled,
            .Result = If(mHost.RuleResults.ContainsKey(r.Id), mHost.RuleResults(r.Id), SlaveTierState.Off), .CompileState = GetCompileState(r),
            .TransmissionState = If(.Result = SlaveTierState.Blink AndAlso r.SwitchTiers.Any(Function(t) Not DTOToolBox.SlaveConfig.CanTierBlink(ReadSlaves("WHERE [id]=?", t.SlaveId).Single(), t.Pos)),
                                    SlaveControlRuleTransmissionState.ErrorBlinkConfig, SlaveControlRuleTransmissionState.Success)}).ToArray()
    End Function

    Public Function Control_SaveRule(rule As ControlRule, isNew As Boolean) As ControlRule
        Dim values As Object() = {rule.Name, rule.Enabled, rule.PreferBlink, JsonConvert.SerializeObject(rule.SolidExpression), JsonConvert.SerializeObject(rule.BlinkExpression)}
        If isNew Then
            mHost.DB.Execute("INSERT INTO [controlRule] ([name], [enabled], [preferBlink], [solidExpression], [blinkExpression]) VALUES (?, ?, ?, ?, ?)", values)
            rule.Id = mHost.DB.GetLastInsertId()
        Else
            mHost.DB.Execute("UPDATE [controlRule] SET [name]=?, [enabled]=?, [preferBlink]=?, [solidExpression]=?, [blinkExpression]=? WHERE [id]=?", values.Concat({rule.Id}).ToArray())
        End If
        mHost.DB.Execute("DELETE FROM [controlRuleSwitchTier] WHERE [ruleId]=?", rule.Id)
        For Each tier As ControlRuleSwitchTier In rule.SwitchTiers
            mHost.DB.Execute("INSERT INTO [controlRuleSwitchTier] ([ruleId], [slaveId], [pos]) VALUES (?, ?, ?)", rule.Id, tier.SlaveId, tier.Pos)
        Next
        mHost.RuleResults.Remove(rule.Id)
        mHost.QueueEvent(GetType(RuleChangedEvent))
        ApplyRules()
        Return Control_GetRule(rule.Id)
    End Function

    ''' <summary>The rule's tiers stay as last switched.</summary>
    Public Sub Control_DeleteRule(ruleId As Integer)
        mHost.DB.Execute("DELETE FROM [controlRuleSwitchTier] WHERE [ruleId]=?", ruleId)
        mHost.DB.Execute("DELETE FROM [controlRule] WHERE [id]=?", ruleId)
        mHost.RuleResults.Remove(ruleId)
        mHost.QueueEvent(GetType(RuleChangedEvent))
    End Sub

    Public Function Control_GetRuleWarnings(code As String) As String()
        Try
            EvaluateCode(code)
            Return {}
        Catch ex As Exception
            Return {ex.Message}
        End Try
    End Function

    ''' <summary>A tier is used when an enabled rule other than the excluded ones switches it.</summary>
    Public Function Control_AnySwitchTierUsed(tiers As ControlRuleSwitchTier(), excludedRuleIds As Integer()) As Boolean
        Return tiers.Any(Function(t) mHost.DB.GetDataTable("SELECT t.[ruleId] FROM [controlRuleSwitchTier] t INNER JOIN [controlRule] r ON r.[id]=t.[ruleId] WHERE r.[enabled]=1 AND t.[slaveId]=? AND t.[pos]=?", t.SlaveId, t.Pos).
            Rows.Cast(Of DataRow).Any(Function(r) Not excludedRuleIds.Contains(CInt(r("ruleId")))))
    End Function

    Private Function ReadRule(row As DataRow) As ControlRule
        Dim rule As New ControlRule With {.Id = CInt(row("id")), .Name = row("name").ToString(), .Enabled = CBool(row("enabled")), .PreferBlink = CBool(row("preferBlink")),
            .SolidExpression = JsonConvert.DeserializeObject(Of ControlRuleExpression)(If(row("solidExpression").ToString(), "")),
            .BlinkExpression = JsonConvert.DeserializeObject(Of ControlRuleExpression)(If(row("blinkExpression").ToString(), ""))}
        rule.SwitchTiers = mHost.DB.GetDataTable("SELECT t.[slaveId], t.[pos], s.[name], s.[macId] FROM [controlRuleSwitchTier] t INNER JOIN [slaveDevice] s ON s.[id]=t.[slaveId] WHERE t.[ruleId]=? ORDER BY s.[name], t.[pos]", rule.Id).
            Rows.Cast(Of DataRow).Select(Function(r) New ControlRuleSwitchTier With {.SlaveId = CShort(r("slaveId")), .Pos = CInt(r("pos")), .SlaveName = r("name").ToString(), .SlaveMacId = r("macId").ToString()}).ToList()
        Return rule
    End Function

    ''' <summary>A rule without a logic function, or with code that does not compile, is not processed.</summary>
    Private Function GetCompileState(rule As ControlRule) As SlaveControlRuleCompileState
        If Not rule.Enabled Then Return SlaveControlRuleCompileState.DisabledRule
        Dim expressions = {rule.SolidExpression, rule.BlinkExpression}.Where(Function(e) e IsNot Nothing).ToList()
        If expressions.Count = 0 OrElse expressions.Any(Function(e) e.OperatorType = RuleOperatorTypeEnum.Code AndAlso Control_GetRuleWarnings(e.Code).Any()) Then Return SlaveControlRuleCompileState.CompileError
        Return SlaveControlRuleCompileState.Success
    End Function

    ''' <summary>Blinking while the blink function holds (before solid with PreferBlink), on while the solid one holds, else off.</summary>
    Private Function Evaluate(rule As ControlRule) As SlaveTierState
        Dim solid As Boolean = IsTrue(rule.SolidExpression), blink As Boolean = IsTrue(rule.BlinkExpression)
        If blink AndAlso (rule.PreferBlink OrElse Not solid) Then Return SlaveTierState.Blink
        Return If(solid, SlaveTierState.On, SlaveTierState.Off)
    End Function

    Private Function IsTrue(expression As ControlRuleExpression) As Boolean
        If expression Is Nothing Then Return False
        Dim inputs As IEnumerable(Of Boolean) = expression.EvalStates.Select(Function(s) GetDevice(s.SlaveId).Tiers(s.Pos - 1) = s.State)
        Select Case expression.OperatorType
            Case RuleOperatorTypeEnum.And
                Return inputs.All(Function(i) i)
            Case RuleOperatorTypeEnum.Or
                Return inputs.Any(Function(i) i)
            Case RuleOperatorTypeEnum.Nor
                Return Not inputs.Any(Function(i) i)
            Case Else
                Return EvaluateCode(expression.Code)
        End Select
    End Function

    ''' <summary>Code as the wizard writes it: Slave("macId").TierN.IsOn (IsBlinking, IsOff, IsConnectionError) with And, Or, Not and brackets.</summary>
    Private Function EvaluateCode(code As String) As Boolean
        Dim states As SlaveTierState() = {SlaveTierState.On, SlaveTierState.Blink, SlaveTierState.Off, SlaveTierState.No24V}
        Dim expression As String = Regex.Replace(code, "Slave\(""([^""]*)""\)\.Tier([1-4])\.(\w+)",
            Function(m)
                Dim slave As SlaveInfo = GetSlaveConfigByMacId(m.Groups(1).Value)
                If slave Is Nothing Then Throw New UserMessageException(String.Format("Es gibt keinen Slave mit der MAC-ID '{0}'.", m.Groups(1).Value))
                Dim state As SlaveTierState = states.FirstOrDefault(Function(s) DTOToolBox.ControlRule.GetStateFunctionName(s) = m.Groups(3).Value)
                If DTOToolBox.ControlRule.GetStateFunctionName(state) <> m.Groups(3).Value Then Throw New UserMessageException(String.Format("Unbekannter Zustand '{0}'.", m.Groups(3).Value))
                Return (GetDevice(slave.Id).Tiers(CInt(m.Groups(2).Value) - 1) = state).ToString()
            End Function)
        Dim result As Object
        Try
            result = New DataTable().Compute(expression, "")
        Catch ex As Exception
            Throw New UserMessageException("Die Logikfunktion ist ungültig: " & ex.Message)
        End Try
        If Not TypeOf result Is Boolean Then Throw New UserMessageException("Die Logikfunktion ergibt keinen Wahrheitswert.")
        Return CBool(result)
    End Function

    ''' <summary>Switches the tiers of the processed rules to their results, again while a switch changes another rule's inputs (at most 10 rounds).</summary>
    Friend Sub ApplyRules()
        If mApplyingRules Then Return
        mApplyingRules = True
        Try
            Dim changed As Boolean = False
            For round As Integer = 1 To 10
                Dim switched As Boolean = False
                For Each rule As ControlRule In Control_GetAllRules().Where(Function(r) GetCompileState(r) = SlaveControlRuleCompileState.Success)
                    Dim result As SlaveTierState = Evaluate(rule)
                    If Not mHost.RuleResults.ContainsKey(rule.Id) OrElse mHost.RuleResults(rule.Id) <> result Then changed = True
                    mHost.RuleResults(rule.Id) = result
                    For Each tier As ControlRuleSwitchTier In rule.SwitchTiers.Where(Function(t) GetDevice(t.SlaveId).Tiers(t.Pos - 1) <> result)
                        Dim states As SlaveTierState() = GetDevice(tier.SlaveId).Tiers.ToArray()
                        states(tier.Pos - 1) = result
                        SetTierStates(tier.SlaveId, states)
                        switched = True
                    Next
                Next
                If Not switched Then Exit For
            Next
            If changed Then mHost.QueueEvent(GetType(RuleChangedEvent))
        Finally
            mApplyingRules = False
        End Try
    End Sub

End Class
